' Graphics extension that paints a two-by-two checkerboard as the backdrop of a color swatch.
Imports System.Drawing.Drawing2D
Imports System.Runtime.CompilerServices

Namespace DalbeTra.Api.Gui
Friend Module ColorButtonExtensions

    ''' <summary>
    ''' Dessine un fond avec un motif en damier
    ''' </summary>
    <Extension()>
    Public Sub DrawChecker(ByVal g As Graphics, ByVal backgroundColor As Color, ByVal TilesColor As Color, ByVal r As Rectangle)
        With g
            Using b As New SolidBrush(backgroundColor)
                .FillRectangle(b, r)
            End Using

            Using b As New SolidBrush(TilesColor)
                ' Tiles are half the rectangle rounded up, e.g. 67 by 15 gives 34 by 8; the second
                ' tile starts at the point r.Center() returns.
                Dim tileSize As New Size(Math.Ceiling(r.Width / 2), Math.Ceiling(r.Height / 2))
                .FillRectangle(b, New Rectangle(r.Location, tileSize))
                .FillRectangle(b, New Rectangle(r.Center(), tileSize))
            End Using

            Using p As New Pen(TilesColor)
                .DrawRectangle(p, r)
            End Using
        End With
    End Sub


End Module
End Namespace
