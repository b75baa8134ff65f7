Imports System.Drawing.Imaging

Namespace DalbeTra.Api.Gui
''' <summary>
''' A button whose image is its Mask painted in the button's ForeColor; the mask's transparency is
''' kept.
''' </summary>
Public Class ButtonMask
    Inherits Button

    Private _Mask As Image

    Public Property Mask As Image
        Get
            Return _Mask
        End Get
        Set(value As Image)
            _Mask = value
            ApplyMask()
        End Set
    End Property

    Protected Overrides Sub OnForeColorChanged(e As EventArgs)
        MyBase.OnForeColorChanged(e)
        ApplyMask()
    End Sub

    Private Sub ApplyMask()
        If _Mask Is Nothing Then Return
        Dim c As Color = ForeColor
        Dim bmp As New Bitmap(_Mask.Width, _Mask.Height)
        Using g = Graphics.FromImage(bmp), attributes As New ImageAttributes()
            ' Every pixel takes the ForeColor and keeps its own alpha.
            attributes.SetColorMatrix(New ColorMatrix(New Single()() {
                New Single() {0, 0, 0, 0, 0},
                New Single() {0, 0, 0, 0, 0},
                New Single() {0, 0, 0, 0, 0},
                New Single() {0, 0, 0, 1, 0},
                New Single() {c.R / 255.0F, c.G / 255.0F, c.B / 255.0F, 0, 1}}))
            g.DrawImage(_Mask, New Rectangle(0, 0, bmp.Width, bmp.Height), 0, 0, _Mask.Width, _Mask.Height, GraphicsUnit.Pixel, attributes)
        End Using
        Image = bmp
    End Sub

End Class
End Namespace
