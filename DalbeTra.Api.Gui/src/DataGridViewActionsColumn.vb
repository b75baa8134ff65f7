Namespace DalbeTra.Api.Gui
''' <summary>
''' A column that shows, in each row, one link-like band per action; clicking a band raises
''' ActionClicked with that action.
''' </summary>
Public Class DataGridViewActionsColumn
    Inherits DataGridViewColumn

    ''' <summary>
    ''' Pixels of padding per band, split evenly: half before the action name and half after it, so
    ''' each band is its text width plus 8.
    ''' </summary>
    Private Const BAND_SPACING As Integer = 8
    ''' <summary>
    ''' Holds the grid that owns the column so its CellPainting and CellMouseClick reach the
    ''' handlers below; being WithEvents, reassigning it in OnDataGridViewChanged moves the handlers
    ''' to the new grid, or drops them when the column is removed.
    ''' </summary>
    Private WithEvents _Grid As DataGridView

    Public Sub New()
        MyBase.New(New DataGridViewTextBoxCell())
        [ReadOnly] = True
        SortMode = DataGridViewColumnSortMode.NotSortable
    End Sub

    Public ReadOnly Property Actions As New List(Of Actionable)

    Public Event ActionClicked(sender As Object, e As DataGridViewActionEventArgs)

    Protected Overrides Sub OnDataGridViewChanged()
        MyBase.OnDataGridViewChanged()
        _Grid = DataGridView
    End Sub

    ''' <summary>
    ''' The band of each action in a cell, from the cell's left edge.
    ''' </summary>
    Private Function GetBands(font As Font) As List(Of DataGridViewActionBand)
        Dim bands As New List(Of DataGridViewActionBand)
        Dim left As Integer = 0
        For Each action In Actions
            ' Worked example: names 30 and 40 pixels wide give bands [0, 38) with text at 4, and
            ' [38, 86) with text at 42; the bands touch, so each x below 86 falls in exactly one
            ' band.
            Dim band As New DataGridViewActionBand With {.Left = left, .TextLeft = left + BAND_SPACING \ 2}
            band.Right = band.TextLeft + TextRenderer.MeasureText(action.Name, font).Width + BAND_SPACING \ 2
            bands.Add(band)
            left = band.Right
        Next
        Return bands
    End Function

    Private Sub Grid_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles _Grid.CellPainting
        ' Header cells (row -1) and cells of other columns keep the grid's own painting.
        If e.ColumnIndex <> Index OrElse e.RowIndex < 0 Then Return
        e.PaintBackground(e.ClipBounds, e.State.IsSelected())
        Dim font = e.CellStyle.Font
        Dim bands = GetBands(font)
        For i As Integer = 0 To bands.Count - 1
            Dim band = bands(i)
            ' GetBands starts at zero, so the cell's left edge is passed to Offset before the band
            ' is used for drawing in grid coordinates.
            band.Offset(e.CellBounds.Left)
            Using underline As New Font(font, FontStyle.Underline)
                TextRenderer.DrawText(e.Graphics, Actions(i).Name, underline,
                                      New Rectangle(band.TextLeft, e.CellBounds.Top, band.GetWidth(), e.CellBounds.Height),
                                      Color.Teal, TextFormatFlags.Left Or TextFormatFlags.VerticalCenter)
            End Using
        Next
        ' Marking the event handled stops the grid from painting the cell's default content over
        ' the bands.
        e.Handled = True
    End Sub

    Private Sub Grid_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles _Grid.CellMouseClick
        If e.ColumnIndex <> Index OrElse e.RowIndex < 0 OrElse e.Button <> MouseButtons.Left Then Return
        ' e.X is relative to the cell, so the bands from zero are compared as they are; they are
        ' measured with the column's inherited font, whereas painting uses the cell style's font.
        Dim bands = GetBands(InheritedStyle.Font)
        For i As Integer = 0 To bands.Count - 1
            ' Left is inclusive and Right exclusive, so a click on a shared edge goes to the later
            ' band; a click past the last band raises nothing.
            If e.X >= bands(i).Left AndAlso e.X < bands(i).Right Then
                RaiseEvent ActionClicked(Me, New DataGridViewActionEventArgs(Actions(i)))
                Return
            End If
        Next
    End Sub

End Class
End Namespace
