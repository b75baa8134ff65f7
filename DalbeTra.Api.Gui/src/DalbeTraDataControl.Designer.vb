Imports DalbeTra.Api

Namespace DalbeTra.Api.Gui
Partial Public Class DalbeTraDataControl
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.HeaderCM = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.HideColumnMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuickFormattingMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.FreezeMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupByMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.MergeHeadersMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColorByValueMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.FormatAsNumberMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.FormatAsDateMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.FormatAsTimeMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.FormatAsPercentageMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.FormatAsUrlMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.FormatWrapTextMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.MoreFormattingOptionsMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.TransformMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColumnFormulaMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewCalculatedColumnMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.PivotMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColorFilterHeaderSeparatorMI = New System.Windows.Forms.ToolStripSeparator()
        Me.NewColorFilterHeaderMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.FiltersSeparatorMI = New System.Windows.Forms.ToolStripSeparator()
        Me.ClearColumnFiltersMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.CustomFilterMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.EqualsMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.NotEqualsMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContainsMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.GreaterThanMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.GreaterThanOrEqualToMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.LessThanMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.LessThanOrEqualToMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.BetweenMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.FilterListMI = New DalbeTra.Api.Gui.ViewColumnValuesFilterControlHost()
        Me.GridCM = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.EditMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditSequenceMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.InspectItemsMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ActionSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectAllBtn = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyValueQuickMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyOptionsMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.WithHeadersMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.CopyValueMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyRowValueMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopySelectedRowsValuesMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyAllValuesMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExportMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.FindSameMI = New DalbeTra.Api.Gui.ToolStripMenuItemBindable()
        Me.FilterExcludeMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.Separator3D = New System.Windows.Forms.ToolStripSeparator()
        Me.Select3DBtn = New DalbeTra.Api.Gui.ToolStripMenuItemBindable()
        Me.SelectSameMI = New DalbeTra.Api.Gui.ToolStripMenuItemBindable()
        Me.FilterOrphansBtn = New DalbeTra.Api.Gui.ToolStripMenuItemBindable()
        Me.DownloadSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.DownloadBtn = New System.Windows.Forms.ToolStripMenuItem()
        Me.ErrorMessageLbl = New System.Windows.Forms.Label()
        Me.ErrorMessagePnl = New System.Windows.Forms.TableLayoutPanel()
        Me.ErrorMessageCloseBtn = New DalbeTra.Api.Gui.HoverButton()
        Me.InfoMessagePnl = New System.Windows.Forms.TableLayoutPanel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RefreshLlbl = New System.Windows.Forms.LinkLabel()
        Me.InfoMessageCloseBtn = New DalbeTra.Api.Gui.HoverButton()
        Me.MainSS = New System.Windows.Forms.StatusStrip()
        Me.DataStatusLbl = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.FilterStatusLbl = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GridStatusLbl = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BookmarksCM = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ManageBookmarksMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainDGV = New DalbeTra.Api.Gui.DalbeTraSearchGridView()
        Me.DGVMultiLevelHeaders = New DalbeTra.Api.Gui.DataGridViewMultiHeader()
        Me.MainTS = New DalbeTra.Api.Gui.ToolStripQuickAccess()
        Me.RefreshDataBtn = New DalbeTra.Api.Gui.ToolStripButtonBindable()
        Me.RefreshSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.QuickSearchTB = New DalbeTra.Api.Gui.ToolStripTextBoxCue()
        Me.QuickSearchBtn = New DalbeTra.Api.Gui.ToolStripButtonBindable()
        Me.ColorFilterBtn = New DalbeTra.Api.Gui.ToolStripButtonBindable()
        Me.TransferBtn = New DalbeTra.Api.Gui.ToolStripButtonBindable()
        Me.BookmarksBtn = New System.Windows.Forms.ToolStripDropDownButton()
        Me.AddFillerBtn = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.HeaderCM.SuspendLayout()
        Me.GridCM.SuspendLayout()
        Me.ErrorMessagePnl.SuspendLayout()
        Me.InfoMessagePnl.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.MainSS.SuspendLayout()
        Me.BookmarksCM.SuspendLayout()
        CType(Me.MainDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainTS.SuspendLayout()
        Me.SuspendLayout()
        '
        'HeaderCM
        '
        Me.HeaderCM.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HideColumnMI, Me.QuickFormattingMI, Me.TransformMI, Me.ColorFilterHeaderSeparatorMI, Me.NewColorFilterHeaderMI, Me.FiltersSeparatorMI, Me.ClearColumnFiltersMI, Me.CustomFilterMI, Me.ToolStripSeparator3, Me.FilterListMI})
        Me.HeaderCM.Name = "GridCM"
        Me.HeaderCM.Size = New System.Drawing.Size(241, 409)
        '
        'HideColumnMI
        '
        Me.HideColumnMI.Name = "HideColumnMI"
        Me.HideColumnMI.Size = New System.Drawing.Size(240, 22)
        Me.HideColumnMI.Text = "Hide"
        '
        'QuickFormattingMI
        '
        Me.QuickFormattingMI.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FreezeMI, Me.GroupByMI, Me.MergeHeadersMI, Me.ColorByValueMI, Me.ToolStripSeparator4, Me.FormatAsNumberMI, Me.FormatAsDateMI, Me.FormatAsTimeMI, Me.FormatAsPercentageMI, Me.ToolStripSeparator5, Me.FormatAsUrlMI, Me.FormatWrapTextMI, Me.ToolStripSeparator7, Me.AddFillerBtn, Me.ToolStripSeparator6, Me.MoreFormattingOptionsMI})
        Me.QuickFormattingMI.Name = "QuickFormattingMI"
        Me.QuickFormattingMI.Size = New System.Drawing.Size(240, 22)
        Me.QuickFormattingMI.Text = "Format"
        '
        'FreezeMI
        '
        Me.FreezeMI.Image = My.Resources.Resources.Frozen
        Me.FreezeMI.Name = "FreezeMI"
        Me.FreezeMI.Size = New System.Drawing.Size(249, 22)
        Me.FreezeMI.Text = "Freeze"
        '
        'GroupByMI
        '
        Me.GroupByMI.Image = My.Resources.Resources.GroupBy
        Me.GroupByMI.Name = "GroupByMI"
        Me.GroupByMI.Size = New System.Drawing.Size(249, 22)
        Me.GroupByMI.Text = "Group By"
        '
        'MergeHeadersMI
        '
        Me.MergeHeadersMI.Image = My.Resources.Resources.CombineHeaders
        Me.MergeHeadersMI.Name = "MergeHeadersMI"
        Me.MergeHeadersMI.Size = New System.Drawing.Size(249, 22)
        Me.MergeHeadersMI.Text = "Merge Headers"
        '
        'ColorByValueMI
        '
        Me.ColorByValueMI.Image = My.Resources.Resources.ColorGrid
        Me.ColorByValueMI.Name = "ColorByValueMI"
        Me.ColorByValueMI.Size = New System.Drawing.Size(249, 22)
        Me.ColorByValueMI.Text = "Color By Value"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(246, 6)
        '
        'FormatAsNumberMI
        '
        Me.FormatAsNumberMI.Name = "FormatAsNumberMI"
        Me.FormatAsNumberMI.Size = New System.Drawing.Size(249, 22)
        Me.FormatAsNumberMI.Text = "Number        #,##0.00"
        '
        'FormatAsDateMI
        '
        Me.FormatAsDateMI.Name = "FormatAsDateMI"
        Me.FormatAsDateMI.Size = New System.Drawing.Size(249, 22)
        Me.FormatAsDateMI.Text = "Date               dd-MMM-yy"
        '
        'FormatAsTimeMI
        '
        Me.FormatAsTimeMI.Name = "FormatAsTimeMI"
        Me.FormatAsTimeMI.Size = New System.Drawing.Size(249, 22)
        Me.FormatAsTimeMI.Text = "Timestamp    yyyy-MM-dd HH:ss"
        '
        'FormatAsPercentageMI
        '
        Me.FormatAsPercentageMI.Name = "FormatAsPercentageMI"
        Me.FormatAsPercentageMI.Size = New System.Drawing.Size(249, 22)
        Me.FormatAsPercentageMI.Text = "Percentage    %"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(246, 6)
        '
        'FormatAsUrlMI
        '
        Me.FormatAsUrlMI.Name = "FormatAsUrlMI"
        Me.FormatAsUrlMI.Size = New System.Drawing.Size(249, 22)
        Me.FormatAsUrlMI.Text = "File && Url"
        '
        'FormatWrapTextMI
        '
        Me.FormatWrapTextMI.Name = "FormatWrapTextMI"
        Me.FormatWrapTextMI.Size = New System.Drawing.Size(249, 22)
        Me.FormatWrapTextMI.Text = "Wrap Text"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(246, 6)
        '
        'MoreFormattingOptionsMI
        '
        Me.MoreFormattingOptionsMI.Name = "MoreFormattingOptionsMI"
        Me.MoreFormattingOptionsMI.Size = New System.Drawing.Size(249, 22)
        Me.MoreFormattingOptionsMI.Text = "All Layout Options..."
        '
        'TransformMI
        '
        Me.TransformMI.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ColumnFormulaMI, Me.NewCalculatedColumnMI, Me.PivotMI})
        Me.TransformMI.Name = "TransformMI"
        Me.TransformMI.Size = New System.Drawing.Size(240, 22)
        Me.TransformMI.Text = "Transform"
        '
        'ColumnFormulaMI
        '
        Me.ColumnFormulaMI.Image = My.Resources.Resources.CalculatedField
        Me.ColumnFormulaMI.Name = "ColumnFormulaMI"
        Me.ColumnFormulaMI.Size = New System.Drawing.Size(201, 22)
        Me.ColumnFormulaMI.Text = "Edit Formula"
        '
        'NewCalculatedColumnMI
        '
        Me.NewCalculatedColumnMI.Image = My.Resources.Resources.CalculatedField
        Me.NewCalculatedColumnMI.Name = "NewCalculatedColumnMI"
        Me.NewCalculatedColumnMI.Size = New System.Drawing.Size(201, 22)
        Me.NewCalculatedColumnMI.Text = "Add Calculated Column"
        '
        'PivotMI
        '
        Me.PivotMI.Name = "PivotMI"
        Me.PivotMI.Size = New System.Drawing.Size(201, 22)
        Me.PivotMI.Text = "Pivot"
        '
        'ColorFilterHeaderSeparatorMI
        '
        Me.ColorFilterHeaderSeparatorMI.Name = "ColorFilterHeaderSeparatorMI"
        Me.ColorFilterHeaderSeparatorMI.Size = New System.Drawing.Size(237, 6)
        '
        'NewColorFilterHeaderMI
        '
        Me.NewColorFilterHeaderMI.Image = My.Resources.Resources.ColorModel
        Me.NewColorFilterHeaderMI.Name = "NewColorFilterHeaderMI"
        Me.NewColorFilterHeaderMI.Size = New System.Drawing.Size(240, 22)
        Me.NewColorFilterHeaderMI.Text = "Color Model By Value"
        '
        'FiltersSeparatorMI
        '
        Me.FiltersSeparatorMI.Name = "FiltersSeparatorMI"
        Me.FiltersSeparatorMI.Size = New System.Drawing.Size(237, 6)
        '
        'ClearColumnFiltersMI
        '
        Me.ClearColumnFiltersMI.Image = My.Resources.Resources.Filter_Delete
        Me.ClearColumnFiltersMI.Name = "ClearColumnFiltersMI"
        Me.ClearColumnFiltersMI.Size = New System.Drawing.Size(240, 22)
        Me.ClearColumnFiltersMI.Text = "Clear Column Filters"
        '
        'CustomFilterMI
        '
        Me.CustomFilterMI.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EqualsMI, Me.NotEqualsMI, Me.ContainsMI, Me.ToolStripSeparator1, Me.GreaterThanMI, Me.GreaterThanOrEqualToMI, Me.LessThanMI, Me.LessThanOrEqualToMI, Me.BetweenMI})
        Me.CustomFilterMI.Name = "CustomFilterMI"
        Me.CustomFilterMI.Size = New System.Drawing.Size(240, 22)
        Me.CustomFilterMI.Text = "Custom Filters"
        '
        'EqualsMI
        '
        Me.EqualsMI.Name = "EqualsMI"
        Me.EqualsMI.Size = New System.Drawing.Size(213, 22)
        Me.EqualsMI.Text = "&Equals..."
        Me.EqualsMI.ToolTipText = "Equals to one of the selected values"
        Me.EqualsMI.Visible = False
        '
        'NotEqualsMI
        '
        Me.NotEqualsMI.Name = "NotEqualsMI"
        Me.NotEqualsMI.Size = New System.Drawing.Size(213, 22)
        Me.NotEqualsMI.Text = "Does &Not Equals..."
        Me.NotEqualsMI.ToolTipText = "Different from all selected values"
        Me.NotEqualsMI.Visible = False
        '
        'ContainsMI
        '
        Me.ContainsMI.Name = "ContainsMI"
        Me.ContainsMI.Size = New System.Drawing.Size(213, 22)
        Me.ContainsMI.Text = "&Contains"
        Me.ContainsMI.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(210, 6)
        Me.ToolStripSeparator1.Visible = False
        '
        'GreaterThanMI
        '
        Me.GreaterThanMI.Name = "GreaterThanMI"
        Me.GreaterThanMI.Size = New System.Drawing.Size(213, 22)
        Me.GreaterThanMI.Text = "&Greater Than..."
        Me.GreaterThanMI.ToolTipText = "Superior to Max of selected values"
        Me.GreaterThanMI.Visible = False
        '
        'GreaterThanOrEqualToMI
        '
        Me.GreaterThanOrEqualToMI.Name = "GreaterThanOrEqualToMI"
        Me.GreaterThanOrEqualToMI.Size = New System.Drawing.Size(213, 22)
        Me.GreaterThanOrEqualToMI.Text = "Greater Than &Or Equal To..."
        Me.GreaterThanOrEqualToMI.Visible = False
        '
        'LessThanMI
        '
        Me.LessThanMI.Name = "LessThanMI"
        Me.LessThanMI.Size = New System.Drawing.Size(213, 22)
        Me.LessThanMI.Text = "&Less Than..."
        Me.LessThanMI.ToolTipText = "Inferior to Min of selected values"
        Me.LessThanMI.Visible = False
        '
        'LessThanOrEqualToMI
        '
        Me.LessThanOrEqualToMI.Name = "LessThanOrEqualToMI"
        Me.LessThanOrEqualToMI.Size = New System.Drawing.Size(213, 22)
        Me.LessThanOrEqualToMI.Text = "Less Than Or E&qual To..."
        Me.LessThanOrEqualToMI.Visible = False
        '
        'BetweenMI
        '
        Me.BetweenMI.Name = "BetweenMI"
        Me.BetweenMI.Size = New System.Drawing.Size(213, 22)
        Me.BetweenMI.Text = "Bet&ween..."
        Me.BetweenMI.ToolTipText = "Between Min and Max of selected values"
        Me.BetweenMI.Visible = False
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(237, 6)
        '
        'FilterListMI
        '
        Me.FilterListMI.BackColor = System.Drawing.Color.Transparent
        Me.FilterListMI.Name = "FilterListMI"
        Me.FilterListMI.SearchOnKeyDown = True
        Me.FilterListMI.SearchValue = ""
        Me.FilterListMI.Size = New System.Drawing.Size(180, 230)
        Me.FilterListMI.Text = "TreeViewSearchComboControlHost1"
        '
        'GridCM
        '
        Me.GridCM.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditMI, Me.EditSequenceMI, Me.InspectItemsMI, Me.EditSeparator, Me.ActionSeparator, Me.SelectAllBtn, Me.CopyValueQuickMI, Me.CopyOptionsMI, Me.ToolStripSeparator2, Me.FindSameMI, Me.FilterExcludeMI, Me.Separator3D, Me.Select3DBtn, Me.SelectSameMI, Me.FilterOrphansBtn, Me.DownloadSeparator, Me.DownloadBtn})
        Me.GridCM.Name = "GridCM"
        Me.GridCM.Size = New System.Drawing.Size(184, 298)
        '
        'EditMI
        '
        Me.EditMI.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EditMI.Image = My.Resources.Resources.Edit
        Me.EditMI.Name = "EditMI"
        Me.EditMI.Size = New System.Drawing.Size(183, 22)
        Me.EditMI.Text = "Edit"
        '
        'EditSequenceMI
        '
        Me.EditSequenceMI.Name = "EditSequenceMI"
        Me.EditSequenceMI.Size = New System.Drawing.Size(183, 22)
        Me.EditSequenceMI.Text = "Edit in Sequence..."
        '
        'InspectItemsMI
        '
        Me.InspectItemsMI.Name = "InspectItemsMI"
        Me.InspectItemsMI.Size = New System.Drawing.Size(183, 22)
        Me.InspectItemsMI.Text = "Inspect Source Items"
        '
        'EditSeparator
        '
        Me.EditSeparator.Name = "EditSeparator"
        Me.EditSeparator.Size = New System.Drawing.Size(180, 6)
        '
        'ActionSeparator
        '
        Me.ActionSeparator.Name = "ActionSeparator"
        Me.ActionSeparator.Size = New System.Drawing.Size(180, 6)
        Me.ActionSeparator.Visible = False
        '
        'SelectAllBtn
        '
        Me.SelectAllBtn.Name = "SelectAllBtn"
        Me.SelectAllBtn.ShortcutKeyDisplayString = "Alt + A"
        Me.SelectAllBtn.Size = New System.Drawing.Size(183, 22)
        Me.SelectAllBtn.Text = "Select All"
        '
        'CopyValueQuickMI
        '
        Me.CopyValueQuickMI.Image = My.Resources.Resources.Copy
        Me.CopyValueQuickMI.Name = "CopyValueQuickMI"
        Me.CopyValueQuickMI.Size = New System.Drawing.Size(183, 22)
        Me.CopyValueQuickMI.Text = "Copy Value"
        '
        'CopyOptionsMI
        '
        Me.CopyOptionsMI.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WithHeadersMI, Me.ToolStripSeparator8, Me.CopyValueMI, Me.CopyRowValueMI, Me.CopySelectedRowsValuesMI, Me.CopyAllValuesMI, Me.ToolStripSeparator9, Me.ExportMI})
        Me.CopyOptionsMI.Name = "CopyOptionsMI"
        Me.CopyOptionsMI.Size = New System.Drawing.Size(183, 22)
        Me.CopyOptionsMI.Text = "Copy..."
        '
        'WithHeadersMI
        '
        Me.WithHeadersMI.Checked = True
        Me.WithHeadersMI.CheckOnClick = True
        Me.WithHeadersMI.CheckState = System.Windows.Forms.CheckState.Checked
        Me.WithHeadersMI.Name = "WithHeadersMI"
        Me.WithHeadersMI.Size = New System.Drawing.Size(149, 22)
        Me.WithHeadersMI.Text = "With Headers"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(146, 6)
        '
        'CopyValueMI
        '
        Me.CopyValueMI.Name = "CopyValueMI"
        Me.CopyValueMI.Size = New System.Drawing.Size(149, 22)
        Me.CopyValueMI.Text = "Value"
        '
        'CopyRowValueMI
        '
        Me.CopyRowValueMI.Name = "CopyRowValueMI"
        Me.CopyRowValueMI.Size = New System.Drawing.Size(149, 22)
        Me.CopyRowValueMI.Text = "Row"
        '
        'CopySelectedRowsValuesMI
        '
        Me.CopySelectedRowsValuesMI.Name = "CopySelectedRowsValuesMI"
        Me.CopySelectedRowsValuesMI.Size = New System.Drawing.Size(149, 22)
        Me.CopySelectedRowsValuesMI.Text = "Selected Rows"
        '
        'CopyAllValuesMI
        '
        Me.CopyAllValuesMI.Name = "CopyAllValuesMI"
        Me.CopyAllValuesMI.Size = New System.Drawing.Size(149, 22)
        Me.CopyAllValuesMI.Text = "Everything"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(146, 6)
        '
        'ExportMI
        '
        Me.ExportMI.Image = My.Resources.Resources.Transfers
        Me.ExportMI.Name = "ExportMI"
        Me.ExportMI.Size = New System.Drawing.Size(149, 22)
        Me.ExportMI.Text = "Export"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(180, 6)
        '
        'FindSameMI
        '
        Me.FindSameMI.Image = My.Resources.Resources.Filter_Same
        Me.FindSameMI.Name = "FindSameMI"
        Me.FindSameMI.Size = New System.Drawing.Size(183, 22)
        Me.FindSameMI.Text = "Filter Same"
        '
        'FilterExcludeMI
        '
        Me.FilterExcludeMI.Image = My.Resources.Resources.Filter_Exclude
        Me.FilterExcludeMI.Name = "FilterExcludeMI"
        Me.FilterExcludeMI.Size = New System.Drawing.Size(183, 22)
        Me.FilterExcludeMI.Text = "Exclude"
        '
        'Separator3D
        '
        Me.Separator3D.Name = "Separator3D"
        Me.Separator3D.Size = New System.Drawing.Size(180, 6)
        '
        'Select3DBtn
        '
        Me.Select3DBtn.Image = My.Resources.Resources.Select3D
        Me.Select3DBtn.Name = "Select3DBtn"
        Me.Select3DBtn.Size = New System.Drawing.Size(183, 22)
        Me.Select3DBtn.Text = "Select in 3D"
        '
        'SelectSameMI
        '
        Me.SelectSameMI.Image = My.Resources.Resources.SelectSame
        Me.SelectSameMI.Name = "SelectSameMI"
        Me.SelectSameMI.Size = New System.Drawing.Size(183, 22)
        Me.SelectSameMI.Text = "Select Same"
        '
        'FilterOrphansBtn
        '
        Me.FilterOrphansBtn.Image = My.Resources.Resources.FilterOrphans
        Me.FilterOrphansBtn.Name = "FilterOrphansBtn"
        Me.FilterOrphansBtn.Size = New System.Drawing.Size(183, 22)
        Me.FilterOrphansBtn.Text = "Filter Orphans"
        '
        'DownloadSeparator
        '
        Me.DownloadSeparator.Name = "DownloadSeparator"
        Me.DownloadSeparator.Size = New System.Drawing.Size(180, 6)
        Me.DownloadSeparator.Visible = False
        '
        'DownloadBtn
        '
        Me.DownloadBtn.Name = "DownloadBtn"
        Me.DownloadBtn.Size = New System.Drawing.Size(183, 22)
        Me.DownloadBtn.Text = "Download"
        Me.DownloadBtn.Visible = False
        '
        'ErrorMessageLbl
        '
        Me.ErrorMessageLbl.AutoSize = True
        Me.ErrorMessageLbl.ForeColor = System.Drawing.Color.Red
        Me.ErrorMessageLbl.Location = New System.Drawing.Point(29, 5)
        Me.ErrorMessageLbl.Margin = New System.Windows.Forms.Padding(5)
        Me.ErrorMessageLbl.Name = "ErrorMessageLbl"
        Me.ErrorMessageLbl.Size = New System.Drawing.Size(103, 13)
        Me.ErrorMessageLbl.TabIndex = 0
        Me.ErrorMessageLbl.Text = "Some error message"
        '
        'ErrorMessagePnl
        '
        Me.ErrorMessagePnl.AutoSize = True
        Me.ErrorMessagePnl.BackColor = System.Drawing.Color.Bisque
        Me.ErrorMessagePnl.ColumnCount = 2
        Me.ErrorMessagePnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ErrorMessagePnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ErrorMessagePnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.ErrorMessagePnl.Controls.Add(Me.ErrorMessageLbl, 1, 0)
        Me.ErrorMessagePnl.Controls.Add(Me.ErrorMessageCloseBtn, 0, 0)
        Me.ErrorMessagePnl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ErrorMessagePnl.ForeColor = System.Drawing.Color.Red
        Me.ErrorMessagePnl.Location = New System.Drawing.Point(0, 348)
        Me.ErrorMessagePnl.Name = "ErrorMessagePnl"
        Me.ErrorMessagePnl.RowCount = 1
        Me.ErrorMessagePnl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ErrorMessagePnl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.ErrorMessagePnl.Size = New System.Drawing.Size(505, 24)
        Me.ErrorMessagePnl.TabIndex = 19
        Me.ErrorMessagePnl.Visible = False
        '
        'ErrorMessageCloseBtn
        '
        Me.ErrorMessageCloseBtn.BackgroundImage = My.Resources.Resources.Close_Error
        Me.ErrorMessageCloseBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ErrorMessageCloseBtn.DisabledImage = Nothing
        Me.ErrorMessageCloseBtn.FlatAppearance.BorderColor = System.Drawing.Color.Bisque
        Me.ErrorMessageCloseBtn.FlatAppearance.BorderSize = 0
        Me.ErrorMessageCloseBtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Bisque
        Me.ErrorMessageCloseBtn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Bisque
        Me.ErrorMessageCloseBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ErrorMessageCloseBtn.HoverImage = My.Resources.Resources.Close_Error_Hover
        Me.ErrorMessageCloseBtn.Location = New System.Drawing.Point(3, 3)
        Me.ErrorMessageCloseBtn.Name = "ErrorMessageCloseBtn"
        Me.ErrorMessageCloseBtn.Size = New System.Drawing.Size(18, 18)
        Me.ErrorMessageCloseBtn.StandardImage = My.Resources.Resources.Close_Error
        Me.ErrorMessageCloseBtn.SyncFlatAppearanceBackColors = True
        Me.ErrorMessageCloseBtn.TabIndex = 1
        Me.ErrorMessageCloseBtn.UseVisualStyleBackColor = True
        '
        'InfoMessagePnl
        '
        Me.InfoMessagePnl.AutoSize = True
        Me.InfoMessagePnl.BackColor = System.Drawing.Color.AliceBlue
        Me.InfoMessagePnl.ColumnCount = 2
        Me.InfoMessagePnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.InfoMessagePnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.InfoMessagePnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.InfoMessagePnl.Controls.Add(Me.FlowLayoutPanel1, 1, 0)
        Me.InfoMessagePnl.Controls.Add(Me.InfoMessageCloseBtn, 0, 0)
        Me.InfoMessagePnl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.InfoMessagePnl.Location = New System.Drawing.Point(0, 324)
        Me.InfoMessagePnl.Name = "InfoMessagePnl"
        Me.InfoMessagePnl.RowCount = 1
        Me.InfoMessagePnl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.InfoMessagePnl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.InfoMessagePnl.Size = New System.Drawing.Size(505, 24)
        Me.InfoMessagePnl.TabIndex = 20
        Me.InfoMessagePnl.Visible = False
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.Controls.Add(Me.Label1)
        Me.FlowLayoutPanel1.Controls.Add(Me.RefreshLlbl)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(24, 0)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(481, 24)
        Me.FlowLayoutPanel1.TabIndex = 21
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 5)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5, 5, 0, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(118, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "The data has changed!"
        '
        'RefreshLlbl
        '
        Me.RefreshLlbl.AutoSize = True
        Me.RefreshLlbl.LinkColor = System.Drawing.Color.Teal
        Me.RefreshLlbl.Location = New System.Drawing.Point(123, 5)
        Me.RefreshLlbl.Margin = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.RefreshLlbl.Name = "RefreshLlbl"
        Me.RefreshLlbl.Size = New System.Drawing.Size(69, 13)
        Me.RefreshLlbl.TabIndex = 1
        Me.RefreshLlbl.TabStop = True
        Me.RefreshLlbl.Text = "Refresh Now"
        '
        'InfoMessageCloseBtn
        '
        Me.InfoMessageCloseBtn.BackgroundImage = My.Resources.Resources.Close_Information
        Me.InfoMessageCloseBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.InfoMessageCloseBtn.DisabledImage = Nothing
        Me.InfoMessageCloseBtn.FlatAppearance.BorderColor = System.Drawing.Color.AliceBlue
        Me.InfoMessageCloseBtn.FlatAppearance.BorderSize = 0
        Me.InfoMessageCloseBtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.AliceBlue
        Me.InfoMessageCloseBtn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.AliceBlue
        Me.InfoMessageCloseBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.InfoMessageCloseBtn.ForeColor = System.Drawing.Color.Teal
        Me.InfoMessageCloseBtn.HoverImage = My.Resources.Resources.Close_Information_hover
        Me.InfoMessageCloseBtn.Location = New System.Drawing.Point(3, 3)
        Me.InfoMessageCloseBtn.Name = "InfoMessageCloseBtn"
        Me.InfoMessageCloseBtn.Size = New System.Drawing.Size(18, 18)
        Me.InfoMessageCloseBtn.StandardImage = My.Resources.Resources.Close_Information
        Me.InfoMessageCloseBtn.SyncFlatAppearanceBackColors = True
        Me.InfoMessageCloseBtn.TabIndex = 1
        Me.InfoMessageCloseBtn.UseVisualStyleBackColor = True
        '
        'MainSS
        '
        Me.MainSS.AutoSize = False
        Me.MainSS.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.MainSS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DataStatusLbl, Me.ToolStripStatusLabel2, Me.FilterStatusLbl, Me.ToolStripStatusLabel1, Me.GridStatusLbl})
        Me.MainSS.Location = New System.Drawing.Point(0, 372)
        Me.MainSS.Name = "MainSS"
        Me.MainSS.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.MainSS.Size = New System.Drawing.Size(505, 15)
        Me.MainSS.SizingGrip = False
        Me.MainSS.TabIndex = 21
        Me.MainSS.Text = "MainSS"
        '
        'DataStatusLbl
        '
        Me.DataStatusLbl.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.DataStatusLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.DataStatusLbl.Name = "DataStatusLbl"
        Me.DataStatusLbl.Size = New System.Drawing.Size(41, 15)
        Me.DataStatusLbl.Text = "No Data"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripStatusLabel2.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(7, 15)
        Me.ToolStripStatusLabel2.Text = "|"
        '
        'FilterStatusLbl
        '
        Me.FilterStatusLbl.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.FilterStatusLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.FilterStatusLbl.Name = "FilterStatusLbl"
        Me.FilterStatusLbl.Size = New System.Drawing.Size(41, 15)
        Me.FilterStatusLbl.Text = "No Filter"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripStatusLabel1.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(7, 15)
        Me.ToolStripStatusLabel1.Text = "|"
        '
        'GridStatusLbl
        '
        Me.GridStatusLbl.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.GridStatusLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.GridStatusLbl.Name = "GridStatusLbl"
        Me.GridStatusLbl.Size = New System.Drawing.Size(60, 15)
        Me.GridStatusLbl.Text = "No Selection"
        '
        'BookmarksCM
        '
        Me.BookmarksCM.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ManageBookmarksMI})
        Me.BookmarksCM.Name = "BookmarksCM"
        Me.BookmarksCM.Size = New System.Drawing.Size(189, 26)
        '
        'ManageBookmarksMI
        '
        Me.ManageBookmarksMI.Name = "ManageBookmarksMI"
        Me.ManageBookmarksMI.Size = New System.Drawing.Size(188, 22)
        Me.ManageBookmarksMI.Text = "Manage Bookmarks..."
        '
        'MainDGV
        '
        Me.MainDGV.AllowDrop = True
        Me.MainDGV.AllowUserToAddRows = False
        Me.MainDGV.AllowUserToDeleteRows = False
        Me.MainDGV.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(249, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText
        Me.MainDGV.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.MainDGV.BackgroundColor = System.Drawing.SystemColors.Window
        Me.MainDGV.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.MainDGV.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleVertical
        Me.MainDGV.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.Padding = New System.Windows.Forms.Padding(10, 0, 5, 0)
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.MainDGV.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.MainDGV.ColumnHeadersHeight = 25
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.Padding = New System.Windows.Forms.Padding(10, 3, 5, 3)
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.MainDGV.DefaultCellStyle = DataGridViewCellStyle3
        Me.MainDGV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainDGV.GridColor = System.Drawing.Color.Gainsboro
        Me.MainDGV.GroupingColumns = Nothing
        Me.MainDGV.HyperlinkForeColor = System.Drawing.Color.Teal
        Me.MainDGV.HyperlinkUnderline = True
        Me.MainDGV.IgnoreByteImageFormattingExceptions = True
        Me.MainDGV.Location = New System.Drawing.Point(0, 65)
        Me.MainDGV.Name = "MainDGV"
        Me.MainDGV.NullForeColor = System.Drawing.Color.WhiteSmoke
        Me.MainDGV.NullValue = ""
        Me.MainDGV.Pivot = Nothing
        Me.MainDGV.RaiseRestoreStateSelectionEvents = False
        Me.MainDGV.ReadOnly = True
        Me.MainDGV.ResizeAllRows = True
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        Me.MainDGV.RowGroupCellStyle = DataGridViewCellStyle4
        Me.MainDGV.RowHeadersVisible = False
        Me.MainDGV.RowHeadersWidth = 20
        Me.MainDGV.RowTemplate.Height = GRID_ROWS_DEFAULT_HEIGHT
        Me.MainDGV.SearchMatchColor = System.Drawing.Color.BurlyWood
        Me.MainDGV.SearchSelectedMatchColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.MainDGV.SearchValue = Nothing
        Me.MainDGV.SelectedNullForeColor = System.Drawing.Color.SteelBlue
        Me.MainDGV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.MainDGV.Size = New System.Drawing.Size(505, 259)
        Me.MainDGV.TabIndex = 3
        '
        'DGVMultiLevelHeaders
        '
        Me.DGVMultiLevelHeaders.BackColor = System.Drawing.SystemColors.Window
        Me.DGVMultiLevelHeaders.Dock = System.Windows.Forms.DockStyle.Top
        Me.DGVMultiLevelHeaders.Grid = Me.MainDGV
        Me.DGVMultiLevelHeaders.HeadersSeparator = Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.DGVMultiLevelHeaders.Location = New System.Drawing.Point(0, 25)
        Me.DGVMultiLevelHeaders.Margin = New System.Windows.Forms.Padding(4)
        Me.DGVMultiLevelHeaders.Name = "DGVMultiLevelHeaders"
        Me.DGVMultiLevelHeaders.Size = New System.Drawing.Size(505, 40)
        Me.DGVMultiLevelHeaders.TabIndex = 2
        Me.DGVMultiLevelHeaders.TabStop = False
        '
        'MainTS
        '
        Me.MainTS.AutoSize = False
        Me.MainTS.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.MainTS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RefreshDataBtn, Me.RefreshSeparator, Me.QuickSearchTB, Me.QuickSearchBtn, Me.ColorFilterBtn, Me.TransferBtn, Me.BookmarksBtn})
        Me.MainTS.Location = New System.Drawing.Point(0, 0)
        Me.MainTS.Name = "MainTS"
        Me.MainTS.Padding = New System.Windows.Forms.Padding(0)
        Me.MainTS.Size = New System.Drawing.Size(505, 25)
        Me.MainTS.TabIndex = 1
        Me.MainTS.TabStop = True
        '
        'RefreshDataBtn
        '
        Me.RefreshDataBtn.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.RefreshDataBtn.AutoToolTip = False
        Me.RefreshDataBtn.Image = My.Resources.Resources.Refresh
        Me.RefreshDataBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RefreshDataBtn.Margin = New System.Windows.Forms.Padding(0)
        Me.RefreshDataBtn.Name = "RefreshDataBtn"
        Me.RefreshDataBtn.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.RefreshDataBtn.Size = New System.Drawing.Size(23, 25)
        Me.RefreshDataBtn.ToolTipText = "Refresh this view"
        Me.RefreshDataBtn.Visible = False
        '
        'RefreshSeparator
        '
        Me.RefreshSeparator.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.RefreshSeparator.Name = "RefreshSeparator"
        Me.RefreshSeparator.Size = New System.Drawing.Size(6, 25)
        Me.RefreshSeparator.Visible = False
        '
        'QuickSearchTB
        '
        Me.QuickSearchTB.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.QuickSearchTB.AutoSize = False
        Me.QuickSearchTB.FitContent = True
        Me.QuickSearchTB.MaxFitWidth = 250
        Me.QuickSearchTB.MinFitWidth = 140
        Me.QuickSearchTB.Name = "QuickSearchTB"
        Me.QuickSearchTB.Size = New System.Drawing.Size(140, 23)
        Me.QuickSearchTB.ToolTipText = "Type the text to search in the active View." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Right click on columns he" & _
    "aders to create advanced filtering."
        Me.QuickSearchTB.Visible = False
        '
        'QuickSearchBtn
        '
        Me.QuickSearchBtn.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.QuickSearchBtn.AutoToolTip = False
        Me.QuickSearchBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.QuickSearchBtn.Image = My.Resources.Resources.Find
        Me.QuickSearchBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.QuickSearchBtn.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchBtn.Name = "QuickSearchBtn"
        Me.QuickSearchBtn.Size = New System.Drawing.Size(23, 25)
        Me.QuickSearchBtn.Text = "Quick Search"
        Me.QuickSearchBtn.ToolTipText = "Quick Search"
        Me.QuickSearchBtn.Visible = False
        '
        'ColorFilterBtn
        '
        Me.ColorFilterBtn.AutoToolTip = False
        Me.ColorFilterBtn.Image = My.Resources.Resources.ColorFilter
        Me.ColorFilterBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ColorFilterBtn.Margin = New System.Windows.Forms.Padding(0)
        Me.ColorFilterBtn.Name = "ColorFilterBtn"
        Me.ColorFilterBtn.Size = New System.Drawing.Size(90, 25)
        Me.ColorFilterBtn.Text = "Color Filters"
        Me.ColorFilterBtn.ToolTipText = "Apply, edit and create color filters"
        Me.ColorFilterBtn.Visible = False
        '
        'TransferBtn
        '
        Me.TransferBtn.AutoToolTip = False
        Me.TransferBtn.Image = My.Resources.Resources.Transfers
        Me.TransferBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TransferBtn.Margin = New System.Windows.Forms.Padding(0)
        Me.TransferBtn.Name = "TransferBtn"
        Me.TransferBtn.Size = New System.Drawing.Size(100, 25)
        Me.TransferBtn.Text = "Data Transfers"
        Me.TransferBtn.ToolTipText = "Data transfers between the view(s)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the viewer, import and export."
        Me.TransferBtn.Visible = False
        '
        'BookmarksBtn
        '
        Me.BookmarksBtn.DropDown = Me.BookmarksCM
        Me.BookmarksBtn.Image = My.Resources.Resources.Bookmark
        Me.BookmarksBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BookmarksBtn.Name = "BookmarksBtn"
        Me.BookmarksBtn.Size = New System.Drawing.Size(95, 22)
        Me.BookmarksBtn.Text = "Bookmarks"
        Me.BookmarksBtn.Visible = False
        '
        'AddFillerBtn
        '
        Me.AddFillerBtn.Name = "AddFillerBtn"
        Me.AddFillerBtn.Size = New System.Drawing.Size(249, 22)
        Me.AddFillerBtn.Text = "Add Filler Column"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(246, 6)
        '
        'DalbeTraDataControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.MainDGV)
        Me.Controls.Add(Me.InfoMessagePnl)
        Me.Controls.Add(Me.DGVMultiLevelHeaders)
        Me.Controls.Add(Me.ErrorMessagePnl)
        Me.Controls.Add(Me.MainSS)
        Me.Controls.Add(Me.MainTS)
        Me.Name = "DalbeTraDataControl"
        Me.Size = New System.Drawing.Size(505, 387)
        Me.HeaderCM.ResumeLayout(False)
        Me.HeaderCM.PerformLayout()
        Me.GridCM.ResumeLayout(False)
        Me.ErrorMessagePnl.ResumeLayout(False)
        Me.ErrorMessagePnl.PerformLayout()
        Me.InfoMessagePnl.ResumeLayout(False)
        Me.InfoMessagePnl.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.MainSS.ResumeLayout(False)
        Me.MainSS.PerformLayout()
        Me.BookmarksCM.ResumeLayout(False)
        CType(Me.MainDGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainTS.ResumeLayout(False)
        Me.MainTS.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


End Class
End Namespace
