Imports System.Windows.Forms

Namespace DalbeTra.Api
''' <summary>
''' DalbeTra API images utils.
''' </summary>
Public Module ImageUtils

    ''' <summary>
    ''' Transform a given image to his grayscaled equivalent.
    ''' </summary>
    ''' <param name="Image">A image</param>
    ''' <returns>The grayscaled image.</returns>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function ToGrayScale(ByVal Image As Image) As Image

        Dim rc As Rectangle = New Rectangle(0, 0, Image.Width, Image.Height)
        Dim bmp As Bitmap = New Bitmap(rc.Width, rc.Height)

        Using g As Graphics = Graphics.FromImage(bmp)
            Using ia As Imaging.ImageAttributes = New Imaging.ImageAttributes()

                ia.SetColorMatrix(New Imaging.ColorMatrix(New Single()() {New Single() {0.3F, 0.3F, 0.3F, 0.0F, 0.0F}, New Single() {0.59F, 0.59F, 0.59F, 0.0F, 0.0F}, New Single() {0.11F, 0.11F, 0.11F, 0.0F, 0.0F}, New Single() {0.0F, 0.0F, 0.0F, 1.0F, 0.0F}, New Single() {0.0F, 0.0F,
                0.0F, 0.0F, 1.0F}}))

                g.DrawImage(Image, rc, 0, 0, rc.Width, rc.Height, GraphicsUnit.Pixel, ia)

            End Using
        End Using
        Return bmp
    End Function

    ''' <summary>
    ''' Transform a given image to his disabled equivalent.
    ''' </summary>
    ''' <param name="Image">A image.</param>
    ''' <returns>The disabled image.</returns>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function ToDisabled(ByVal Image As Image) As Image
        Return ToolStripRenderer.CreateDisabledImage(Image)
    End Function

    ''' <summary>
    ''' Transform a given image to his contrasted equivalent.
    ''' </summary>
    ''' <param name="Image">A image.</param>
    ''' <param name="contrast">Contrast value.</param>
    ''' <returns>The contrasted image.</returns>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function ToContrasted(ByVal Image As Image, ByVal contrast As Integer) As Image

        Dim clone = New Bitmap(Image)
        For y = 0 To clone.Height() - 1
            For x = 0 To clone.Width() - 1
                Dim newColor As Color = ColorUtils.Contrasted(clone.GetPixel(x, y), contrast)
                clone.SetPixel(x, y, newColor)
            Next
        Next
        Return clone
    End Function

End Module

End Namespace
