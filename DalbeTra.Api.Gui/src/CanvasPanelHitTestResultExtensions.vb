' Turns a canvas panel hit-test result into the cursor to show, the resize sides it implies, and
' whether it counts as a resize hit.
Imports System.Runtime.CompilerServices

Namespace DalbeTra.Api.Gui
Public Module CanvasPanelHitTestResultExtensions
    <Extension()>
    Public Function Cursor(ByVal hitResult As CanvasPanelHitTestResults) As Cursor
        ' Opposite edges share a cursor, as do diagonal corners; Content gets the four-way move
        ' cursor, and anything else gets the default.
        Select Case hitResult
            Case CanvasPanelHitTestResults.Bottom, CanvasPanelHitTestResults.Top
                Return Cursors.SizeNS
            Case CanvasPanelHitTestResults.Right, CanvasPanelHitTestResults.Left
                Return Cursors.SizeWE
            Case CanvasPanelHitTestResults.BottomRight, CanvasPanelHitTestResults.TopLeft
                Return Cursors.SizeNWSE
            Case CanvasPanelHitTestResults.BottomLeft, CanvasPanelHitTestResults.TopRight
                Return Cursors.SizeNESW
            Case CanvasPanelHitTestResults.Content
                Return Cursors.SizeAll
            Case Else
                Return Cursors.Default
        End Select
    End Function

    <Extension()>
    Public Function ResizeSides(ByVal hitResult As CanvasPanelHitTestResults) As ResizeSides
        Select Case hitResult
            Case CanvasPanelHitTestResults.Out, CanvasPanelHitTestResults.None
                Return Gui.ResizeSides.None
        End Select

        ' The cast converts by underlying number, not name, so each remaining hit-test member must
        ' match its ResizeSides counterpart's value.
        Return CType(hitResult, ResizeSides)
    End Function

    <Extension()>
    Public Function IsResize(ByVal hitResult As CanvasPanelHitTestResults) As Boolean
        ' Content also yields True; only Out and None yield False.
        Return Not (hitResult = CanvasPanelHitTestResults.Out OrElse hitResult = CanvasPanelHitTestResults.None)
    End Function
End Module
End Namespace
