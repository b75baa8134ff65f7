Namespace DalbeTra.Api.Gui
''' <summary>
''' Edits the fields of a view's form for the given rows: each field starts from the first row's
''' value and gets the editor that suits it (the layout choosing toggle or switch editors). A value
''' that a field refuses is marked beside its editor and keeps the dialog open. On OK the caller
''' writes the form to the rows.
''' </summary>
Public Class EditFormUF

    Private ReadOnly _Form As SensForm
    Private ReadOnly _Editors As New Dictionary(Of FormFieldBase, IFieldEditingControl)

    Public Sub New(ByVal Rows As IEnumerable(Of DataRow), ByVal Form As SensForm, ByVal Layout As SensLayout)
        InitializeComponent()
        _Form = Form
        Dim rowList = Rows.ToList()
        Text = Form.Name
        HeaderLbl.Text = String.Format("{0} row(s) to edit", rowList.Count)
        Dim calendar = Form.View?.Parent?.Parent?.WorkCalendar
        For Each field As FormFieldBase In Form.Fields
            AddHandler field.AssignmentFailed, AddressOf Field_AssignmentFailed
            AddHandler field.PropertyChanged, AddressOf Field_PropertyChanged
            field.LoadRowValue(rowList)
            Dim editor = field.GetEditingControl(calendar, Layout)
            _Editors.Add(field, editor)
            FieldsTLP.RowCount += 1
            FieldsTLP.RowStyles.Add(New RowStyle())
            If Not editor.IsSelfLabeled Then FieldsTLP.Controls.Add(New Label With {.Text = field.SafeName, .AutoSize = True, .Anchor = AnchorStyles.Left}, 0, FieldsTLP.RowCount - 1)
            editor.Control.Anchor = AnchorStyles.Left Or AnchorStyles.Right
            FieldsTLP.Controls.Add(editor.Control, 1, FieldsTLP.RowCount - 1)
            If field.HasFailedAssignment Then FieldsEP.SetError(editor.Control, field.FailedAssignmentError?.Message)
        Next
    End Sub

    Private Sub EditFormUF_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        _Editors.Values.FirstOrDefault()?.FocusValue()
    End Sub

    Private Sub Field_AssignmentFailed(ByVal sender As Object, ByVal e As AssignementFailedEventArgs)
        ' The refused value is shown beside its editor instead of failing the editor's event.
        e.Handled = True
        FieldsEP.SetError(_Editors(DirectCast(sender, FormFieldBase)).Control, e.Exception.Message)
    End Sub

    Private Sub Field_PropertyChanged(ByVal sender As Object, ByVal e As ComponentModel.PropertyChangedEventArgs)
        Dim field = DirectCast(sender, FormFieldBase)
        If e.PropertyName = NameOf(FormFieldBase.HasFailedAssignment) AndAlso Not field.HasFailedAssignment AndAlso _Editors.ContainsKey(field) Then
            FieldsEP.SetError(_Editors(field).Control, "")
        End If
    End Sub

    Private Sub OKBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OKBtn.Click
        Dim refused = _Editors.Keys.Where(Function(f) f.HasFailedAssignment).ToList()
        If refused.Count = 0 Then Return
        MessageBox.Show("These values are not valid: " & String.Join(", ", refused.Select(Function(f) f.SafeName)), "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        DialogResult = DialogResult.None
    End Sub

    ''' <summary>
    ''' The form's fields outlive this dialog (views cache their forms), so they are let go here.
    ''' </summary>
    Private Sub EditFormUF_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        For Each field In _Editors.Keys
            RemoveHandler field.AssignmentFailed, AddressOf Field_AssignmentFailed
            RemoveHandler field.PropertyChanged, AddressOf Field_PropertyChanged
        Next
    End Sub

End Class
End Namespace
