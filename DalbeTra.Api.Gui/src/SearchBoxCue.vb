Imports System.ComponentModel

Namespace DalbeTra.Api.Gui
''' <summary>
''' A one-line cue text box with a button at its right that clears the text.
''' </summary>
Public Class SearchBoxCue
    Inherits TextBoxCue

    Private WithEvents _ClearBtn As New PictureBox With {.Dock = DockStyle.Right, .Width = 16, .Cursor = Cursors.Default,
                                                        .SizeMode = PictureBoxSizeMode.CenterImage, .Visible = False}

    Public Sub New()
        Controls.Add(_ClearBtn)
        _ClearBtn.Image = My.Resources.Resources.Close
    End Sub

    <Category("Cue"), Description("The image of the button that clears the text")>
    Public Property ClearTextButtonImage As Image
        Get
            Return _ClearBtn.Image
        End Get
        Set(value As Image)
            _ClearBtn.Image = value
        End Set
    End Property

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        MyBase.OnTextChanged(e)
        _ClearBtn.Visible = TextLength > 0
    End Sub

    Private Sub ClearBtn_Click(sender As Object, e As EventArgs) Handles _ClearBtn.Click
        Clear()
        Focus()
    End Sub

End Class
End Namespace
