' Shows a text label inside a one-pixel border of a settable color, and takes itself out of its
' parent container when its delete button is clicked.
Namespace DalbeTra.Api.Gui
Public Class Sticker

    Public Property BorderColor As Color = Color.Teal


    ''' <summary>
    ''' Gets or sets a string containing the text that is associated with this control.
    ''' </summary>
    Public Property Label As String
        Get
            Return StickerLbl.Text
        End Get
        Set(value As String)
            StickerLbl.Text = value
        End Set
    End Property


    Protected Overrides Sub OnPaintBackground(e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaintBackground(e)
        Using borderPen As New Pen(Me.BorderColor, 1)
            ' One is subtracted because a rectangle of width W covers W+1 pixels, so a 100x50
            ' sticker gets its border from 0,0 to 99,49 and keeps the right and bottom edges
            ' visible.
            e.Graphics.DrawRectangle(borderPen, _
                                     Me.ClientRectangle.X, Me.ClientRectangle.Y, _
                                     Me.ClientRectangle.Width - 1, Me.ClientRectangle.Height - 1)
        End Using
    End Sub


    Private Sub DeleteBtn_Click(sender As Object, e As EventArgs) _
            Handles DeleteBtn.Click
        ' A sticker not yet placed in any container has no parent, so nothing is removed.
        If Me.Parent IsNot Nothing Then
            Me.Parent.Controls.Remove(Me)
        End If
    End Sub
End Class
End Namespace
