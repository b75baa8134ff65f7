' Adds a clickable image on the splitter bar that collapses the first panel to zero and restores
' its earlier size on the next click. Mouse down, mouse move and background painting all use
' GetCollapserRectangle, so hit testing matches the drawn image. _Collapsed chooses which of the
' two images appears.
Imports System.Drawing
Imports System.Windows.Forms

Namespace DalbeTra.Api.Gui
Public Class ToggleSplitContainer
    Inherits SplitContainer

    Private _SplitterImage As Image = My.Resources.SideCollapse
    Public Property SplitterImage As Image
        Get
            Return _SplitterImage
        End Get
        Set(value As Image)
            If Not Object.Equals(value, _SplitterImage) Then
                _SplitterImage = value
                If Not Collapsed Then Me.Invalidate()
            End If
        End Set
    End Property

    Private _SplitterCollapsedImage As Image = My.Resources.SideExpanse
    Public Property SplitterCollapsedImage As Image
        Get
            Return _SplitterCollapsedImage
        End Get
        Set(value As Image)
            If Not Object.Equals(value, _SplitterCollapsedImage) Then
                _SplitterCollapsedImage = value
                If Collapsed Then Me.Invalidate()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Each collapse overwrites this with the current SplitterDistance before any expand reads it.
    ''' </summary>
    Private _CachedSize As Integer = 200

    Private _Collapsed As Boolean = False
    Public ReadOnly Property Collapsed As Boolean
        Get
            Return _Collapsed
        End Get
    End Property

    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        If CollapserHitTest() Then
            If Me.Collapsed Then
                ' For a splitter at 250, a click stores 250 and sets 0, and the next click
                ' restores 250.
                SplitterDistance = _CachedSize
            Else
                _CachedSize = SplitterDistance
                SplitterDistance = 0
            End If
            _Collapsed = Not Collapsed
            Invalidate()
        Else
            ' Clicks outside the image keep normal splitter dragging.
            MyBase.OnMouseDown(e)
        End If
    End Sub

    Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        If CollapserHitTest() Then
            Cursor = Cursors.Hand
        Else
            Cursor = Nothing
        End If
    End Sub

    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)
        ' Repaints on resize because the image is centred on the current Height.
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
        MyBase.OnPaintBackground(e)
        e.Graphics.DrawImage(IIf(Me.Collapsed, SplitterCollapsedImage, SplitterImage), GetCollapserRectangle())
    End Sub

    Public Overrides ReadOnly Property Focused As Boolean
        Get
            ' The control reports itself unfocused only while base painting runs, so that painting
            ' does not treat it as focused; at all other times the real focus state is returned.
            If _Painting Then
                Return False
            Else
                Return MyBase.Focused
            End If
        End Get
    End Property

    Private _Painting As Boolean = False
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Try
            _Painting = True
            MyBase.OnPaint(e)
        Finally
            _Painting = False
        End Try

    End Sub

    Private Function CollapserHitTest() As Boolean
        Return GetCollapserRectangle().Contains(PointToClient(Control.MousePosition))
    End Function

    Private Function GetCollapserRectangle() As Rectangle
        Dim h As Integer = Me.SplitterDistance
        Dim sw As Integer = Me.SplitterWidth

        Using bitmap = My.Resources.SideCollapse
            ' Treats SplitterDistance as the x position and insets the image 2 pixels on each
            ' side, with the SideCollapse height centred vertically. For distance 200, splitter
            ' width 8, control height 300 and image height 16, the rectangle is x 202, y 142, 4
            ' wide and 16 tall.
            Return New Rectangle(h + 2, (Me.Height - bitmap.Height) / 2, sw - 4, bitmap.Height)
        End Using

    End Function

End Class
End Namespace
