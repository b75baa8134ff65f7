' A dialog for editing a PivotColumnGroup's list of values and its two flags inside one edit on
' the column. The constructor opens the edit, copies the values into a grid-bound list and binds
' the checkboxes straight to the column. On closing, the grid's list is written back to the
' column. OK commits the edit; any other close with pending changes asks whether to discard them.
Imports System.ComponentModel

Namespace DalbeTra.Api.Gui
Public Class PivotColumnGroupConfigurationUF
    ''' <summary>
    ''' Wraps each string so the grid has a Value property to show and edit; the empty constructor
    ''' lets the grid's new row create an item.
    ''' </summary>
    Private Class StringValue
        Property Value As String

        Public Sub New()

        End Sub

        Public Sub New(ByVal value As String)
            Me.Value = value
        End Sub
    End Class
    Private _Column As PivotColumnGroup
    Private _Values As BindingList(Of StringValue) = New BindingList(Of StringValue)

    Public Sub New(ByVal Column As PivotColumnGroup)
        InitializeComponent()
        _Column = Column
        ' The edit is opened before the bindings, which write to the column as soon as a box
        ' changes.
        _Column.BeginEditObject()
        _Column.Values.ForEach(Sub(v) _Values.Add(New StringValue(v)))
        ValuesDG.DataSource = _Values
        GuiUtils.Bind(AddMissingColumnsCBx, "Checked", _Column, "AddMissingValues", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        GuiUtils.Bind(AllowOtherColumnsCBx, "Checked", _Column, "AllowOtherValues", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
    End Sub
    Private Sub ResetBtn_Click(sender As Object, e As EventArgs) Handles ResetBtn.Click
        Try
            ' Empties the bound list, removing every value; the checkbox assignments then reach
            ' the column through their bindings.
            ValuesDG.DataSource.Clear()
            AddMissingColumnsCBx.Checked = True
            AllowOtherColumnsCBx.Checked = False
        Catch
        End Try
    End Sub
    Private Sub Form_Closing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' The grid's list replaces the column's values on every close, before the dialog
            ' result is checked.
            _Column.Values.Clear()
            _Column.Values.AddRange(_Values.Select(Function(s) s.Value))
            If (Me.DialogResult = Windows.Forms.DialogResult.OK) Then
                _Column.EndEditObject()
            Else
                If (_Column.HasPendingObjectEdit()) Then
                    ' Yes cancels the edit; No or Cancel sets e.Cancel and keeps the dialog open.
                    If (MessageBox.Show("Discard changes to the configuration?", _
                                        "DalbeTra", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes) Then
                        _Column.CancelEditObject()
                    Else
                        e.Cancel = True
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("An error occured while attempting to recover the configuration, edits may be lost." + _
                            vbCrLf + ex.Message, _
                            "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ValuesDG_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles ValuesDG.CellFormatting
        ' The grid's placeholder row only shows dimmed hint text; nothing is written to the list.
        If (e.RowIndex = ValuesDG.NewRowIndex) Then
            e.Value = "New Value"
            e.CellStyle.ForeColor = SystemColors.ControlDark
        End If
    End Sub
End Class
End Namespace
