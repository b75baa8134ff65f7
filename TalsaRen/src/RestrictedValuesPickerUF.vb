''' <summary>
''' Asks for one value among the given ones (ValueCB); with allowOther any text may be typed, and
''' with a value type OK only closes once the text converts to it.
''' </summary>
Public Class RestrictedValuesPickerUF
    Inherits Form

    Friend WithEvents ValueCB As New ComboBox With {.Dock = DockStyle.Top}
    Private WithEvents _OKBtn As New Button With {.Text = "&OK", .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
    Private ReadOnly _CancelBtn As New Button With {.Text = "&Cancel", .DialogResult = DialogResult.Cancel, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
    ''' <summary>
    ''' When this is Nothing, OK accepts any text without checking it.
    ''' </summary>
    Private ReadOnly _ValueType As Type

    Public Sub New(title As String, allowOther As Boolean, values As IEnumerable(Of String), value As String, valueType As Type)
        Text = title
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(320, 75)
        Padding = New Padding(10)
        _ValueType = valueType
        ' DropDownList allows only the listed values; DropDown also lets the user type free text.
        ValueCB.DropDownStyle = If(allowOther, ComboBoxStyle.DropDown, ComboBoxStyle.DropDownList)
        ValueCB.Items.AddRange(values.Cast(Of Object).ToArray())
        ' In list mode, a value that is not among the items leaves nothing selected.
        If allowOther Then ValueCB.Text = value Else ValueCB.SelectedItem = value
        ' Places both buttons from the bottom-right corner with a 10-pixel margin and 6 pixels
        ' between them; Cancel's left edge is 320 - 10 - its width.
        _CancelBtn.Location = New Point(ClientSize.Width - 10 - _CancelBtn.Width, ClientSize.Height - 10 - _CancelBtn.Height)
        _OKBtn.Location = New Point(_CancelBtn.Left - 6 - _OKBtn.Width, _CancelBtn.Top)
        Controls.AddRange(New Control() {ValueCB, _OKBtn, _CancelBtn})
        AcceptButton = _OKBtn
        CancelButton = _CancelBtn
    End Sub

    ''' <summary>
    ''' OK has no DialogResult of its own, so the form closes only when this handler sets one; a
    ''' failed conversion keeps the dialog open.
    ''' </summary>
    Private Sub OKBtn_Click(sender As Object, e As EventArgs) Handles _OKBtn.Click
        Try
            ' The converted value is discarded; the call only tests the text. For example, "abc"
            ' with Integer throws, and the warning is shown instead.
            If _ValueType IsNot Nothing Then CTypeDynamic(ValueCB.Text, _ValueType)
            DialogResult = DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(Me, String.Format("'{0}' is not a valid {1}.", ValueCB.Text, _ValueType.Name), Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

End Class
