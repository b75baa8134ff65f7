''' <summary>
''' Asks for the date a forecast of remaining durations counts to.
''' </summary>
Public Class ViewToTimelinerDatePickerUF
    Inherits Form

    ''' <summary>
    ''' WithEvents lets the owning code handle the picker's events; the long format shows the full
    ''' date.
    ''' </summary>
    Friend WithEvents Datepicker As New DateTimePicker With {.Dock = DockStyle.Top, .Format = DateTimePickerFormat.Long}
    Private ReadOnly _OKBtn As New Button With {.Text = "&OK", .DialogResult = DialogResult.OK, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
    Private ReadOnly _CancelBtn As New Button With {.Text = "&Cancel", .DialogResult = DialogResult.Cancel, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}

    Public Sub New()
        Text = "Reference date"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(260, 75)
        Padding = New Padding(10)
        ' Cancel sits 10 pixels in from the bottom-right corner of the client area and OK 6 pixels
        ' to its left, so ClientSize must be set first; the bottom-right anchors keep them there.
        _CancelBtn.Location = New Point(ClientSize.Width - 10 - _CancelBtn.Width, ClientSize.Height - 10 - _CancelBtn.Height)
        _OKBtn.Location = New Point(_CancelBtn.Left - 6 - _OKBtn.Width, _CancelBtn.Top)
        Controls.AddRange(New Control() {Datepicker, _OKBtn, _CancelBtn})
        ' Enter and Esc close the dialog with the buttons' DialogResult values.
        AcceptButton = _OKBtn
        CancelButton = _CancelBtn
    End Sub

End Class
