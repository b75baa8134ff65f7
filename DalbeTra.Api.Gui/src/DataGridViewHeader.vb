Namespace DalbeTra.Api.Gui
''' <summary>
''' A grid with only a header row, placed above another grid to show one level of its merged
''' column headers; its look follows the grid's headers.
''' </summary>
<System.ComponentModel.ToolboxItem(False)>
Public Class DataGridViewHeader
    Inherits DataGridView

    ''' <summary>
    ''' grid may be Nothing, which leaves the default look; otherwise the header takes the grid's
    ''' header colours, borders, height and row-header width so the columns line up.
    ''' </summary>
    Public Sub New(grid As DataGridView)
        Dock = DockStyle.Top
        Me.ReadOnly = True
        AllowUserToAddRows = False
        AllowUserToDeleteRows = False
        AllowUserToResizeColumns = False
        AllowUserToResizeRows = False
        AllowUserToOrderColumns = False
        ' The header never scrolls on its own, so no scroll bars or focus are needed.
        ScrollBars = ScrollBars.None
        BorderStyle = BorderStyle.None
        ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        TabStop = False
        If grid IsNot Nothing Then
            BackgroundColor = grid.BackgroundColor
            GridColor = grid.GridColor
            ColumnHeadersBorderStyle = grid.ColumnHeadersBorderStyle
            ColumnHeadersDefaultCellStyle = grid.ColumnHeadersDefaultCellStyle
            ColumnHeadersHeight = grid.ColumnHeadersHeight
            RowHeadersVisible = grid.RowHeadersVisible
            RowHeadersWidth = grid.RowHeadersWidth
            EnableHeadersVisualStyles = grid.EnableHeadersVisualStyles
        End If
        ' Set after copying the grid's header height so that only the header row is visible.
        Height = ColumnHeadersHeight
    End Sub

    Protected Overrides Sub OnColumnAdded(e As DataGridViewColumnEventArgs)
        MyBase.OnColumnAdded(e)
        ' Clicking a header cell never sorts, and titles are centred over their columns.
        e.Column.SortMode = DataGridViewColumnSortMode.NotSortable
        e.Column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
    End Sub

End Class
End Namespace
