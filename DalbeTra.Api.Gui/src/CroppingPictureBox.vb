' Draws one image of the given node, center-cropped so it fills the control without distortion.
' Each resize recomputes the crop rectangle and repaints, and OnPaint stretches that rectangle
' over the display area.
Imports System.Windows.Forms
Imports DalbeTra.Api
Imports DalbeTra.Api.Gui

Namespace DalbeTra.Api.Gui
Public Class CroppingPictureBox

    Private _Node As SensDataNode

    Private _SensImage As SensImage
    Public Sub New(ByVal node As SensDataNode, ByVal ItemId As System.Guid)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        _Node = node
        ' Stays Nothing when no image has this id, and painting then falls back to the base
        ' control.
        _SensImage = _Node.Images.FirstOrDefault(Function(i) i.ImageId = ItemId)
    End Sub


    Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
        MyBase.OnSizeChanged(e)
        ComputeSourceRectangle()

    End Sub


    Private _SourceRectangle As Rectangle

    Private Sub ComputeSourceRectangle()
        Dim bitmap As Bitmap = If(_SensImage Is Nothing, Nothing, _SensImage.Image)
        If Not bitmap Is Nothing Then
            Dim ratio_x As Double = Width / bitmap.Width
            Dim ratio_y As Double = Height / bitmap.Height
            Dim x, y As Integer
            Select Case True
                Case ratio_x > ratio_y

                    ' This case scales by width, so height overflows: control 200x100 with bitmap
                    ' 100x100 gives ratio_x 2, hh 100, y = 100/2/2 = 25.
                    Dim hh As Integer = ratio_x * bitmap.Height - Height
                    x = 0
                    y = hh / 2 / ratio_x
                Case ratio_x < ratio_y

                    Dim ww As Integer = ratio_y * bitmap.Width - Width
                    x = ww / 2 / ratio_y
                    y = 0
                Case Else
                    x = 0
                    y = 0
            End Select
            ' Trims x and y from both sides, so the example yields (0, 25, 100, 50), which matches
            ' the control's 2:1 shape.
            _SourceRectangle = New Rectangle(x, y, bitmap.Width - 2 * x, bitmap.Height - 2 * y)

            Invalidate()
        Else
            ' Empty crop when there is no bitmap; OnPaint draws nothing from it in that case.
            _SourceRectangle = New Rectangle(0, 0, 0, 0)
        End If
    End Sub


    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        If _SensImage Is Nothing OrElse _SensImage.Image Is Nothing Then
            MyBase.OnPaint(e)
            Return
        End If

        e.Graphics.DrawImage(_SensImage.Image, DisplayRectangle, _SourceRectangle,
                          GraphicsUnit.Pixel)

    End Sub


End Class

End Namespace
