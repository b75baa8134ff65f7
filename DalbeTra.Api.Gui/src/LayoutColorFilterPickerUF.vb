Imports DalbeTra.Api
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Linq

Namespace DalbeTra.Api.Gui
Partial Public Class LayoutColorFilterPickerUF

    Private _Columns() As SensLayoutColumn
    Private _View As SensDataView

    Sub New(ByVal View As SensDataView, ByVal Columns() As SensLayoutColumn)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        BindColumn(View, Columns)
    End Sub

    Private Sub BindColumn(ByVal View As SensDataView, ByVal Columns() As SensLayoutColumn)
        _View = View
        ColorFiltersCB.DataSource = _View.ColorFilters
        ColorFiltersCB.DisplayMember = "Name"

        _Columns = Columns

        ' Columns must hold at least one item, or this index throws before the Load check for an
        ' empty array is reached.
        Dim filterName As String = _Columns(0).ColorFilterName
        ' If the columns use different filters, the combo keeps whatever item data binding
        ' selected.
        If _Columns.All(Function(c) c.ColorFilterName = filterName) Then
            ColorFiltersCB.SelectedItem = _View.GetColorFilter(filterName)
        End If

        ' One column with the flag set ticks the box, and OK then writes that one value to every
        ' column.
        UseLocalValuesCBx.Checked = _Columns.Any(Function(c) (c.ApplyFilterToColumnValues))
        CheckShowColumnWarning()
    End Sub

    Private Sub LayoutColorFilterPickerUF_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' If we open the editor with an empty column, force to create a new color
        ' filter which automaticaly applies to it.

        If _View Is Nothing OrElse _Columns.IsNullOrEmpty() Then Return

        If _View.ColorFilters.IsNullOrEmpty() Then

            ' The new filter is built from the first column only, even when several columns were
            ' passed in.
            Dim keyName As String = _Columns.First().Name
            Dim f As New ColorFilter(_View, keyName) With {.Name = String.Format("Filter of '{0}'", _Columns.First().SafeName)}

            Using uf As New ColorFilterUF(f, Nothing)
                If uf.ShowDialog = Windows.Forms.DialogResult.OK Then
                    _View.ColorFilters.Add(f)
                    ' Force select the new filter
                    ColorFiltersCB.SelectedItem = f

                    ' Granular personalization of column formatting, when user asks for it.
                    If Not CheckShowColumnWarning() Then
                        ' No warning means every column's Name matches the filter's
                        ' FilteredProperty, so the filter is assigned and the dialog closes
                        ' without the user seeing it.
                        AssignSelectedFilter()

                        ' Required to prevent the original form from being shown after
                        ' using the smart column feature.
                        DialogResult = DialogResult.OK
                    End If

                Else
                    ' The user canceled the color filter creation form. Just
                    ' cancel the edition form to avoid the user to come back here.

                    DialogResult = DialogResult.Cancel
                End If
            End Using
        End If
    End Sub

    Private Sub ColorFiltersCB_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ColorFiltersCB.SelectedIndexChanged
        CheckShowColumnWarning()
    End Sub

    Private Function CheckShowColumnWarning() As Boolean
        Dim f = DirectCast(ColorFiltersCB.SelectedItem, ColorFilter)
        Dim showWarning As Boolean = False

        If f IsNot Nothing Then
            ' Line breaks in the property name are flattened so it reads as one name.
            WarningLbl.Text = String.Format("The selected filter applies to values of column '{0}'; ", _
                                                f.FilteredProperty.Replace(vbCrLf, " ")) + vbCrLf + _
                                            "If this is not the desired behaviour it can be overriden for each column to use its own values."
            ' The warning shows when at least one column reads values from a column other than
            ' itself.
            showWarning = Not _Columns.IsNullOrEmpty() AndAlso _Columns.Any(Function(c) c.Name <> f.FilteredProperty)
            FilterColumnWarningPnl.Visible = showWarning
        Else
            ' No available color filter
            FilterColumnWarningPnl.Visible = False
        End If

        ' Load uses this result to decide whether it may accept on the user's behalf.
        Return showWarning
    End Function

    Private Sub EditFilterBtn_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles EditFilterBtn.LinkClicked
        Try
            Using uf As New ColorFilterPickerUF(Nothing, _View)
                uf.ShowDialog()
            End Using

            ' Refresh needed to display warning/unmatched columns if any
            CheckShowColumnWarning()
        Catch ex As Exception
            MessageBox.Show("Error editing conditional formatting." + vbCrLf + ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return
    End Sub

    Private Sub ClearBtn_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ClearBtn.LinkClicked
        ' Only the selection changes here. The columns are updated on OK.
        ColorFiltersCB.SelectedItem = Nothing
    End Sub

    '------------------------------------
    ' Manage ok/cancel of the edit form
    '------------------------------------

    Private Sub OKBtn_Click(sender As System.Object, e As System.EventArgs) Handles OKBtn.Click
        AssignSelectedFilter()
    End Sub

    ''' <summary>
    ''' Every column gets the same filter and flag. With no selection, the filter is removed and the
    ''' flag is reset.
    ''' </summary>
    Private Sub AssignSelectedFilter()
        For Each c In _Columns
            If ColorFiltersCB.SelectedItem IsNot Nothing Then
                c.ColorFilterName = ColorFiltersCB.SelectedItem.name
                c.ApplyFilterToColumnValues = UseLocalValuesCBx.Checked
            Else
                c.ColorFilterName = Nothing
                c.ApplyFilterToColumnValues = False
            End If
        Next
    End Sub

End Class
End Namespace
