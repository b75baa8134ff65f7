Imports System.Runtime.CompilerServices

Namespace DalbeTra.Api.Gui
Public Module ResizeSidesExtensions
    ''' <summary>
    ''' The Extension attribute lets callers write sides.Cursor() on a ResizeSides value; VB only
    ''' allows this inside a Module.
    ''' </summary>
    <Extension()>
    Public Function Cursor(ByVal sides As ResizeSides) As Cursor
        Select Case sides
            Case Gui.ResizeSides.Bottom, Gui.ResizeSides.Top
                Return Cursors.SizeNS
            Case Gui.ResizeSides.Right, Gui.ResizeSides.Left
                Return Cursors.SizeWE
            ' Opposite corners lie on the same diagonal, so each corner pair shares one diagonal
            ' arrow: NW-SE here, NE-SW for the pair below.
            Case Gui.ResizeSides.BottomRight, Gui.ResizeSides.TopLeft
                Return Cursors.SizeNWSE
            Case Gui.ResizeSides.BottomLeft, Gui.ResizeSides.TopRight
                Return Cursors.SizeNESW
            ' None and any unlisted value get the default arrow.
            Case Else
                Return Cursors.Default
        End Select
    End Function
End Module
End Namespace
