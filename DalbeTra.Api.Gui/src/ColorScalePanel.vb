Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace DalbeTra.Api.Gui
''' <summary>
''' Draws the key of a colour filter: a swatch and a label for each value shown in the key, or
''' with a gradient filter, one colour bar with a marker at each value.
''' </summary>
Public Class ColorScalePanel
    Inherits Panel

    Private _Filter As ColorFilter
    Private _RenderLayout As ColorFilterKeyLayout = ColorFilterKeyLayout.BestFit

    Public Sub New()
        DoubleBuffered = True
        ResizeRedraw = True
    End Sub

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
    Public ReadOnly Property Renderer As New ColorScaleRenderer

    Public Property Filter As ColorFilter
        Get
            Return _Filter
        End Get
        Set(value As ColorFilter)
            If _Filter IsNot Nothing Then
                RemoveHandler _Filter.PropertyChanged, AddressOf Filter_Changed
                RemoveHandler _Filter.ColoredValues.ListChanged, AddressOf Filter_Changed
            End If
            _Filter = value
            If _Filter IsNot Nothing Then
                AddHandler _Filter.PropertyChanged, AddressOf Filter_Changed
                AddHandler _Filter.ColoredValues.ListChanged, AddressOf Filter_Changed
            End If
            Invalidate()
        End Set
    End Property

    Public Property RenderLayout As ColorFilterKeyLayout
        Get
            Return _RenderLayout
        End Get
        Set(value As ColorFilterKeyLayout)
            _RenderLayout = value
            Invalidate()
        End Set
    End Property

    Private Sub Filter_Changed(sender As Object, e As EventArgs)
        If InvokeRequired Then
            BeginInvoke(Sub() Invalidate())
        Else
            Invalidate()
        End If
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        If _Filter Is Nothing Then Return
        Dim values = _Filter.GetColorValues().Where(Function(v) v.ShowInKey).ToList()
        Dim area As New Rectangle(Padding.Left, Padding.Top, ClientSize.Width - Padding.Horizontal, ClientSize.Height - Padding.Vertical)
        Dim vertical = _RenderLayout = ColorFilterKeyLayout.Vertical OrElse (_RenderLayout = ColorFilterKeyLayout.BestFit AndAlso area.Height >= area.Width)
        Renderer.Paint(e.Graphics, area, values, _Filter.WithGradient, vertical, Font, ForeColor)
    End Sub

End Class

''' <summary>
''' Paints colour values as a key; GradientMarkeeLength and GradientMarkeeMargin size the markers
''' of a gradient bar.
''' </summary>
<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class ColorScaleRenderer

    Public Property GradientMarkeeLength As Integer = 10
    Public Property GradientMarkeeMargin As Integer = 2

    Public Sub Paint(g As Graphics, area As Rectangle, values As IList(Of ColorValue), gradient As Boolean, vertical As Boolean, font As Font, foreColor As Color)
        If values.Count = 0 OrElse area.Width <= 0 OrElse area.Height <= 0 Then Return
        Dim swatch As Integer = font.Height
        ' Each value gets an equal share of the length of the key.
        Dim length = If(vertical, area.Height, area.Width)
        Dim stepLength As Single = CSng(length) / values.Count
        Using textBrush As New SolidBrush(foreColor)
            If gradient AndAlso values.Count > 1 Then
                Dim bar = If(vertical, New Rectangle(area.X, area.Y, swatch, area.Height), New Rectangle(area.X, area.Y, area.Width, swatch))
                Using brush As New LinearGradientBrush(bar, values(0).Color, values(values.Count - 1).Color, If(vertical, 90.0F, 0.0F))
                    Dim blend As New ColorBlend(values.Count) With {
                        .Colors = values.Select(Function(v) v.Color).ToArray(),
                        .Positions = Enumerable.Range(0, values.Count).Select(Function(i) CSng(i) / (values.Count - 1)).ToArray()}
                    brush.InterpolationColors = blend
                    g.FillRectangle(brush, bar)
                End Using
            End If
            For i As Integer = 0 To values.Count - 1
                Dim v = values(i)
                Dim label = If(String.IsNullOrEmpty(v.KeyAlias), v.StringValue, v.KeyAlias)
                Dim position = CInt(i * stepLength)
                If gradient AndAlso values.Count > 1 Then
                    ' A marker at the value's place along the bar, and its label beyond it.
                    Dim at = CInt(i * (length - 1) / (values.Count - 1))
                    If vertical Then
                        g.DrawLine(Pens.Black, area.X + swatch + GradientMarkeeMargin, area.Y + at, area.X + swatch + GradientMarkeeMargin + GradientMarkeeLength, area.Y + at)
                        g.DrawString(label, font, textBrush, area.X + swatch + 2 * GradientMarkeeMargin + GradientMarkeeLength, area.Y + at - swatch \ 2)
                    Else
                        g.DrawLine(Pens.Black, area.X + at, area.Y + swatch + GradientMarkeeMargin, area.X + at, area.Y + swatch + GradientMarkeeMargin + GradientMarkeeLength)
                        g.DrawString(label, font, textBrush, area.X + at, area.Y + swatch + 2 * GradientMarkeeMargin + GradientMarkeeLength)
                    End If
                Else
                    Dim box = If(vertical, New Rectangle(area.X, area.Y + position, swatch, swatch), New Rectangle(area.X + position, area.Y, swatch, swatch))
                    Using fill As New SolidBrush(v.Color)
                        g.FillRectangle(fill, box)
                    End Using
                    g.DrawRectangle(Pens.Gray, box)
                    Dim textArea = If(vertical, New RectangleF(box.Right + 4, box.Top, area.Width - swatch - 4, swatch),
                                      New RectangleF(box.Right + 4, box.Top, stepLength - swatch - 4, swatch))
                    g.DrawString(label, font, textBrush, textArea)
                End If
            Next
        End Using
    End Sub

End Class
End Namespace
