Namespace DalbeTra.Api.Gui
''' <summary>
''' Asks for the arguments of an action before it runs on a row: a label and an editor per shown
''' argument, read-only where the argument is not editable; each editor writes its argument's value.
''' The OK buttons tell the caller what to do next: OK stops after this row, OK + Repeat asks again
''' on the same row, OK + Next and OK + All go on with the next rows.
''' </summary>
Public Class ActionUF

    Private _Result As DialogResultMultiple = DialogResultMultiple.None

    ''' <param name="RowCount">The rows left to run the action on, this one included.</param>
    Public Sub New(ByVal Action As Actionable, ByVal RowCount As Integer)
        InitializeComponent()
        Text = Action.Name
        For Each argument In Action.Arguments.Where(Function(a) a.Show)
            Dim editor = argument.GetEditingControl()
            FieldsTLP.RowCount += 1
            FieldsTLP.RowStyles.Add(New RowStyle())
            If Not editor.IsSelfLabeled Then FieldsTLP.Controls.Add(New Label With {.Text = argument.SafeName, .AutoSize = True, .Anchor = AnchorStyles.Left}, 0, FieldsTLP.RowCount - 1)
            editor.Control.Anchor = AnchorStyles.Left Or AnchorStyles.Right
            editor.Control.Enabled = argument.EditMode.Editable
            FieldsTLP.Controls.Add(editor.Control, 1, FieldsTLP.RowCount - 1)
        Next
        OKNextBtn.Enabled = RowCount > 1
        OKAllBtn.Enabled = RowCount > 1
    End Sub

    ''' <summary>
    ''' Shows the form as a dialog; Result tells which OK button closed it.
    ''' </summary>
    Public Overloads Function ShowDialog(ByRef Result As DialogResultMultiple) As DialogResult
        Dim dialogResult = MyBase.ShowDialog()
        Result = _Result
        Return dialogResult
    End Function

    Private Sub OKBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OKBtn.Click, OKRepeatBtn.Click, OKNextBtn.Click, OKAllBtn.Click
        _Result = If(sender Is OKRepeatBtn, DialogResultMultiple.OKRepeat, If(sender Is OKNextBtn, DialogResultMultiple.OKNext, If(sender Is OKAllBtn, DialogResultMultiple.OKAll, DialogResultMultiple.[Stop])))
    End Sub

End Class
End Namespace
