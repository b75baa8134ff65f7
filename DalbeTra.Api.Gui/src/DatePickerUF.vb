Namespace DalbeTra.Api.Gui
''' <summary>
''' Asks for a date between tomorrow and today plus the longest span allowed.
''' </summary>
Public Class DatePickerUF
    Inherits Form

    Friend WithEvents DatePicker As New DateTimePicker With {.Dock = DockStyle.Top, .Format = DateTimePickerFormat.Long}
    Private ReadOnly _OKBtn As New Button With {.Text = "&OK", .DialogResult = DialogResult.OK, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
    Private ReadOnly _CancelBtn As New Button With {.Text = "&Cancel", .DialogResult = DialogResult.Cancel, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}

    Public Sub New(maxSpan As TimeSpan)
        Text = "Pick a date"
        Icon = My.Resources.Resources.DalbeTra
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(260, 75)
        Padding = New Padding(10)
        ' Today is excluded: the earliest date is tomorrow.
        DatePicker.MinDate = Date.Today.AddDays(1)
        ' maxSpan must reach at least tomorrow, or MaxDate falls below MinDate; e.g. 30 days
        ' allows tomorrow through today + 30.
        DatePicker.MaxDate = Date.Today.Add(maxSpan)
        ' The picker opens on the furthest allowed date.
        DatePicker.Value = DatePicker.MaxDate
        ' Cancel sits 10 pixels from the bottom-right corner of the fixed 260 x 75 client area,
        ' and OK sits 6 pixels to its left.
        _CancelBtn.Location = New Point(ClientSize.Width - 10 - _CancelBtn.Width, ClientSize.Height - 10 - _CancelBtn.Height)
        _OKBtn.Location = New Point(_CancelBtn.Left - 6 - _OKBtn.Width, _CancelBtn.Top)
        Controls.AddRange(New Control() {DatePicker, _OKBtn, _CancelBtn})
        ' Enter confirms and Escape cancels.
        AcceptButton = _OKBtn
        CancelButton = _CancelBtn
    End Sub

End Class
End Namespace
