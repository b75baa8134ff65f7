Namespace DalbeTra.Api.Gui
''' <summary>
''' Asks for the password that locks, unlocks or enables the editing of an element and applies it
''' through the event's arguments; a refused password keeps the dialog open.
''' </summary>
Public Class PasswordHandlerUF

    Private ReadOnly _Args As XmlSerializablePasswordRequiredEventArgs

    Public Sub New(ByVal e As XmlSerializablePasswordRequiredEventArgs)
        InitializeComponent()
        _Args = e
        Select Case e.Reason
            Case PasswordRequiredReason.Locking
                Text = "Lock the editing"
            Case PasswordRequiredReason.Unlocking
                Text = "Unlock the editing"
            Case PasswordRequiredReason.Enabling
                Text = "Enable the editing"
        End Select
    End Sub

    Private Sub OKBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OKBtn.Click
        Try
            _Args.ApplyPassword(PasswordTB.Text)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Error)
            PasswordTB.SelectAll()
            DialogResult = DialogResult.None
        End Try
    End Sub

End Class
End Namespace
