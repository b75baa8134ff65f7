Namespace DalbeTra.Api.Gui
Public Module Style

#Region "Color Definitions"
    ''' <summary>
    ''' Selection color for grids
    ''' </summary>
    Public SelectionColor As Color = Color.FromArgb(204, 232, 255)

    ''' <summary>
    ''' Selection color for alternating grid rows
    ''' </summary>
    Public SelectionColorShaded As Color = Color.FromArgb(198, 226, 249)

    ''' <summary>
    ''' Default Style for DalbeTra DataGrid
    ''' </summary>
    Public DefaultCelltyle As New DataGridViewCellStyle() With
        {.BackColor = SystemColors.Window,
         .ForeColor = SystemColors.ControlText,
         .SelectionBackColor = SelectionColor,
         .SelectionForeColor = SystemColors.ControlText,
         .Alignment = DataGridViewContentAlignment.MiddleLeft,
         .Padding = New Padding(10, 0, 5, 0),
         .WrapMode = DataGridViewTriState.NotSet}

    ''' <summary>
    ''' Alternating row style for DalbeTra DataGrid
    ''' </summary>
    Public AlternativeRowCellStyle As New DataGridViewCellStyle() With
        {.BackColor = Color.FromArgb(248, 248, 248),
         .ForeColor = SystemColors.ControlText,
         .SelectionBackColor = SelectionColorShaded,
         .SelectionForeColor = SystemColors.ControlText}

#End Region

    ''' <summary>
    ''' Replaces the grid's default and alternating cell styles, so any per-grid style changes must
    ''' come after this call.
    ''' </summary>
    Public Sub ApplyDalbeTraGridStyle(grid As DataGridView)

        ' Background color when it is empty
        grid.BackgroundColor = SystemColors.Window

        grid.BorderStyle = BorderStyle.Fixed3D
        ' Only vertical lines between columns; the alternating back colour tells rows apart.
        grid.CellBorderStyle = DataGridViewCellBorderStyle.SingleVertical
        grid.GridColor = Color.Gainsboro
        grid.RowHeadersWidth = 25

        ' CellStyle for Datagrid
        grid.DefaultCellStyle = DefaultCelltyle.Clone
        ' Cloned like the default style so each grid owns its styles; editing one grid leaves the
        ' shared module styles and other grids unchanged.
        grid.AlternatingRowsDefaultCellStyle = AlternativeRowCellStyle.Clone
        grid.EnableHeadersVisualStyles = True

    End Sub

End Module
End Namespace
