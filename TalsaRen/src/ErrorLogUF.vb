''' <summary>
''' Shows a transfer's log before its changes are applied: Apply answers Yes, Cancel answers No.
''' </summary>
Public Class ErrorLogUF
    Inherits Form

    ''' <summary>
    ''' Wrapping is off and both scroll bars are enabled, so long log lines scroll sideways instead
    ''' of wrapping.
    ''' </summary>
    Friend WithEvents ErrorTb As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .WordWrap = False, .Dock = DockStyle.Fill}
    ''' <summary>
    ''' Each button carries a DialogResult, so in a ShowDialog call a click closes the form and
    ''' returns Yes or No with no click handler.
    ''' </summary>
    Private ReadOnly _YesBtn As New Button With {.Text = "&Apply", .DialogResult = DialogResult.Yes, .Dock = DockStyle.Right}
    Private ReadOnly _NoBtn As New Button With {.Text = "&Cancel", .DialogResult = DialogResult.No, .Dock = DockStyle.Right}

    Public Sub New()
        Name = "ErrorLogUF"
        Text = "DalbeTra - Transfer log"
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(600, 400)
        Dim buttons As New Panel With {.Dock = DockStyle.Bottom, .Height = 30, .Padding = New Padding(3)}
        buttons.Controls.AddRange(New Control() {_YesBtn, _NoBtn})
        ' ErrorTb is added first, so it gets the front z-order and is docked last; it then fills
        ' the space the bottom panel leaves.
        Controls.AddRange(New Control() {ErrorTb, buttons})
        AcceptButton = _YesBtn
        CancelButton = _NoBtn
    End Sub

End Class
