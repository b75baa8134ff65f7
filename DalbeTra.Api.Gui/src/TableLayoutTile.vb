' Lays out child controls as a TableLayoutPanel and, on its own surface, paints a fading, terraced
' shadow and a solid border around each CanvasPanel child. The Tiles properties hold the shadow
' and border parameters and repaint the panel when they change. OnPaint draws the shadows first
' and the borders over them. GetColorBand supplies each band's color as a linear blend between the
' two shadow colors.
Imports System.ComponentModel

Namespace DalbeTra.Api.Gui

<ToolboxItem(True)> Public Class TableLayoutTile
    Inherits TableLayoutPanel

    Public Sub New()
        MyBase.New()
        DoubleBuffered = True
    End Sub

#Region " PROPERTIES "

    Private _TileBorderColor As Color = Color.FromArgb(220, 220, 220)
    <Category("Tiles")> <Description("The color of the tiles border")> _
    Public Property TileBorderColor() As Color
        Get
            Return _TileBorderColor
        End Get
        Set(ByVal value As Color)
            ' Setters repaint only on a real change. Invalidate(False) repaints this panel without
            ' invalidating its children, which is enough because the shadows and borders are drawn
            ' here.
            If value.Equals(_TileBorderColor) = False Then
                _TileBorderColor = value
                Me.Invalidate(False)
            End If
        End Set
    End Property
    Private _TileBorderWidth As Integer = 1
    <Category("Tiles")> <DefaultValue(1)> <Description("The width of the tiles border")> _
    Public Property TileBorderWidth() As Integer
        Get
            Return _TileBorderWidth
        End Get
        Set(ByVal value As Integer)
            If value.Equals(_TileBorderWidth) = False Then
                _TileBorderWidth = value
                Me.Invalidate(False)
            End If
        End Set
    End Property
    Private _ShadowBandWidth As Integer = 1
    <Category("Tiles")> <DefaultValue(1)> <Description("The width of gradient bands in the shadow")> _
    Public Property ShadowBandWidth() As Integer
        Get
            Return _ShadowBandWidth
        End Get
        Set(ByVal value As Integer)
            If value.Equals(_ShadowBandWidth) = False Then
                _ShadowBandWidth = value
                Me.Invalidate(False)
            End If
        End Set
    End Property

    ''' <summary>
    ''' OnPaint divides ShadowBands by this value; values below 1 act as 1.
    ''' </summary>
    Private _ShadowSideRatio As Integer = 2
    <Category("Tiles")> <DefaultValue(2)> <Description("The ratio between the bottom and side shadows widths")> _
    Public Property ShadowSideRatio() As Integer
        Get
            Return _ShadowSideRatio
        End Get
        Set(ByVal value As Integer)
            If value.Equals(_ShadowSideRatio) = False Then
                _ShadowSideRatio = value
                Me.Invalidate(False)
            End If
        End Set
    End Property

    Private _ShadowBands As Integer = 10
    <Category("Tiles")> <DefaultValue(10)> <Description("The number of bands in the shadow gradient")> _
    Public Property ShadowBands() As Integer
        Get
            Return _ShadowBands
        End Get
        Set(ByVal value As Integer)
            If value.Equals(_ShadowBands) = False Then
                _ShadowBands = value
                Me.Invalidate(False)
            End If
        End Set
    End Property

    Private _ShadowColorStart As Color = Color.FromArgb(175, 175, 175)
    <Category("Tiles")> <Description("The color of the shadow band closest to the tile")> _
    Public Property ShadowColorStart() As Color
        Get
            Return _ShadowColorStart
        End Get
        Set(ByVal value As Color)
            If value.Equals(_ShadowColorStart) = False Then
                _ShadowColorStart = value
                Me.Invalidate(False)
            End If
        End Set
    End Property

    Private _ShadowColorEnd As Color = Color.FromArgb(255, 255, 255)
    <Category("Tiles")> <Description("The color of the shadow furthest away from the tile")> _
    Public Property ShadowColorEnd() As Color
        Get
            Return _ShadowColorEnd
        End Get
        Set(ByVal value As Color)
            If value.Equals(_ShadowColorEnd) = False Then
                _ShadowColorEnd = value
                Me.Invalidate(False)
            End If
        End Set
    End Property

#End Region ' PROPERTIES

#Region " PROTECTED METHODS "

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        Dim PenBackground As New Pen(Me.TileBorderColor)
        If Me.ShadowBands > 0 Then
            ' Paint tile shadows
            ' Average number of bands bellow a tile
            Dim AverageBandCount As Integer = Math.Floor(Me.ShadowBands / Math.Max(1, Me.ShadowSideRatio))
            For Each ctl As CanvasPanel In Me.Controls.OfType(Of CanvasPanel)()
                ' The first bottom band matches the outer edge of the border rings drawn later,
                ' which reach Left-TileBorderWidth, Right-1+TileBorderWidth and, at the lowest
                ' line, ctl.Bottom+TileBorderWidth-1.
                Dim LeftBandLeft As Integer = ctl.Left - Me.TileBorderWidth
                Dim RightBandRight As Integer = ctl.Right - 1 + Me.TileBorderWidth
                Dim BottomBandTop As Integer = ctl.Bottom + Me.TileBorderWidth
                ' Each band is ShadowBandWidth lines tall. The band widens by one band width per
                ' side while BandIndex is below AverageBandCount, keeps its width when they are
                ' equal, then narrows. With 10 bands and an average of 5, the overhang for bands 0
                ' to 9 is 0,1,2,3,4,5,5,4,3,2 band widths.
                For BandIndex As Integer = 0 To Me.ShadowBands - 1
                    PenBackground.Color = Me.GetColorBand(BandIndex, Me.ShadowBands)
                    ' Bottom band
                    For BandPixelIndex As Integer = 0 To Me.ShadowBandWidth - 1
                        e.Graphics.DrawLine(PenBackground, LeftBandLeft, BottomBandTop, RightBandRight, BottomBandTop)
                        BottomBandTop += 1
                    Next
                    ' next bands
                    If BandIndex < AverageBandCount Then
                        ' One more sideterrace
                        LeftBandLeft -= Me.ShadowBandWidth
                        RightBandRight += Me.ShadowBandWidth
                    ElseIf BandIndex > AverageBandCount Then
                        ' One less sideterrace
                        LeftBandLeft += Me.ShadowBandWidth
                        RightBandRight -= Me.ShadowBandWidth
                    End If
                Next
                ' Sides shadows
                Dim StartPixelY As Integer = AverageBandCount * Me.ShadowBandWidth
                Dim SideBandTopY As Integer = ctl.Top + StartPixelY
                Dim SideBandBottomY As Integer = ctl.Bottom + Me.TileBorderWidth + Me.ShadowBandWidth
                Dim SideBandLeftX As Integer = ctl.Left - Me.TileBorderWidth - 1
                Dim SideBandRightX As Integer = ctl.Right + Me.TileBorderWidth
                For BandIndex As Integer = 0 To AverageBandCount - 1
                    ' Side bands reuse the bottom band color for the same index, so they use only
                    ' the first AverageBandCount shades.
                    PenBackground.Color = Me.GetColorBand(BandIndex, Me.ShadowBands)
                    For BandPixelIndex As Integer = 0 To Me.ShadowBandWidth - 1
                        ' draw the two vertical ends lines
                        e.Graphics.DrawLine(PenBackground, SideBandLeftX, SideBandTopY, SideBandLeftX, SideBandBottomY)
                        e.Graphics.DrawLine(PenBackground, SideBandRightX, SideBandTopY, SideBandRightX, SideBandBottomY)
                        ' prepare next line
                        SideBandLeftX -= 1
                        SideBandRightX += 1
                    Next
                    ' Prepare next shadow
                    SideBandTopY += Me.ShadowBandWidth
                    SideBandBottomY += Me.ShadowBandWidth
                Next

            Next
        End If
        ' draw tile border
        If Me.TileBorderWidth > 0 Then
            ' Borders are drawn after the shadows so they cover any overlap.
            PenBackground.Color = Me.TileBorderColor
            For Each ctl As CanvasPanel In Me.Controls.OfType(Of CanvasPanel)()
                ' With a one-pixel pen, DrawRectangle covers Width+1 by Height+1 pixels, so this
                ' outline sits just outside the panel bounds. Each Inflate moves the next ring one
                ' pixel outward.
                Dim BorderRect As New Rectangle(ctl.Bounds.X - 1, ctl.Bounds.Y - 1, ctl.Width + 1, ctl.Height + 1)
                For I As Integer = 1 To Me.TileBorderWidth
                    e.Graphics.DrawRectangle(PenBackground, BorderRect)
                    BorderRect.Inflate(1, 1)
                Next
            Next
        End If
        PenBackground.Dispose()
    End Sub
#End Region ' PROTECTED METHODS

#Region " PRIVATE METHODS "
    ''' <summary>
    ''' Blends each channel with factor BandIndex/BandCount, so the last band stops one step short
    ''' of ShadowColorEnd. With the default 175 to 255 over 10 bands, band 5 gives 215 and band 9
    ''' gives 247. The Double values are rounded to Integer and the color is opaque. BandCount is
    ''' not 0 here, because OnPaint calls this only when ShadowBands is above 0.
    ''' </summary>
    Private Function GetColorBand(ByVal BandIndex As Integer, ByVal BandCount As Integer) As Color
        Dim factor As Double = BandIndex / BandCount
        Return Color.FromArgb( _
                ShadowColorStart.R + (CDbl(ShadowColorEnd.R) - CDbl(ShadowColorStart.R)) * factor, _
                ShadowColorStart.G + (CDbl(ShadowColorEnd.G) - CDbl(ShadowColorStart.G)) * factor, _
                ShadowColorStart.B + (CDbl(ShadowColorEnd.B) - CDbl(ShadowColorStart.B)) * factor)
    End Function
#End Region ' PRIVATE METHODS
End Class

End Namespace
