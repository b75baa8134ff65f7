Imports System.Runtime.CompilerServices
Imports System.Windows.Forms.VisualStyles

Namespace DalbeTra.Api
''' <summary>
''' DalbeTra Style for the Gui.
''' </summary>
Public Module Style

    ''' <summary>
    ''' The shaded variant is slightly darker and is used as the selection colour on alternating
    ''' rows, so selected rows still differ from each other.
    ''' </summary>
    Public SelectionColor As Color = Color.FromArgb(204, 232, 255)
    Public SelectionColorShaded As Color = Color.FromArgb(198, 226, 249)

    ''' <summary>
    ''' These are shared templates. ApplyDalbeTraStyle clones them for each grid, so editing one
    ''' grid's style leaves the templates and other grids untouched. Changing these fields only
    ''' affects grids styled afterwards.
    ''' </summary>
    Public DefaultCelltyle As New DataGridViewCellStyle With {
            .BackColor = SystemColors.Window,
            .ForeColor = SystemColors.ControlText,
            .SelectionBackColor = SelectionColor,
            .SelectionForeColor = SystemColors.ControlText,
            .Alignment = DataGridViewContentAlignment.MiddleLeft,
            .Padding = New Padding(10, 0, 5, 0),
            .WrapMode = DataGridViewTriState.NotSet
        }

    Public AlternativeRowCellStyle As DataGridViewCellStyle = New DataGridViewCellStyle With {
        .BackColor = Color.FromArgb(248, 248, 248),
        .ForeColor = SystemColors.ControlText,
        .SelectionBackColor = SelectionColorShaded,
        .SelectionForeColor = SystemColors.ControlText
        }

    ''' <summary>
    ''' Apply the DalbeTra style.
    ''' </summary>
    ''' <param name="grid">A grid in DalbeTra.</param>
    <Extension>
    Public Sub ApplyDalbeTraStyle(ByVal grid As DataGridView)
        ' Only vertical lines are drawn between cells, in Gainsboro, inside a sunken 3D border.
        grid.BackgroundColor = SystemColors.Window
        grid.BorderStyle = BorderStyle.Fixed3D
        grid.CellBorderStyle = DataGridViewCellBorderStyle.SingleVertical
        grid.GridColor = Color.Gainsboro

        grid.RowHeadersWidth = 25

        ' The template sets no font, so the clone takes the grid's current font to keep its text
        ' size and family.
        Dim cellStyle = DefaultCelltyle.Clone()
        cellStyle.Font = grid.DefaultCellStyle.Font

        grid.DefaultCellStyle = cellStyle
        ' Alternating rows only override colours; alignment, padding and font come from the
        ' default style set just above.
        grid.AlternatingRowsDefaultCellStyle = AlternativeRowCellStyle.Clone()

        grid.EnableHeadersVisualStyles = True
    End Sub

    ''' <summary>
    ''' Apply the Dalbetra style.
    ''' </summary>
    ''' <param name="Tree">A treeview in DalbeTra.</param>
    ''' <param name="AllowBold">Make all fonts bold.</param>
    <Extension()>
    Public Sub ApplyDalbeTraStyle(ByVal Tree As TreeViewStyled, ByVal AllowBold As Boolean)
        ' With OwnerDrawAll the control handles all node painting, and the hot, highlight and
        ' selection colours set below are the values that painting reads.
        Tree.DrawMode = TreeViewDrawMode.OwnerDrawAll
        Tree.UseExplorerTheme = True
        Tree.HighlightVerticalOffset = 0
        Tree.Indent = 18
        Tree.ItemHeight = 35
        Tree.BorderStyle = BorderStyle.None
        ' The bold font is built from the current font, so family and size are kept; when
        ' AllowBold is false the font is left as it was.
        If AllowBold Then Tree.Font = New Font(Tree.Font, FontStyle.Bold)
        Tree.HotTracking = True
        Tree.HideSelection = False ' default true
        Tree.HighlightSelection = True ' default false
        Tree.FullRowSelect = True
        Tree.ShowLines = False ' default true
        Tree.BackColor = SystemColors.Control
        ' The hot colours apply while HotTracking is on and the pointer is over a node.
        Tree.HotBackColor = Color.FromArgb(250, 250, 250)
        Tree.HotForeColor = Color.FromArgb(0, 128, 128)
        Tree.RightClickedColor = Color.AliceBlue
        Tree.SelectionBackColor = SystemColors.Window
        Tree.HighlightColor = Color.Teal
    End Sub

End Module

End Namespace
