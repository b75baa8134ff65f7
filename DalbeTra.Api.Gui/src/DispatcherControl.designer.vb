Namespace DalbeTra.Api.Gui
Partial Public Class DispatcherControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Initializes Designers graphics, Don't modify contents with code editor
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DispatcherControl))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.HeaderCM = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.HideShowMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColumnFormulaMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewCalculatedColumnMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.PivotMi = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColourFilterSeparatorMI = New System.Windows.Forms.ToolStripSeparator()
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
        Me.FilterListMI = New DalbeTra.Api.Gui.TreeViewSearchComboControlHost()
        Me.FormTT = New System.Windows.Forms.ToolTip(Me.components)
        Me.GridCM = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ChangeValueMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditSequenceMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.InspectItemsMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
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
        Me.SelectSameMI = New DalbeTra.Api.Gui.ToolStripMenuItemBindable()
        Me.MatchWarningPnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.IdMatchWarningMessageLlbl = New System.Windows.Forms.Label()
        Me.IdMatchRulesLbl = New System.Windows.Forms.LinkLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.IdMatchDismissLbl = New System.Windows.Forms.LinkLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.IdMatchNoMoreWarningLlbl = New System.Windows.Forms.LinkLabel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.IdMatchHelpLbl = New System.Windows.Forms.LinkLabel()
        Me.MainSC = New System.Windows.Forms.SplitContainer()
        Me.SourceTreeSC = New System.Windows.Forms.SplitContainer()
        Me.SourceManagerTvw = New DalbeTra.Api.Gui.SourceManagerControl()
        Me.BoardsLbx = New System.Windows.Forms.ListBox()
        Me.SourceManagerTS = New DalbeTra.Api.Gui.ToolStripQuickAccess()
        Me.ImportExportMI = New System.Windows.Forms.ToolStripDropDownButton()
        Me.OpenProjectMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecentProjectsMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.NewProjectMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddProjectMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveAllNodesMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveActiveProjectMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.AddDataSourceBtn = New System.Windows.Forms.ToolStripButton()
        Me.GridPnl = New System.Windows.Forms.Panel()
        Me.MainDGV = New DalbeTra.Api.Gui.DalbeTraSearchGridView()
        Me.DGVMultiLevelHeaders = New DalbeTra.Api.Gui.DataGridViewMultiHeader()
        Me.MainFB = New DalbeTra.Api.Gui.FilterBanner()
        Me.TriggerErrorWarningPnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.TriggerErrorMessageLlbl = New System.Windows.Forms.Label()
        Me.TriggerDismissLlbl = New System.Windows.Forms.LinkLabel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TriggerHelpLlbl = New System.Windows.Forms.LinkLabel()
        Me.BottomTS = New DalbeTra.Api.Gui.ToolStripQuickAccess()
        Me.SourceManagerBtn = New System.Windows.Forms.ToolStripButton()
        Me.IdMatchBtn = New DalbeTra.Api.Gui.ToolStripButtonBindable()
        Me.RefreshActiveViewBtn = New DalbeTra.Api.Gui.ToolStripButtonBindable()
        Me.SeparatorBot1 = New System.Windows.Forms.ToolStripSeparator()
        Me.DataStatusLbl = New System.Windows.Forms.ToolStripLabel()
        Me.FilterStatusBtn = New System.Windows.Forms.ToolStripButton()
        Me.GridStatusLbl = New System.Windows.Forms.ToolStripLabel()
        Me.ViewerStatusLbl = New DalbeTra.Api.Gui.ToolStripLabelBindable()
        Me.Trigger3DCbx = New DalbeTra.Api.Gui.ToolStripButtonBindable()
        Me.TriggerGridCbx = New DalbeTra.Api.Gui.ToolStripButtonBindable()
        Me.TriggerReframeCbx = New DalbeTra.Api.Gui.ToolStripButtonBindable()
        Me.LicenceWarningPnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.LicneceExpiryWarningLbl = New System.Windows.Forms.Label()
        Me.CheckLicenceLbl = New System.Windows.Forms.LinkLabel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.OrderLicenceLbl = New System.Windows.Forms.LinkLabel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CloseLicenceWarningLbl = New System.Windows.Forms.LinkLabel()
        Me.NewVersionTlyt = New System.Windows.Forms.TableLayoutPanel()
        Me.NewVersionPnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.UpdateStatusLbl = New System.Windows.Forms.Label()
        Me.WhatsNewLlbl = New System.Windows.Forms.LinkLabel()
        Me.FlowBreakerLbl = New System.Windows.Forms.Label()
        Me.UpdateDetailsLbl = New System.Windows.Forms.Label()
        Me.UpdateDownloadBgLlbl = New System.Windows.Forms.LinkLabel()
        Me.UpdateInstallNowLlbl = New System.Windows.Forms.LinkLabel()
        Me.UpdateRetryDownloadLlbl = New System.Windows.Forms.LinkLabel()
        Me.UpdateRetryCheckLlbl = New System.Windows.Forms.LinkLabel()
        Me.UpdateSeparatorLbl = New System.Windows.Forms.Label()
        Me.UpdateInstallLaterLlbl = New System.Windows.Forms.LinkLabel()
        Me.UpdateAutoInstallSetupLlbl = New System.Windows.Forms.LinkLabel()
        Me.UpdateIgnoreLlbl = New System.Windows.Forms.LinkLabel()
        Me.UpdateCancelLlbl = New System.Windows.Forms.LinkLabel()
        Me.NewVersionCloseBtn = New System.Windows.Forms.Button()
        Me.UpdatePB = New System.Windows.Forms.PictureBox()
        Me.ToolStripsTlyt = New System.Windows.Forms.TableLayoutPanel()
        Me.HelpTS = New DalbeTra.Api.Gui.ToolStripQuickAccess()
        Me.HelpBtn = New System.Windows.Forms.ToolStripDropDownButton()
        Me.HelpMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.LicenceBtn = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckUpdateBtn = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainTS = New DalbeTra.Api.Gui.ToolStripQuickAccess()
        Me.OptionsBtn = New DalbeTra.Api.Gui.ToolStripButtonBindable()
        Me.QuickSearchTB = New DalbeTra.Api.Gui.ToolStripTextBoxCue()
        Me.QuickSearchBtn = New DalbeTra.Api.Gui.ToolStripSplitButtonBindable()
        Me.ClearSearchMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.Select3DBtn = New DalbeTra.Api.Gui.ToolStripMenuItemBindable()
        Me.FilterOrphansBtn = New DalbeTra.Api.Gui.ToolStripMenuItemBindable()
        Me.AppearanceSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.IsolateBtn = New DalbeTra.Api.Gui.ToolStripButtonBindable()
        Me.UnhideAllBtn = New DalbeTra.Api.Gui.ToolStripButtonBindable()
        Me.FadeUnselectedBtn = New DalbeTra.Api.Gui.ToolStripButtonBindable()
        Me.ResetAppearancesBtn = New DalbeTra.Api.Gui.ToolStripButtonBindable()
        Me.ResetAllBtn = New DalbeTra.Api.Gui.ToolStripButtonBindable()
        Me.ActionableSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ActionNewMI = New DalbeTra.Api.Gui.ToolStripDropDownButtonBindable()
        Me.ActionOtherMI = New DalbeTra.Api.Gui.ToolStripDropDownButtonBindable()
        Me.ActionDeleteMI = New DalbeTra.Api.Gui.ToolStripDropDownButtonBindable()
        Me.ReportingSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ColorFilterBtn = New DalbeTra.Api.Gui.ToolStripButtonBindable()
        Me.TransferBtn = New DalbeTra.Api.Gui.ToolStripButtonBindable()
        Me.DeleteRecentFileCM = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RemoveFileMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveAllMissingFilesMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainSS = New DalbeTra.Api.Gui.ColorMoodStrip()
        Me.ManageLicenseLlbl = New System.Windows.Forms.ToolStripStatusLabel()
        Me.JumpStartLlbl = New System.Windows.Forms.ToolStripStatusLabel()
        Me.HeaderCM.SuspendLayout()
        Me.GridCM.SuspendLayout()
        Me.MatchWarningPnl.SuspendLayout()
        CType(Me.MainSC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainSC.Panel1.SuspendLayout()
        Me.MainSC.Panel2.SuspendLayout()
        Me.MainSC.SuspendLayout()
        CType(Me.SourceTreeSC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SourceTreeSC.Panel1.SuspendLayout()
        Me.SourceTreeSC.Panel2.SuspendLayout()
        Me.SourceTreeSC.SuspendLayout()
        Me.SourceManagerTS.SuspendLayout()
        Me.GridPnl.SuspendLayout()
        CType(Me.MainDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TriggerErrorWarningPnl.SuspendLayout()
        Me.BottomTS.SuspendLayout()
        Me.LicenceWarningPnl.SuspendLayout()
        Me.NewVersionTlyt.SuspendLayout()
        Me.NewVersionPnl.SuspendLayout()
        CType(Me.UpdatePB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStripsTlyt.SuspendLayout()
        Me.HelpTS.SuspendLayout()
        Me.MainTS.SuspendLayout()
        Me.DeleteRecentFileCM.SuspendLayout()
        Me.MainSS.SuspendLayout()
        Me.SuspendLayout()
        '
        'HeaderCM
        '
        Me.HeaderCM.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.HeaderCM.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HideShowMI, Me.ColumnFormulaMI, Me.NewCalculatedColumnMI, Me.PivotMi, Me.ColourFilterSeparatorMI, Me.NewColorFilterHeaderMI, Me.FiltersSeparatorMI, Me.ClearColumnFiltersMI, Me.CustomFilterMI, Me.FilterListMI})
        Me.HeaderCM.Name = "GridCM"
        Me.HeaderCM.Size = New System.Drawing.Size(245, 431)
        '
        'HideShowMI
        '
        Me.HideShowMI.Image = CType(resources.GetObject("HideShowMI.Image"), System.Drawing.Image)
        Me.HideShowMI.Name = "HideShowMI"
        Me.HideShowMI.Size = New System.Drawing.Size(244, 26)
        Me.HideShowMI.Text = "Columns"
        '
        'ColumnFormulaMI
        '
        Me.ColumnFormulaMI.Image = My.Resources.Resources.CalculatedField
        Me.ColumnFormulaMI.Name = "ColumnFormulaMI"
        Me.ColumnFormulaMI.Size = New System.Drawing.Size(244, 26)
        Me.ColumnFormulaMI.Text = "Edit Formula"
        '
        'NewCalculatedColumnMI
        '
        Me.NewCalculatedColumnMI.Image = My.Resources.Resources.CalculatedField
        Me.NewCalculatedColumnMI.Name = "NewCalculatedColumnMI"
        Me.NewCalculatedColumnMI.Size = New System.Drawing.Size(244, 26)
        Me.NewCalculatedColumnMI.Text = "New Calculated Column"
        '
        'PivotMi
        '
        Me.PivotMi.Name = "PivotMi"
        Me.PivotMi.Size = New System.Drawing.Size(244, 26)
        Me.PivotMi.Text = "Pivot"
        '
        'ColourFilterSeparatorMI
        '
        Me.ColourFilterSeparatorMI.Name = "ColourFilterSeparatorMI"
        Me.ColourFilterSeparatorMI.Size = New System.Drawing.Size(241, 6)
        '
        'NewColorFilterHeaderMI
        '
        Me.NewColorFilterHeaderMI.Image = My.Resources.Resources.ColorFilter
        Me.NewColorFilterHeaderMI.Name = "NewColorFilterHeaderMI"
        Me.NewColorFilterHeaderMI.Size = New System.Drawing.Size(244, 26)
        Me.NewColorFilterHeaderMI.Text = "Color Filter"
        '
        'FiltersSeparatorMI
        '
        Me.FiltersSeparatorMI.Name = "FiltersSeparatorMI"
        Me.FiltersSeparatorMI.Size = New System.Drawing.Size(241, 6)
        '
        'ClearColumnFiltersMI
        '
        Me.ClearColumnFiltersMI.Image = My.Resources.Resources.ResetFilters
        Me.ClearColumnFiltersMI.Name = "ClearColumnFiltersMI"
        Me.ClearColumnFiltersMI.Size = New System.Drawing.Size(244, 26)
        Me.ClearColumnFiltersMI.Text = "Clear Column Filters"
        '
        'CustomFilterMI
        '
        Me.CustomFilterMI.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EqualsMI, Me.NotEqualsMI, Me.ContainsMI, Me.ToolStripSeparator1, Me.GreaterThanMI, Me.GreaterThanOrEqualToMI, Me.LessThanMI, Me.LessThanOrEqualToMI, Me.BetweenMI})
        Me.CustomFilterMI.Name = "CustomFilterMI"
        Me.CustomFilterMI.Size = New System.Drawing.Size(244, 26)
        Me.CustomFilterMI.Text = "Custom &Filters"
        '
        'EqualsMI
        '
        Me.EqualsMI.Name = "EqualsMI"
        Me.EqualsMI.Size = New System.Drawing.Size(215, 22)
        Me.EqualsMI.Text = "&Equals..."
        Me.EqualsMI.ToolTipText = "Equals to one of the selected values"
        Me.EqualsMI.Visible = False
        '
        'NotEqualsMI
        '
        Me.NotEqualsMI.Name = "NotEqualsMI"
        Me.NotEqualsMI.Size = New System.Drawing.Size(215, 22)
        Me.NotEqualsMI.Text = "Does &Not Equals..."
        Me.NotEqualsMI.ToolTipText = "Different from all selected values"
        Me.NotEqualsMI.Visible = False
        '
        'ContainsMI
        '
        Me.ContainsMI.Name = "ContainsMI"
        Me.ContainsMI.Size = New System.Drawing.Size(215, 22)
        Me.ContainsMI.Text = "&Contains"
        Me.ContainsMI.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(212, 6)
        Me.ToolStripSeparator1.Visible = False
        '
        'GreaterThanMI
        '
        Me.GreaterThanMI.Name = "GreaterThanMI"
        Me.GreaterThanMI.Size = New System.Drawing.Size(215, 22)
        Me.GreaterThanMI.Text = "&Greater Than..."
        Me.GreaterThanMI.ToolTipText = "Superior to Max of selected values"
        Me.GreaterThanMI.Visible = False
        '
        'GreaterThanOrEqualToMI
        '
        Me.GreaterThanOrEqualToMI.Name = "GreaterThanOrEqualToMI"
        Me.GreaterThanOrEqualToMI.Size = New System.Drawing.Size(215, 22)
        Me.GreaterThanOrEqualToMI.Text = "Greater Than &Or Equal To..."
        Me.GreaterThanOrEqualToMI.Visible = False
        '
        'LessThanMI
        '
        Me.LessThanMI.Name = "LessThanMI"
        Me.LessThanMI.Size = New System.Drawing.Size(215, 22)
        Me.LessThanMI.Text = "&Less Than..."
        Me.LessThanMI.ToolTipText = "Inferior to Min of selected values"
        Me.LessThanMI.Visible = False
        '
        'LessThanOrEqualToMI
        '
        Me.LessThanOrEqualToMI.Name = "LessThanOrEqualToMI"
        Me.LessThanOrEqualToMI.Size = New System.Drawing.Size(215, 22)
        Me.LessThanOrEqualToMI.Text = "Less Than Or E&qual To..."
        Me.LessThanOrEqualToMI.Visible = False
        '
        'BetweenMI
        '
        Me.BetweenMI.Name = "BetweenMI"
        Me.BetweenMI.Size = New System.Drawing.Size(215, 22)
        Me.BetweenMI.Text = "Bet&ween..."
        Me.BetweenMI.ToolTipText = "Between Min and Max of selected values"
        Me.BetweenMI.Visible = False
        '
        'FilterListMI
        '
        Me.FilterListMI.BackColor = System.Drawing.Color.Transparent
        Me.FilterListMI.Name = "FilterListMI"
        Me.FilterListMI.SearchValue = ""
        Me.FilterListMI.Size = New System.Drawing.Size(180, 230)
        Me.FilterListMI.Text = "TreeViewSearchComboControlHost1"
        '
        'FormTT
        '
        Me.FormTT.AutoPopDelay = 5000
        Me.FormTT.InitialDelay = 500
        Me.FormTT.ReshowDelay = 500
        '
        'GridCM
        '
        Me.GridCM.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.GridCM.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ChangeValueMI, Me.EditSequenceMI, Me.InspectItemsMI, Me.ToolStripSeparator5, Me.CopyValueQuickMI, Me.CopyOptionsMI, Me.ToolStripSeparator2, Me.FindSameMI, Me.SelectSameMI})
        Me.GridCM.Name = "GridCM"
        Me.GridCM.Size = New System.Drawing.Size(188, 198)
        '
        'ChangeValueMI
        '
        Me.ChangeValueMI.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChangeValueMI.Image = My.Resources.Resources.Edit
        Me.ChangeValueMI.Name = "ChangeValueMI"
        Me.ChangeValueMI.Size = New System.Drawing.Size(187, 26)
        Me.ChangeValueMI.Text = "Edit"
        '
        'EditSequenceMI
        '
        Me.EditSequenceMI.Name = "EditSequenceMI"
        Me.EditSequenceMI.Size = New System.Drawing.Size(187, 26)
        Me.EditSequenceMI.Text = "Edit in Sequence"
        '
        'InspectItemsMI
        '
        Me.InspectItemsMI.Name = "InspectItemsMI"
        Me.InspectItemsMI.Size = New System.Drawing.Size(187, 26)
        Me.InspectItemsMI.Text = "Inspect Source Items"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(184, 6)
        '
        'CopyValueQuickMI
        '
        Me.CopyValueQuickMI.Name = "CopyValueQuickMI"
        Me.CopyValueQuickMI.Size = New System.Drawing.Size(187, 26)
        Me.CopyValueQuickMI.Text = "Copy Value"
        '
        'CopyOptionsMI
        '
        Me.CopyOptionsMI.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WithHeadersMI, Me.ToolStripSeparator8, Me.CopyValueMI, Me.CopyRowValueMI, Me.CopySelectedRowsValuesMI, Me.CopyAllValuesMI, Me.ToolStripSeparator9, Me.ExportMI})
        Me.CopyOptionsMI.Name = "CopyOptionsMI"
        Me.CopyOptionsMI.Size = New System.Drawing.Size(187, 26)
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
        Me.ExportMI.Name = "ExportMI"
        Me.ExportMI.Size = New System.Drawing.Size(149, 22)
        Me.ExportMI.Text = "Export"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(184, 6)
        '
        'FindSameMI
        '
        Me.FindSameMI.Image = My.Resources.Resources.RefreshFilters
        Me.FindSameMI.Name = "FindSameMI"
        Me.FindSameMI.Size = New System.Drawing.Size(187, 26)
        Me.FindSameMI.Text = "Filter Same"
        '
        'SelectSameMI
        '
        Me.SelectSameMI.Image = My.Resources.Resources.Select3D
        Me.SelectSameMI.Name = "SelectSameMI"
        Me.SelectSameMI.Size = New System.Drawing.Size(187, 26)
        Me.SelectSameMI.Text = "Select Same"
        '
        'MatchWarningPnl
        '
        Me.MatchWarningPnl.AutoSize = True
        Me.MatchWarningPnl.BackColor = System.Drawing.Color.PapayaWhip
        Me.MatchWarningPnl.Controls.Add(Me.IdMatchWarningMessageLlbl)
        Me.MatchWarningPnl.Controls.Add(Me.IdMatchRulesLbl)
        Me.MatchWarningPnl.Controls.Add(Me.Label1)
        Me.MatchWarningPnl.Controls.Add(Me.IdMatchDismissLbl)
        Me.MatchWarningPnl.Controls.Add(Me.Label2)
        Me.MatchWarningPnl.Controls.Add(Me.IdMatchNoMoreWarningLlbl)
        Me.MatchWarningPnl.Controls.Add(Me.Label3)
        Me.MatchWarningPnl.Controls.Add(Me.IdMatchHelpLbl)
        Me.MatchWarningPnl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.MatchWarningPnl.Location = New System.Drawing.Point(0, 276)
        Me.MatchWarningPnl.Name = "MatchWarningPnl"
        Me.MatchWarningPnl.Padding = New System.Windows.Forms.Padding(5)
        Me.MatchWarningPnl.Size = New System.Drawing.Size(680, 50)
        Me.MatchWarningPnl.TabIndex = 10
        Me.MatchWarningPnl.Visible = False
        '
        'IdMatchWarningMessageLlbl
        '
        Me.IdMatchWarningMessageLlbl.AutoSize = True
        Me.MatchWarningPnl.SetFlowBreak(Me.IdMatchWarningMessageLlbl, True)
        Me.IdMatchWarningMessageLlbl.Location = New System.Drawing.Point(5, 5)
        Me.IdMatchWarningMessageLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.IdMatchWarningMessageLlbl.Name = "IdMatchWarningMessageLlbl"
        Me.IdMatchWarningMessageLlbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.IdMatchWarningMessageLlbl.Size = New System.Drawing.Size(522, 20)
        Me.IdMatchWarningMessageLlbl.TabIndex = 2
        Me.IdMatchWarningMessageLlbl.Text = "This View is not coupled with the 3D. You need to specify at least one rule in the" & _
    " ID Match to associate them."
        '
        'IdMatchRulesLbl
        '
        Me.IdMatchRulesLbl.AutoSize = True
        Me.IdMatchRulesLbl.LinkColor = System.Drawing.Color.Red
        Me.IdMatchRulesLbl.Location = New System.Drawing.Point(5, 25)
        Me.IdMatchRulesLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.IdMatchRulesLbl.Name = "IdMatchRulesLbl"
        Me.IdMatchRulesLbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.IdMatchRulesLbl.Size = New System.Drawing.Size(92, 20)
        Me.IdMatchRulesLbl.TabIndex = 1
        Me.IdMatchRulesLbl.TabStop = True
        Me.IdMatchRulesLbl.Text = "Define rule(s) now"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(97, 25)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.Label1.Size = New System.Drawing.Size(9, 20)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "|"
        '
        'IdMatchDismissLbl
        '
        Me.IdMatchDismissLbl.AutoSize = True
        Me.IdMatchDismissLbl.LinkColor = System.Drawing.Color.Red
        Me.IdMatchDismissLbl.Location = New System.Drawing.Point(106, 25)
        Me.IdMatchDismissLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.IdMatchDismissLbl.Name = "IdMatchDismissLbl"
        Me.IdMatchDismissLbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.IdMatchDismissLbl.Size = New System.Drawing.Size(42, 20)
        Me.IdMatchDismissLbl.TabIndex = 5
        Me.IdMatchDismissLbl.TabStop = True
        Me.IdMatchDismissLbl.Text = "Dismiss"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(148, 25)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.Label2.Size = New System.Drawing.Size(9, 20)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "|"
        '
        'IdMatchNoMoreWarningLlbl
        '
        Me.IdMatchNoMoreWarningLlbl.AutoSize = True
        Me.IdMatchNoMoreWarningLlbl.LinkColor = System.Drawing.Color.Red
        Me.IdMatchNoMoreWarningLlbl.Location = New System.Drawing.Point(157, 25)
        Me.IdMatchNoMoreWarningLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.IdMatchNoMoreWarningLlbl.Name = "IdMatchNoMoreWarningLlbl"
        Me.IdMatchNoMoreWarningLlbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.IdMatchNoMoreWarningLlbl.Size = New System.Drawing.Size(118, 20)
        Me.IdMatchNoMoreWarningLlbl.TabIndex = 8
        Me.IdMatchNoMoreWarningLlbl.TabStop = True
        Me.IdMatchNoMoreWarningLlbl.Text = "Don't warn me anymore"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(275, 25)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.Label3.Size = New System.Drawing.Size(9, 20)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "|"
        '
        'IdMatchHelpLbl
        '
        Me.IdMatchHelpLbl.ActiveLinkColor = System.Drawing.Color.Teal
        Me.IdMatchHelpLbl.AutoSize = True
        Me.IdMatchHelpLbl.LinkColor = System.Drawing.Color.Red
        Me.IdMatchHelpLbl.Location = New System.Drawing.Point(284, 25)
        Me.IdMatchHelpLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.IdMatchHelpLbl.Name = "IdMatchHelpLbl"
        Me.IdMatchHelpLbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.IdMatchHelpLbl.Size = New System.Drawing.Size(29, 20)
        Me.IdMatchHelpLbl.TabIndex = 7
        Me.IdMatchHelpLbl.TabStop = True
        Me.IdMatchHelpLbl.Text = "Help"
        '
        'MainSC
        '
        Me.MainSC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainSC.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.MainSC.Location = New System.Drawing.Point(0, 0)
        Me.MainSC.Name = "MainSC"
        '
        'MainSC.Panel1
        '
        Me.MainSC.Panel1.BackColor = System.Drawing.SystemColors.Window
        Me.MainSC.Panel1.Controls.Add(Me.SourceTreeSC)
        Me.MainSC.Panel1.Controls.Add(Me.SourceManagerTS)
        '
        'MainSC.Panel2
        '
        Me.MainSC.Panel2.Controls.Add(Me.GridPnl)
        Me.MainSC.Panel2.Controls.Add(Me.MainFB)
        Me.MainSC.Panel2.Controls.Add(Me.MatchWarningPnl)
        Me.MainSC.Panel2.Controls.Add(Me.TriggerErrorWarningPnl)
        Me.MainSC.Panel2.Controls.Add(Me.BottomTS)
        Me.MainSC.Panel2.Controls.Add(Me.LicenceWarningPnl)
        Me.MainSC.Panel2.Controls.Add(Me.NewVersionTlyt)
        Me.MainSC.Panel2.Controls.Add(Me.ToolStripsTlyt)
        Me.MainSC.Size = New System.Drawing.Size(954, 403)
        Me.MainSC.SplitterDistance = 270
        Me.MainSC.TabIndex = 13
        '
        'SourceTreeSC
        '
        Me.SourceTreeSC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SourceTreeSC.Location = New System.Drawing.Point(0, 27)
        Me.SourceTreeSC.Margin = New System.Windows.Forms.Padding(0)
        Me.SourceTreeSC.Name = "SourceTreeSC"
        Me.SourceTreeSC.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SourceTreeSC.Panel1
        '
        Me.SourceTreeSC.Panel1.Controls.Add(Me.SourceManagerTvw)
        '
        'SourceTreeSC.Panel2
        '
        Me.SourceTreeSC.Panel2.Controls.Add(Me.BoardsLbx)
        Me.SourceTreeSC.Panel2Collapsed = True
        Me.SourceTreeSC.Size = New System.Drawing.Size(270, 376)
        Me.SourceTreeSC.SplitterDistance = 178
        Me.SourceTreeSC.TabIndex = 14
        '
        'SourceManagerTvw
        '
        Me.SourceManagerTvw.AllowDrop = True
        Me.SourceManagerTvw.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SourceManagerTvw.Location = New System.Drawing.Point(0, 0)
        Me.SourceManagerTvw.Margin = New System.Windows.Forms.Padding(4)
        Me.SourceManagerTvw.Name = "SourceManagerTvw"
        Me.SourceManagerTvw.Size = New System.Drawing.Size(270, 376)
        Me.SourceManagerTvw.TabIndex = 12
        '
        'BoardsLbx
        '
        Me.BoardsLbx.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BoardsLbx.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoardsLbx.FormattingEnabled = True
        Me.BoardsLbx.IntegralHeight = False
        Me.BoardsLbx.ItemHeight = 16
        Me.BoardsLbx.Location = New System.Drawing.Point(0, 0)
        Me.BoardsLbx.Margin = New System.Windows.Forms.Padding(0)
        Me.BoardsLbx.Name = "BoardsLbx"
        Me.BoardsLbx.Size = New System.Drawing.Size(150, 46)
        Me.BoardsLbx.TabIndex = 13
        '
        'SourceManagerTS
        '
        Me.SourceManagerTS.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.SourceManagerTS.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.SourceManagerTS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportExportMI, Me.ToolStripSeparator4, Me.AddDataSourceBtn})
        Me.SourceManagerTS.Location = New System.Drawing.Point(0, 0)
        Me.SourceManagerTS.Name = "SourceManagerTS"
        Me.SourceManagerTS.Size = New System.Drawing.Size(270, 27)
        Me.SourceManagerTS.TabIndex = 6
        Me.SourceManagerTS.Text = "ToolStrip3"
        '
        'ImportExportMI
        '
        Me.ImportExportMI.AutoToolTip = False
        Me.ImportExportMI.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ImportExportMI.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenProjectMI, Me.RecentProjectsMI, Me.ToolStripSeparator11, Me.NewProjectMI, Me.AddProjectMI, Me.ToolStripSeparator7, Me.SaveAllNodesMI, Me.SaveActiveProjectMI})
        Me.ImportExportMI.Image = My.Resources.Resources.ImportExport
        Me.ImportExportMI.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImportExportMI.Name = "ImportExportMI"
        Me.ImportExportMI.Size = New System.Drawing.Size(38, 24)
        Me.ImportExportMI.Text = "File"
        '
        'OpenProjectMI
        '
        Me.OpenProjectMI.Name = "OpenProjectMI"
        Me.OpenProjectMI.Size = New System.Drawing.Size(152, 22)
        Me.OpenProjectMI.Text = "Open Project..."
        Me.OpenProjectMI.ToolTipText = "Open a Project from a configuration file"
        '
        'RecentProjectsMI
        '
        Me.RecentProjectsMI.Name = "RecentProjectsMI"
        Me.RecentProjectsMI.Size = New System.Drawing.Size(152, 22)
        Me.RecentProjectsMI.Text = "Recent Files"
        Me.RecentProjectsMI.ToolTipText = "Click a file to open it; hold the Control key when" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "clicking it to add it to the lis" & _
    "t of open projects"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(149, 6)
        '
        'NewProjectMI
        '
        Me.NewProjectMI.Name = "NewProjectMI"
        Me.NewProjectMI.Size = New System.Drawing.Size(152, 22)
        Me.NewProjectMI.Text = "New Project..."
        '
        'AddProjectMI
        '
        Me.AddProjectMI.Name = "AddProjectMI"
        Me.AddProjectMI.Size = New System.Drawing.Size(152, 22)
        Me.AddProjectMI.Text = "Add Project..."
        Me.AddProjectMI.ToolTipText = "Add a new Project from a configuration file"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(149, 6)
        '
        'SaveAllNodesMI
        '
        Me.SaveAllNodesMI.Name = "SaveAllNodesMI"
        Me.SaveAllNodesMI.Size = New System.Drawing.Size(152, 22)
        Me.SaveAllNodesMI.Text = "Save All"
        Me.SaveAllNodesMI.ToolTipText = "Save all Projects"
        '
        'SaveActiveProjectMI
        '
        Me.SaveActiveProjectMI.Name = "SaveActiveProjectMI"
        Me.SaveActiveProjectMI.Size = New System.Drawing.Size(152, 22)
        Me.SaveActiveProjectMI.Text = "Save"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 27)
        '
        'AddDataSourceBtn
        '
        Me.AddDataSourceBtn.Image = My.Resources.Resources.AddSource
        Me.AddDataSourceBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AddDataSourceBtn.Name = "AddDataSourceBtn"
        Me.AddDataSourceBtn.Size = New System.Drawing.Size(89, 24)
        Me.AddDataSourceBtn.Text = "Add Data..."
        Me.AddDataSourceBtn.ToolTipText = "Add Data"
        '
        'GridPnl
        '
        Me.GridPnl.BackColor = System.Drawing.SystemColors.Window
        Me.GridPnl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GridPnl.Controls.Add(Me.MainDGV)
        Me.GridPnl.Controls.Add(Me.DGVMultiLevelHeaders)
        Me.GridPnl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridPnl.Location = New System.Drawing.Point(0, 173)
        Me.GridPnl.Name = "GridPnl"
        Me.GridPnl.Size = New System.Drawing.Size(680, 101)
        Me.GridPnl.TabIndex = 15
        '
        'MainDGV
        '
        Me.MainDGV.AllowDrop = True
        Me.MainDGV.AllowUserToAddRows = False
        Me.MainDGV.AllowUserToDeleteRows = False
        Me.MainDGV.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.MainDGV.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.MainDGV.BackgroundColor = System.Drawing.SystemColors.Window
        Me.MainDGV.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.MainDGV.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleVertical
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.Padding = New System.Windows.Forms.Padding(10, 0, 5, 0)
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.MainDGV.DefaultCellStyle = DataGridViewCellStyle2
        Me.MainDGV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainDGV.GridColor = System.Drawing.Color.Gainsboro
        Me.MainDGV.Location = New System.Drawing.Point(0, 40)
        Me.MainDGV.Name = "MainDGV"
        Me.MainDGV.Pivot = Nothing
        Me.MainDGV.RaiseRestoreStateSelectionEvents = False
        Me.MainDGV.ReadOnly = True
        Me.MainDGV.ResizeAllRows = True
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainDGV.RowGroupCellStyle = DataGridViewCellStyle3
        Me.MainDGV.RowHeadersWidth = 20
        Me.MainDGV.RowTemplate.Height = GRID_ROWS_DEFAULT_HEIGHT
        Me.MainDGV.SearchMatchColor = System.Drawing.Color.BurlyWood
        Me.MainDGV.SearchSelectedMatchColor = System.Drawing.Color.DarkGoldenrod
        Me.MainDGV.SearchValue = Nothing
        Me.MainDGV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.MainDGV.Size = New System.Drawing.Size(678, 59)
        Me.MainDGV.TabIndex = 0
        '
        'DGVMultiLevelHeaders
        '
        Me.DGVMultiLevelHeaders.Dock = System.Windows.Forms.DockStyle.Top
        Me.DGVMultiLevelHeaders.Grid = Me.MainDGV
        Me.DGVMultiLevelHeaders.HeadersSeparator = Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.DGVMultiLevelHeaders.Location = New System.Drawing.Point(0, 0)
        Me.DGVMultiLevelHeaders.Margin = New System.Windows.Forms.Padding(4)
        Me.DGVMultiLevelHeaders.Name = "DGVMultiLevelHeaders"
        Me.DGVMultiLevelHeaders.Size = New System.Drawing.Size(678, 40)
        Me.DGVMultiLevelHeaders.TabIndex = 14
        '
        'MainFB
        '
        Me.MainFB.AutoScroll = True
        Me.MainFB.AutoSize = True
        Me.MainFB.BackColor = System.Drawing.SystemColors.Info
        Me.MainFB.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.MainFB.Location = New System.Drawing.Point(0, 274)
        Me.MainFB.Margin = New System.Windows.Forms.Padding(0)
        Me.MainFB.MaximumSize = New System.Drawing.Size(10000, 47)
        Me.MainFB.Name = "MainFB"
        Me.MainFB.Padding = New System.Windows.Forms.Padding(1)
        Me.MainFB.Size = New System.Drawing.Size(680, 2)
        Me.MainFB.TabIndex = 16
        '
        'TriggerErrorWarningPnl
        '
        Me.TriggerErrorWarningPnl.AutoSize = True
        Me.TriggerErrorWarningPnl.BackColor = System.Drawing.Color.PapayaWhip
        Me.TriggerErrorWarningPnl.Controls.Add(Me.TriggerErrorMessageLlbl)
        Me.TriggerErrorWarningPnl.Controls.Add(Me.TriggerDismissLlbl)
        Me.TriggerErrorWarningPnl.Controls.Add(Me.Label6)
        Me.TriggerErrorWarningPnl.Controls.Add(Me.TriggerHelpLlbl)
        Me.TriggerErrorWarningPnl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TriggerErrorWarningPnl.Location = New System.Drawing.Point(0, 326)
        Me.TriggerErrorWarningPnl.Name = "TriggerErrorWarningPnl"
        Me.TriggerErrorWarningPnl.Padding = New System.Windows.Forms.Padding(5)
        Me.TriggerErrorWarningPnl.Size = New System.Drawing.Size(680, 50)
        Me.TriggerErrorWarningPnl.TabIndex = 13
        Me.TriggerErrorWarningPnl.Visible = False
        '
        'TriggerErrorMessageLlbl
        '
        Me.TriggerErrorMessageLlbl.AutoSize = True
        Me.TriggerErrorWarningPnl.SetFlowBreak(Me.TriggerErrorMessageLlbl, True)
        Me.TriggerErrorMessageLlbl.Location = New System.Drawing.Point(5, 5)
        Me.TriggerErrorMessageLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.TriggerErrorMessageLlbl.Name = "TriggerErrorMessageLlbl"
        Me.TriggerErrorMessageLlbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.TriggerErrorMessageLlbl.Size = New System.Drawing.Size(64, 20)
        Me.TriggerErrorMessageLlbl.TabIndex = 2
        Me.TriggerErrorMessageLlbl.Text = "Trigger error"
        '
        'TriggerDismissLlbl
        '
        Me.TriggerDismissLlbl.AutoSize = True
        Me.TriggerDismissLlbl.LinkColor = System.Drawing.Color.Red
        Me.TriggerDismissLlbl.Location = New System.Drawing.Point(5, 25)
        Me.TriggerDismissLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.TriggerDismissLlbl.Name = "TriggerDismissLlbl"
        Me.TriggerDismissLlbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.TriggerDismissLlbl.Size = New System.Drawing.Size(42, 20)
        Me.TriggerDismissLlbl.TabIndex = 5
        Me.TriggerDismissLlbl.TabStop = True
        Me.TriggerDismissLlbl.Text = "Dismiss"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(47, 25)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0)
        Me.Label6.Name = "Label6"
        Me.Label6.Padding = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.Label6.Size = New System.Drawing.Size(9, 20)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "|"
        '
        'TriggerHelpLlbl
        '
        Me.TriggerHelpLlbl.ActiveLinkColor = System.Drawing.Color.Teal
        Me.TriggerHelpLlbl.AutoSize = True
        Me.TriggerHelpLlbl.LinkColor = System.Drawing.Color.Red
        Me.TriggerHelpLlbl.Location = New System.Drawing.Point(56, 25)
        Me.TriggerHelpLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.TriggerHelpLlbl.Name = "TriggerHelpLlbl"
        Me.TriggerHelpLlbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.TriggerHelpLlbl.Size = New System.Drawing.Size(29, 20)
        Me.TriggerHelpLlbl.TabIndex = 7
        Me.TriggerHelpLlbl.TabStop = True
        Me.TriggerHelpLlbl.Text = "Help"
        '
        'BottomTS
        '
        Me.BottomTS.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BottomTS.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.BottomTS.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.BottomTS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SourceManagerBtn, Me.IdMatchBtn, Me.RefreshActiveViewBtn, Me.SeparatorBot1, Me.DataStatusLbl, Me.FilterStatusBtn, Me.GridStatusLbl, Me.ViewerStatusLbl, Me.Trigger3DCbx, Me.TriggerGridCbx, Me.TriggerReframeCbx})
        Me.BottomTS.Location = New System.Drawing.Point(0, 376)
        Me.BottomTS.Name = "BottomTS"
        Me.BottomTS.Size = New System.Drawing.Size(680, 27)
        Me.BottomTS.TabIndex = 6
        '
        'SourceManagerBtn
        '
        Me.SourceManagerBtn.AutoToolTip = False
        Me.SourceManagerBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SourceManagerBtn.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.SourceManagerBtn.Image = My.Resources.Resources.ToggleSidePanel
        Me.SourceManagerBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SourceManagerBtn.Name = "SourceManagerBtn"
        Me.SourceManagerBtn.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.SourceManagerBtn.Size = New System.Drawing.Size(24, 24)
        Me.SourceManagerBtn.Text = "<"
        Me.SourceManagerBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.SourceManagerBtn.ToolTipText = "Toggle the Source Manager"
        '
        'IdMatchBtn
        '
        Me.IdMatchBtn.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.IdMatchBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IdMatchBtn.Image = My.Resources.Resources.AdminSettings
        Me.IdMatchBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IdMatchBtn.Name = "IdMatchBtn"
        Me.IdMatchBtn.Size = New System.Drawing.Size(24, 24)
        Me.IdMatchBtn.Text = "Id Match"
        Me.IdMatchBtn.ToolTipText = "Edit Current Id Match"
        '
        'RefreshActiveViewBtn
        '
        Me.RefreshActiveViewBtn.AutoToolTip = False
        Me.RefreshActiveViewBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RefreshActiveViewBtn.Image = My.Resources.Resources.Refresh
        Me.RefreshActiveViewBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RefreshActiveViewBtn.Name = "RefreshActiveViewBtn"
        Me.RefreshActiveViewBtn.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.RefreshActiveViewBtn.Size = New System.Drawing.Size(24, 24)
        Me.RefreshActiveViewBtn.ToolTipText = "Refresh statuses from the Database"
        '
        'SeparatorBot1
        '
        Me.SeparatorBot1.Name = "SeparatorBot1"
        Me.SeparatorBot1.Size = New System.Drawing.Size(6, 27)
        '
        'DataStatusLbl
        '
        Me.DataStatusLbl.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.DataStatusLbl.Name = "DataStatusLbl"
        Me.DataStatusLbl.Size = New System.Drawing.Size(68, 24)
        Me.DataStatusLbl.Text = "<No data>;"
        '
        'FilterStatusBtn
        '
        Me.FilterStatusBtn.AutoToolTip = False
        Me.FilterStatusBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.FilterStatusBtn.Enabled = False
        Me.FilterStatusBtn.ForeColor = System.Drawing.Color.OrangeRed
        Me.FilterStatusBtn.Image = My.Resources.Resources.ResetFilters
        Me.FilterStatusBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FilterStatusBtn.Name = "FilterStatusBtn"
        Me.FilterStatusBtn.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.FilterStatusBtn.Size = New System.Drawing.Size(72, 24)
        Me.FilterStatusBtn.Text = "<No data>;"
        '
        'GridStatusLbl
        '
        Me.GridStatusLbl.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.GridStatusLbl.Name = "GridStatusLbl"
        Me.GridStatusLbl.Size = New System.Drawing.Size(68, 24)
        Me.GridStatusLbl.Text = "<No data>;"
        '
        'ViewerStatusLbl
        '
        Me.ViewerStatusLbl.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ViewerStatusLbl.Name = "ViewerStatusLbl"
        Me.ViewerStatusLbl.Size = New System.Drawing.Size(128, 24)
        Me.ViewerStatusLbl.Text = "<No Viewer Selection>"
        '
        'Trigger3DCbx
        '
        Me.Trigger3DCbx.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.Trigger3DCbx.AutoToolTip = False
        Me.Trigger3DCbx.Checked = True
        Me.Trigger3DCbx.CheckOnClick = True
        Me.Trigger3DCbx.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Trigger3DCbx.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Trigger3DCbx.Image = My.Resources.Resources.Trigger3D
        Me.Trigger3DCbx.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Trigger3DCbx.Name = "Trigger3DCbx"
        Me.Trigger3DCbx.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.Trigger3DCbx.Size = New System.Drawing.Size(24, 24)
        Me.Trigger3DCbx.Text = "Auto Filter Grid"
        Me.Trigger3DCbx.ToolTipText = "Automatically Filter the Grid on 3D Selection."
        '
        'TriggerGridCbx
        '
        Me.TriggerGridCbx.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TriggerGridCbx.AutoToolTip = False
        Me.TriggerGridCbx.Checked = True
        Me.TriggerGridCbx.CheckOnClick = True
        Me.TriggerGridCbx.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TriggerGridCbx.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TriggerGridCbx.Image = My.Resources.Resources.TriggerGrid
        Me.TriggerGridCbx.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TriggerGridCbx.Name = "TriggerGridCbx"
        Me.TriggerGridCbx.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.TriggerGridCbx.Size = New System.Drawing.Size(24, 24)
        Me.TriggerGridCbx.Text = "Auto Select 3D"
        Me.TriggerGridCbx.ToolTipText = "Automatically Select Objects in 3D."
        '
        'TriggerReframeCbx
        '
        Me.TriggerReframeCbx.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TriggerReframeCbx.AutoToolTip = False
        Me.TriggerReframeCbx.CheckOnClick = True
        Me.TriggerReframeCbx.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TriggerReframeCbx.Image = My.Resources.Resources.TriggerReframe
        Me.TriggerReframeCbx.ImageTransparentColor = System.Drawing.SystemColors.Window
        Me.TriggerReframeCbx.Name = "TriggerReframeCbx"
        Me.TriggerReframeCbx.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.TriggerReframeCbx.Size = New System.Drawing.Size(24, 24)
        Me.TriggerReframeCbx.Text = "Auto Reframe 3D"
        Me.TriggerReframeCbx.ToolTipText = "Automatically Reframe on Selected Objects."
        '
        'LicenceWarningPnl
        '
        Me.LicenceWarningPnl.AutoSize = True
        Me.LicenceWarningPnl.BackColor = System.Drawing.Color.PapayaWhip
        Me.LicenceWarningPnl.Controls.Add(Me.LicneceExpiryWarningLbl)
        Me.LicenceWarningPnl.Controls.Add(Me.CheckLicenceLbl)
        Me.LicenceWarningPnl.Controls.Add(Me.Label5)
        Me.LicenceWarningPnl.Controls.Add(Me.OrderLicenceLbl)
        Me.LicenceWarningPnl.Controls.Add(Me.Label7)
        Me.LicenceWarningPnl.Controls.Add(Me.CloseLicenceWarningLbl)
        Me.LicenceWarningPnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.LicenceWarningPnl.Location = New System.Drawing.Point(0, 120)
        Me.LicenceWarningPnl.Name = "LicenceWarningPnl"
        Me.LicenceWarningPnl.Padding = New System.Windows.Forms.Padding(5, 5, 5, 8)
        Me.LicenceWarningPnl.Size = New System.Drawing.Size(680, 53)
        Me.LicenceWarningPnl.TabIndex = 15
        Me.LicenceWarningPnl.Visible = False
        '
        'LicneceExpiryWarningLbl
        '
        Me.LicneceExpiryWarningLbl.AutoSize = True
        Me.LicenceWarningPnl.SetFlowBreak(Me.LicneceExpiryWarningLbl, True)
        Me.LicneceExpiryWarningLbl.Location = New System.Drawing.Point(5, 5)
        Me.LicneceExpiryWarningLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.LicneceExpiryWarningLbl.Name = "LicneceExpiryWarningLbl"
        Me.LicneceExpiryWarningLbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.LicneceExpiryWarningLbl.Size = New System.Drawing.Size(135, 20)
        Me.LicneceExpiryWarningLbl.TabIndex = 2
        Me.LicneceExpiryWarningLbl.Text = "Your Licence expires soon."
        '
        'CheckLicenceLbl
        '
        Me.CheckLicenceLbl.AutoSize = True
        Me.CheckLicenceLbl.LinkColor = System.Drawing.Color.Red
        Me.CheckLicenceLbl.Location = New System.Drawing.Point(5, 25)
        Me.CheckLicenceLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckLicenceLbl.Name = "CheckLicenceLbl"
        Me.CheckLicenceLbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.CheckLicenceLbl.Size = New System.Drawing.Size(95, 20)
        Me.CheckLicenceLbl.TabIndex = 5
        Me.CheckLicenceLbl.TabStop = True
        Me.CheckLicenceLbl.Text = "Check my Licence"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(100, 25)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = "Label5"
        Me.Label5.Padding = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.Label5.Size = New System.Drawing.Size(9, 20)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "|"
        '
        'OrderLicenceLbl
        '
        Me.OrderLicenceLbl.ActiveLinkColor = System.Drawing.Color.Teal
        Me.OrderLicenceLbl.AutoSize = True
        Me.OrderLicenceLbl.LinkColor = System.Drawing.Color.Red
        Me.OrderLicenceLbl.Location = New System.Drawing.Point(109, 25)
        Me.OrderLicenceLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.OrderLicenceLbl.Name = "OrderLicenceLbl"
        Me.OrderLicenceLbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.OrderLicenceLbl.Size = New System.Drawing.Size(212, 20)
        Me.OrderLicenceLbl.TabIndex = 7
        Me.OrderLicenceLbl.TabStop = True
        Me.OrderLicenceLbl.Text = "I Cannot Allow that to Happen Please Help!"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(321, 25)
        Me.Label7.Margin = New System.Windows.Forms.Padding(0)
        Me.Label7.Name = "Label7"
        Me.Label7.Padding = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.Label7.Size = New System.Drawing.Size(9, 20)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "|"
        '
        'CloseLicenceWarningLbl
        '
        Me.CloseLicenceWarningLbl.ActiveLinkColor = System.Drawing.Color.Teal
        Me.CloseLicenceWarningLbl.AutoSize = True
        Me.CloseLicenceWarningLbl.LinkColor = System.Drawing.Color.Red
        Me.CloseLicenceWarningLbl.Location = New System.Drawing.Point(330, 25)
        Me.CloseLicenceWarningLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.CloseLicenceWarningLbl.Name = "CloseLicenceWarningLbl"
        Me.CloseLicenceWarningLbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.CloseLicenceWarningLbl.Size = New System.Drawing.Size(22, 20)
        Me.CloseLicenceWarningLbl.TabIndex = 9
        Me.CloseLicenceWarningLbl.TabStop = True
        Me.CloseLicenceWarningLbl.Text = "OK"
        '
        'NewVersionTlyt
        '
        Me.NewVersionTlyt.AutoSize = True
        Me.NewVersionTlyt.BackColor = System.Drawing.Color.AliceBlue
        Me.NewVersionTlyt.ColumnCount = 3
        Me.NewVersionTlyt.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.NewVersionTlyt.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.NewVersionTlyt.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.NewVersionTlyt.Controls.Add(Me.NewVersionPnl, 1, 0)
        Me.NewVersionTlyt.Controls.Add(Me.NewVersionCloseBtn, 2, 0)
        Me.NewVersionTlyt.Controls.Add(Me.UpdatePB, 0, 0)
        Me.NewVersionTlyt.Dock = System.Windows.Forms.DockStyle.Top
        Me.NewVersionTlyt.Location = New System.Drawing.Point(0, 25)
        Me.NewVersionTlyt.Margin = New System.Windows.Forms.Padding(0)
        Me.NewVersionTlyt.Name = "NewVersionTlyt"
        Me.NewVersionTlyt.RowCount = 1
        Me.NewVersionTlyt.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.NewVersionTlyt.Size = New System.Drawing.Size(680, 95)
        Me.NewVersionTlyt.TabIndex = 10
        Me.NewVersionTlyt.Visible = False
        '
        'NewVersionPnl
        '
        Me.NewVersionPnl.AutoSize = True
        Me.NewVersionPnl.Controls.Add(Me.UpdateStatusLbl)
        Me.NewVersionPnl.Controls.Add(Me.WhatsNewLlbl)
        Me.NewVersionPnl.Controls.Add(Me.FlowBreakerLbl)
        Me.NewVersionPnl.Controls.Add(Me.UpdateDetailsLbl)
        Me.NewVersionPnl.Controls.Add(Me.UpdateDownloadBgLlbl)
        Me.NewVersionPnl.Controls.Add(Me.UpdateInstallNowLlbl)
        Me.NewVersionPnl.Controls.Add(Me.UpdateRetryDownloadLlbl)
        Me.NewVersionPnl.Controls.Add(Me.UpdateRetryCheckLlbl)
        Me.NewVersionPnl.Controls.Add(Me.UpdateSeparatorLbl)
        Me.NewVersionPnl.Controls.Add(Me.UpdateInstallLaterLlbl)
        Me.NewVersionPnl.Controls.Add(Me.UpdateAutoInstallSetupLlbl)
        Me.NewVersionPnl.Controls.Add(Me.UpdateIgnoreLlbl)
        Me.NewVersionPnl.Controls.Add(Me.UpdateCancelLlbl)
        Me.NewVersionPnl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NewVersionPnl.Location = New System.Drawing.Point(50, 0)
        Me.NewVersionPnl.Margin = New System.Windows.Forms.Padding(0)
        Me.NewVersionPnl.Name = "NewVersionPnl"
        Me.NewVersionPnl.Padding = New System.Windows.Forms.Padding(5, 5, 5, 10)
        Me.NewVersionPnl.Size = New System.Drawing.Size(601, 95)
        Me.NewVersionPnl.TabIndex = 15
        '
        'UpdateStatusLbl
        '
        Me.UpdateStatusLbl.AutoSize = True
        Me.UpdateStatusLbl.Location = New System.Drawing.Point(5, 5)
        Me.UpdateStatusLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.UpdateStatusLbl.Name = "UpdateStatusLbl"
        Me.UpdateStatusLbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.UpdateStatusLbl.Size = New System.Drawing.Size(50, 20)
        Me.UpdateStatusLbl.TabIndex = 2
        Me.UpdateStatusLbl.Text = "Message"
        '
        'WhatsNewLlbl
        '
        Me.WhatsNewLlbl.ActiveLinkColor = System.Drawing.Color.Teal
        Me.WhatsNewLlbl.AutoSize = True
        Me.WhatsNewLlbl.LinkColor = System.Drawing.Color.Teal
        Me.WhatsNewLlbl.Location = New System.Drawing.Point(55, 5)
        Me.WhatsNewLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.WhatsNewLlbl.Name = "WhatsNewLlbl"
        Me.WhatsNewLlbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.WhatsNewLlbl.Size = New System.Drawing.Size(69, 20)
        Me.WhatsNewLlbl.TabIndex = 7
        Me.WhatsNewLlbl.TabStop = True
        Me.WhatsNewLlbl.Text = "What's new?"
        '
        'FlowBreakerLbl
        '
        Me.FlowBreakerLbl.AutoSize = True
        Me.NewVersionPnl.SetFlowBreak(Me.FlowBreakerLbl, True)
        Me.FlowBreakerLbl.Location = New System.Drawing.Point(124, 10)
        Me.FlowBreakerLbl.Margin = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.FlowBreakerLbl.Name = "FlowBreakerLbl"
        Me.FlowBreakerLbl.Size = New System.Drawing.Size(0, 13)
        Me.FlowBreakerLbl.TabIndex = 16
        '
        'UpdateDetailsLbl
        '
        Me.UpdateDetailsLbl.AutoSize = True
        Me.NewVersionPnl.SetFlowBreak(Me.UpdateDetailsLbl, True)
        Me.UpdateDetailsLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UpdateDetailsLbl.Location = New System.Drawing.Point(5, 25)
        Me.UpdateDetailsLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.UpdateDetailsLbl.Name = "UpdateDetailsLbl"
        Me.UpdateDetailsLbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.UpdateDetailsLbl.Size = New System.Drawing.Size(39, 20)
        Me.UpdateDetailsLbl.TabIndex = 10
        Me.UpdateDetailsLbl.Text = "Details"
        '
        'UpdateDownloadBgLlbl
        '
        Me.UpdateDownloadBgLlbl.AutoSize = True
        Me.UpdateDownloadBgLlbl.LinkColor = System.Drawing.Color.Teal
        Me.UpdateDownloadBgLlbl.Location = New System.Drawing.Point(5, 45)
        Me.UpdateDownloadBgLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.UpdateDownloadBgLlbl.Name = "UpdateDownloadBgLlbl"
        Me.UpdateDownloadBgLlbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.UpdateDownloadBgLlbl.Size = New System.Drawing.Size(144, 20)
        Me.UpdateDownloadBgLlbl.TabIndex = 11
        Me.UpdateDownloadBgLlbl.TabStop = True
        Me.UpdateDownloadBgLlbl.Text = "Download in the background"
        '
        'UpdateInstallNowLlbl
        '
        Me.UpdateInstallNowLlbl.AutoSize = True
        Me.UpdateInstallNowLlbl.LinkColor = System.Drawing.Color.Teal
        Me.UpdateInstallNowLlbl.Location = New System.Drawing.Point(149, 45)
        Me.UpdateInstallNowLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.UpdateInstallNowLlbl.Name = "UpdateInstallNowLlbl"
        Me.UpdateInstallNowLlbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.UpdateInstallNowLlbl.Size = New System.Drawing.Size(59, 20)
        Me.UpdateInstallNowLlbl.TabIndex = 1
        Me.UpdateInstallNowLlbl.TabStop = True
        Me.UpdateInstallNowLlbl.Text = "Install Now"
        '
        'UpdateRetryDownloadLlbl
        '
        Me.UpdateRetryDownloadLlbl.AutoSize = True
        Me.UpdateRetryDownloadLlbl.LinkColor = System.Drawing.Color.Teal
        Me.UpdateRetryDownloadLlbl.Location = New System.Drawing.Point(208, 45)
        Me.UpdateRetryDownloadLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.UpdateRetryDownloadLlbl.Name = "UpdateRetryDownloadLlbl"
        Me.UpdateRetryDownloadLlbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.UpdateRetryDownloadLlbl.Size = New System.Drawing.Size(32, 20)
        Me.UpdateRetryDownloadLlbl.TabIndex = 12
        Me.UpdateRetryDownloadLlbl.TabStop = True
        Me.UpdateRetryDownloadLlbl.Text = "Retry"
        '
        'UpdateRetryCheckLlbl
        '
        Me.UpdateRetryCheckLlbl.AutoSize = True
        Me.UpdateRetryCheckLlbl.LinkColor = System.Drawing.Color.Teal
        Me.UpdateRetryCheckLlbl.Location = New System.Drawing.Point(240, 45)
        Me.UpdateRetryCheckLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.UpdateRetryCheckLlbl.Name = "UpdateRetryCheckLlbl"
        Me.UpdateRetryCheckLlbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.UpdateRetryCheckLlbl.Size = New System.Drawing.Size(32, 20)
        Me.UpdateRetryCheckLlbl.TabIndex = 13
        Me.UpdateRetryCheckLlbl.TabStop = True
        Me.UpdateRetryCheckLlbl.Text = "Retry"
        '
        'UpdateSeparatorLbl
        '
        Me.UpdateSeparatorLbl.AutoSize = True
        Me.UpdateSeparatorLbl.Location = New System.Drawing.Point(272, 45)
        Me.UpdateSeparatorLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.UpdateSeparatorLbl.Name = "UpdateSeparatorLbl"
        Me.UpdateSeparatorLbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.UpdateSeparatorLbl.Size = New System.Drawing.Size(9, 20)
        Me.UpdateSeparatorLbl.TabIndex = 9
        Me.UpdateSeparatorLbl.Text = "|"
        '
        'UpdateInstallLaterLlbl
        '
        Me.UpdateInstallLaterLlbl.AutoSize = True
        Me.UpdateInstallLaterLlbl.LinkColor = System.Drawing.Color.Teal
        Me.UpdateInstallLaterLlbl.Location = New System.Drawing.Point(281, 45)
        Me.UpdateInstallLaterLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.UpdateInstallLaterLlbl.Name = "UpdateInstallLaterLlbl"
        Me.UpdateInstallLaterLlbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.UpdateInstallLaterLlbl.Size = New System.Drawing.Size(136, 20)
        Me.UpdateInstallLaterLlbl.TabIndex = 5
        Me.UpdateInstallLaterLlbl.TabStop = True
        Me.UpdateInstallLaterLlbl.Text = "Install after I close DalbeTra"
        '
        'UpdateAutoInstallSetupLlbl
        '
        Me.UpdateAutoInstallSetupLlbl.AutoSize = True
        Me.UpdateAutoInstallSetupLlbl.LinkColor = System.Drawing.Color.Teal
        Me.UpdateAutoInstallSetupLlbl.Location = New System.Drawing.Point(417, 45)
        Me.UpdateAutoInstallSetupLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.UpdateAutoInstallSetupLlbl.Name = "UpdateAutoInstallSetupLlbl"
        Me.UpdateAutoInstallSetupLlbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.UpdateAutoInstallSetupLlbl.Size = New System.Drawing.Size(168, 20)
        Me.UpdateAutoInstallSetupLlbl.TabIndex = 8
        Me.UpdateAutoInstallSetupLlbl.TabStop = True
        Me.UpdateAutoInstallSetupLlbl.Text = "Setup auto-install and notifications"
        '
        'UpdateIgnoreLlbl
        '
        Me.UpdateIgnoreLlbl.AutoSize = True
        Me.UpdateIgnoreLlbl.LinkColor = System.Drawing.Color.Teal
        Me.UpdateIgnoreLlbl.Location = New System.Drawing.Point(5, 65)
        Me.UpdateIgnoreLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.UpdateIgnoreLlbl.Name = "UpdateIgnoreLlbl"
        Me.UpdateIgnoreLlbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.UpdateIgnoreLlbl.Size = New System.Drawing.Size(89, 20)
        Me.UpdateIgnoreLlbl.TabIndex = 14
        Me.UpdateIgnoreLlbl.TabStop = True
        Me.UpdateIgnoreLlbl.Text = "Regretfully ignore"
        '
        'UpdateCancelLlbl
        '
        Me.UpdateCancelLlbl.AutoSize = True
        Me.UpdateCancelLlbl.LinkColor = System.Drawing.Color.Teal
        Me.UpdateCancelLlbl.Location = New System.Drawing.Point(94, 65)
        Me.UpdateCancelLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.UpdateCancelLlbl.Name = "UpdateCancelLlbl"
        Me.UpdateCancelLlbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.UpdateCancelLlbl.Size = New System.Drawing.Size(40, 20)
        Me.UpdateCancelLlbl.TabIndex = 15
        Me.UpdateCancelLlbl.TabStop = True
        Me.UpdateCancelLlbl.Text = "Cancel"
        '
        'NewVersionCloseBtn
        '
        Me.NewVersionCloseBtn.FlatAppearance.BorderColor = System.Drawing.Color.Teal
        Me.NewVersionCloseBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NewVersionCloseBtn.ForeColor = System.Drawing.Color.Teal
        Me.NewVersionCloseBtn.Location = New System.Drawing.Point(654, 3)
        Me.NewVersionCloseBtn.Name = "NewVersionCloseBtn"
        Me.NewVersionCloseBtn.Size = New System.Drawing.Size(23, 23)
        Me.NewVersionCloseBtn.TabIndex = 16
        Me.NewVersionCloseBtn.Text = "X"
        Me.NewVersionCloseBtn.UseVisualStyleBackColor = True
        '
        'UpdatePB
        '
        Me.UpdatePB.Dock = System.Windows.Forms.DockStyle.Top
        Me.UpdatePB.Image = My.Resources.Resources.NewRelease
        Me.UpdatePB.Location = New System.Drawing.Point(0, 0)
        Me.UpdatePB.Margin = New System.Windows.Forms.Padding(0)
        Me.UpdatePB.Name = "UpdatePB"
        Me.UpdatePB.Size = New System.Drawing.Size(50, 50)
        Me.UpdatePB.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.UpdatePB.TabIndex = 17
        Me.UpdatePB.TabStop = False
        '
        'ToolStripsTlyt
        '
        Me.ToolStripsTlyt.ColumnCount = 2
        Me.ToolStripsTlyt.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ToolStripsTlyt.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ToolStripsTlyt.Controls.Add(Me.HelpTS, 1, 0)
        Me.ToolStripsTlyt.Controls.Add(Me.MainTS, 0, 0)
        Me.ToolStripsTlyt.Dock = System.Windows.Forms.DockStyle.Top
        Me.ToolStripsTlyt.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripsTlyt.Name = "ToolStripsTlyt"
        Me.ToolStripsTlyt.RowCount = 1
        Me.ToolStripsTlyt.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ToolStripsTlyt.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.ToolStripsTlyt.Size = New System.Drawing.Size(680, 25)
        Me.ToolStripsTlyt.TabIndex = 12
        '
        'HelpTS
        '
        Me.HelpTS.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.HelpTS.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.HelpTS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpBtn})
        Me.HelpTS.Location = New System.Drawing.Point(644, 0)
        Me.HelpTS.Name = "HelpTS"
        Me.HelpTS.Size = New System.Drawing.Size(36, 25)
        Me.HelpTS.TabIndex = 11
        Me.HelpTS.Text = "ToolStrip1"
        '
        'HelpBtn
        '
        Me.HelpBtn.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.HelpBtn.AutoToolTip = False
        Me.HelpBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HelpBtn.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpMI, Me.LicenceBtn, Me.CheckUpdateBtn, Me.ToolStripSeparator3, Me.AboutMI})
        Me.HelpBtn.Image = My.Resources.Resources.Help
        Me.HelpBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.HelpBtn.Name = "HelpBtn"
        Me.HelpBtn.Size = New System.Drawing.Size(33, 22)
        Me.HelpBtn.Text = "Help"
        Me.HelpBtn.ToolTipText = "Open the help (F1)"
        '
        'HelpMI
        '
        Me.HelpMI.Name = "HelpMI"
        Me.HelpMI.Size = New System.Drawing.Size(166, 22)
        Me.HelpMI.Text = "Help"
        '
        'LicenceBtn
        '
        Me.LicenceBtn.Name = "LicenceBtn"
        Me.LicenceBtn.Size = New System.Drawing.Size(166, 22)
        Me.LicenceBtn.Text = "Licence"
        '
        'CheckUpdateBtn
        '
        Me.CheckUpdateBtn.Name = "CheckUpdateBtn"
        Me.CheckUpdateBtn.Size = New System.Drawing.Size(166, 22)
        Me.CheckUpdateBtn.Text = "Check for Update"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(163, 6)
        '
        'AboutMI
        '
        Me.AboutMI.Name = "AboutMI"
        Me.AboutMI.Size = New System.Drawing.Size(166, 22)
        Me.AboutMI.Text = "About"
        '
        'MainTS
        '
        Me.MainTS.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.MainTS.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MainTS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OptionsBtn, Me.QuickSearchTB, Me.QuickSearchBtn, Me.AppearanceSeparator, Me.IsolateBtn, Me.UnhideAllBtn, Me.FadeUnselectedBtn, Me.ResetAppearancesBtn, Me.ResetAllBtn, Me.ActionableSeparator, Me.ActionNewMI, Me.ActionOtherMI, Me.ActionDeleteMI, Me.ReportingSeparator, Me.ColorFilterBtn, Me.TransferBtn})
        Me.MainTS.Location = New System.Drawing.Point(0, 0)
        Me.MainTS.Name = "MainTS"
        Me.MainTS.Size = New System.Drawing.Size(644, 25)
        Me.MainTS.TabIndex = 4
        '
        'OptionsBtn
        '
        Me.OptionsBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OptionsBtn.Image = My.Resources.Resources.Settings
        Me.OptionsBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OptionsBtn.Name = "OptionsBtn"
        Me.OptionsBtn.Size = New System.Drawing.Size(24, 22)
        Me.OptionsBtn.Text = "Options"
        '
        'QuickSearchTB
        '
        Me.QuickSearchTB.AutoSize = False
        Me.QuickSearchTB.FitContent = True
        Me.QuickSearchTB.MaxFitWidth = 250
        Me.QuickSearchTB.MinFitWidth = 140
        Me.QuickSearchTB.Name = "QuickSearchTB"
        Me.QuickSearchTB.Size = New System.Drawing.Size(140, 23)
        Me.QuickSearchTB.ToolTipText = "Type the text to search in the active View." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Rig" & _
    "ht click on columns headers to create advanced filtering."
        '
        'QuickSearchBtn
        '
        Me.QuickSearchBtn.AutoToolTip = False
        Me.QuickSearchBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.QuickSearchBtn.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClearSearchMI, Me.ToolStripSeparator6, Me.Select3DBtn, Me.FilterOrphansBtn})
        Me.QuickSearchBtn.Image = My.Resources.Resources.Find
        Me.QuickSearchBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.QuickSearchBtn.Name = "QuickSearchBtn"
        Me.QuickSearchBtn.Size = New System.Drawing.Size(36, 22)
        Me.QuickSearchBtn.Text = "Quick Search"
        Me.QuickSearchBtn.ToolTipText = "Quick Search"
        '
        'ClearSearchMI
        '
        Me.ClearSearchMI.Name = "ClearSearchMI"
        Me.ClearSearchMI.Size = New System.Drawing.Size(151, 22)
        Me.ClearSearchMI.Text = "Clear Search"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(148, 6)
        '
        'Select3DBtn
        '
        Me.Select3DBtn.Image = My.Resources.Resources.Select3D
        Me.Select3DBtn.Name = "Select3DBtn"
        Me.Select3DBtn.Size = New System.Drawing.Size(151, 22)
        Me.Select3DBtn.Text = "Select in 3D"
        Me.Select3DBtn.ToolTipText = "Selects 3D components matching current grid list"
        '
        'FilterOrphansBtn
        '
        Me.FilterOrphansBtn.Image = My.Resources.Resources.FilterOrphans
        Me.FilterOrphansBtn.Name = "FilterOrphansBtn"
        Me.FilterOrphansBtn.Size = New System.Drawing.Size(151, 22)
        Me.FilterOrphansBtn.Text = "Show Orphans"
        Me.FilterOrphansBtn.ToolTipText = "Show in the grid all items that do not have a match in 3D"
        '
        'AppearanceSeparator
        '
        Me.AppearanceSeparator.Name = "AppearanceSeparator"
        Me.AppearanceSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'IsolateBtn
        '
        Me.IsolateBtn.AutoToolTip = False
        Me.IsolateBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IsolateBtn.Image = My.Resources.Resources.HideUnselected
        Me.IsolateBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IsolateBtn.Name = "IsolateBtn"
        Me.IsolateBtn.Size = New System.Drawing.Size(24, 22)
        Me.IsolateBtn.Text = "Hide Unselected"
        Me.IsolateBtn.ToolTipText = "Hides all unselected items."
        '
        'UnhideAllBtn
        '
        Me.UnhideAllBtn.AutoToolTip = False
        Me.UnhideAllBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.UnhideAllBtn.Image = My.Resources.Resources.UnHide
        Me.UnhideAllBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.UnhideAllBtn.Name = "UnhideAllBtn"
        Me.UnhideAllBtn.Size = New System.Drawing.Size(24, 22)
        Me.UnhideAllBtn.Text = "Unhide All"
        Me.UnhideAllBtn.ToolTipText = "Restore visibility of all 3D objects"
        '
        'FadeUnselectedBtn
        '
        Me.FadeUnselectedBtn.AutoToolTip = False
        Me.FadeUnselectedBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FadeUnselectedBtn.Image = My.Resources.Resources.FadeUnselected
        Me.FadeUnselectedBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FadeUnselectedBtn.Name = "FadeUnselectedBtn"
        Me.FadeUnselectedBtn.Size = New System.Drawing.Size(24, 22)
        Me.FadeUnselectedBtn.Text = "Fade Out"
        Me.FadeUnselectedBtn.ToolTipText = "Fade Out Unselected"
        '
        'ResetAppearancesBtn
        '
        Me.ResetAppearancesBtn.AutoToolTip = False
        Me.ResetAppearancesBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ResetAppearancesBtn.Image = My.Resources.Resources.UnFade
        Me.ResetAppearancesBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ResetAppearancesBtn.Name = "ResetAppearancesBtn"
        Me.ResetAppearancesBtn.Size = New System.Drawing.Size(24, 22)
        Me.ResetAppearancesBtn.Text = "Reset Appearances"
        Me.ResetAppearancesBtn.ToolTipText = "Reset transparency and colors of all 3D objects."
        '
        'ResetAllBtn
        '
        Me.ResetAllBtn.AutoToolTip = False
        Me.ResetAllBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ResetAllBtn.Image = My.Resources.Resources.ResetAll
        Me.ResetAllBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ResetAllBtn.Name = "ResetAllBtn"
        Me.ResetAllBtn.Size = New System.Drawing.Size(24, 22)
        Me.ResetAllBtn.Text = "Reset All"
        Me.ResetAllBtn.ToolTipText = "Reveals all hidden items and resets appearances"
        '
        'ActionableSeparator
        '
        Me.ActionableSeparator.Name = "ActionableSeparator"
        Me.ActionableSeparator.Size = New System.Drawing.Size(6, 25)
        Me.ActionableSeparator.Visible = False
        '
        'ActionNewMI
        '
        Me.ActionNewMI.AutoToolTip = False
        Me.ActionNewMI.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ActionNewMI.Image = My.Resources.Resources.Add
        Me.ActionNewMI.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ActionNewMI.Name = "ActionNewMI"
        Me.ActionNewMI.Size = New System.Drawing.Size(33, 22)
        Me.ActionNewMI.Text = "New"
        Me.ActionNewMI.ToolTipText = "Add New Records"
        Me.ActionNewMI.Visible = False
        '
        'ActionOtherMI
        '
        Me.ActionOtherMI.AutoToolTip = False
        Me.ActionOtherMI.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ActionOtherMI.Image = My.Resources.Resources.Action
        Me.ActionOtherMI.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ActionOtherMI.Name = "ActionOtherMI"
        Me.ActionOtherMI.Size = New System.Drawing.Size(33, 22)
        Me.ActionOtherMI.Text = "Actions"
        Me.ActionOtherMI.ToolTipText = "Run Preset Actions"
        Me.ActionOtherMI.Visible = False
        '
        'ActionDeleteMI
        '
        Me.ActionDeleteMI.AutoToolTip = False
        Me.ActionDeleteMI.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ActionDeleteMI.Image = My.Resources.Resources.Delete
        Me.ActionDeleteMI.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ActionDeleteMI.Name = "ActionDeleteMI"
        Me.ActionDeleteMI.Size = New System.Drawing.Size(33, 22)
        Me.ActionDeleteMI.Text = "Delete"
        Me.ActionDeleteMI.ToolTipText = "Delete Records"
        Me.ActionDeleteMI.Visible = False
        '
        'ReportingSeparator
        '
        Me.ReportingSeparator.Name = "ReportingSeparator"
        Me.ReportingSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'ColorFilterBtn
        '
        Me.ColorFilterBtn.AutoToolTip = False
        Me.ColorFilterBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ColorFilterBtn.Image = My.Resources.Resources.ColorFilter
        Me.ColorFilterBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ColorFilterBtn.Name = "ColorFilterBtn"
        Me.ColorFilterBtn.Size = New System.Drawing.Size(24, 22)
        Me.ColorFilterBtn.Text = "Color Filters"
        Me.ColorFilterBtn.ToolTipText = "Apply, edit and create color filters"
        '
        'TransferBtn
        '
        Me.TransferBtn.AutoToolTip = False
        Me.TransferBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TransferBtn.Image = My.Resources.Resources.Transfers
        Me.TransferBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TransferBtn.Name = "TransferBtn"
        Me.TransferBtn.Size = New System.Drawing.Size(24, 22)
        Me.TransferBtn.Text = "Data Transfers"
        Me.TransferBtn.ToolTipText = "Data transfers between the view(s)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the viewer, impor" & _
    "t and export."
        '
        'DeleteRecentFileCM
        '
        Me.DeleteRecentFileCM.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.DeleteRecentFileCM.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RemoveFileMI, Me.RemoveAllMissingFilesMI})
        Me.DeleteRecentFileCM.Name = "DeleteRecentFileCM"
        Me.DeleteRecentFileCM.Size = New System.Drawing.Size(207, 48)
        '
        'RemoveFileMI
        '
        Me.RemoveFileMI.Name = "RemoveFileMI"
        Me.RemoveFileMI.Size = New System.Drawing.Size(206, 22)
        Me.RemoveFileMI.Text = "Remove from Recent List"
        '
        'RemoveAllMissingFilesMI
        '
        Me.RemoveAllMissingFilesMI.Name = "RemoveAllMissingFilesMI"
        Me.RemoveAllMissingFilesMI.Size = New System.Drawing.Size(206, 22)
        Me.RemoveAllMissingFilesMI.Text = "Remove All Missing Files"
        '
        'MainSS
        '
        Me.MainSS.BackColor = System.Drawing.SystemColors.ControlDark
        Me.MainSS.DaytoDay = System.Drawing.SystemColors.ControlDark
        Me.MainSS.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MainSS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ManageLicenseLlbl, Me.JumpStartLlbl})
        Me.MainSS.Location = New System.Drawing.Point(0, 403)
        Me.MainSS.Mood = DalbeTra.Api.Mood.DaytoDay
        Me.MainSS.Name = "MainSS"
        Me.MainSS.Size = New System.Drawing.Size(954, 25)
        Me.MainSS.TabIndex = 13
        Me.MainSS.Text = "ColorMoodStrip1"
        '
        'ManageLicenseLlbl
        '
        Me.ManageLicenseLlbl.ActiveLinkColor = System.Drawing.Color.Orange
        Me.ManageLicenseLlbl.IsLink = True
        Me.ManageLicenseLlbl.LinkColor = System.Drawing.Color.Gold
        Me.ManageLicenseLlbl.Name = "ManageLicenseLlbl"
        Me.ManageLicenseLlbl.Size = New System.Drawing.Size(92, 20)
        Me.ManageLicenseLlbl.Text = "Manage License"
        Me.ManageLicenseLlbl.Visible = False
        Me.ManageLicenseLlbl.VisitedLinkColor = System.Drawing.Color.Gold
        '
        'JumpStartLlbl
        '
        Me.JumpStartLlbl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.JumpStartLlbl.IsLink = True
        Me.JumpStartLlbl.LinkColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.JumpStartLlbl.Name = "JumpStartLlbl"
        Me.JumpStartLlbl.Size = New System.Drawing.Size(245, 20)
        Me.JumpStartLlbl.Text = "Still no clue? Try our Jump Start walk through"
        Me.JumpStartLlbl.Visible = False
        Me.JumpStartLlbl.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        'DispatcherControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.MainSC)
        Me.Controls.Add(Me.MainSS)
        Me.DoubleBuffered = True
        Me.Name = "DispatcherControl"
        Me.Size = New System.Drawing.Size(954, 428)
        Me.HeaderCM.ResumeLayout(False)
        Me.HeaderCM.PerformLayout()
        Me.GridCM.ResumeLayout(False)
        Me.MatchWarningPnl.ResumeLayout(False)
        Me.MatchWarningPnl.PerformLayout()
        Me.MainSC.Panel1.ResumeLayout(False)
        Me.MainSC.Panel1.PerformLayout()
        Me.MainSC.Panel2.ResumeLayout(False)
        Me.MainSC.Panel2.PerformLayout()
        CType(Me.MainSC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainSC.ResumeLayout(False)
        Me.SourceTreeSC.Panel1.ResumeLayout(False)
        Me.SourceTreeSC.Panel2.ResumeLayout(False)
        CType(Me.SourceTreeSC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SourceTreeSC.ResumeLayout(False)
        Me.SourceManagerTS.ResumeLayout(False)
        Me.SourceManagerTS.PerformLayout()
        Me.GridPnl.ResumeLayout(False)
        CType(Me.MainDGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TriggerErrorWarningPnl.ResumeLayout(False)
        Me.TriggerErrorWarningPnl.PerformLayout()
        Me.BottomTS.ResumeLayout(False)
        Me.BottomTS.PerformLayout()
        Me.LicenceWarningPnl.ResumeLayout(False)
        Me.LicenceWarningPnl.PerformLayout()
        Me.NewVersionTlyt.ResumeLayout(False)
        Me.NewVersionTlyt.PerformLayout()
        Me.NewVersionPnl.ResumeLayout(False)
        Me.NewVersionPnl.PerformLayout()
        CType(Me.UpdatePB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStripsTlyt.ResumeLayout(False)
        Me.ToolStripsTlyt.PerformLayout()
        Me.HelpTS.ResumeLayout(False)
        Me.HelpTS.PerformLayout()
        Me.MainTS.ResumeLayout(False)
        Me.MainTS.PerformLayout()
        Me.DeleteRecentFileCM.ResumeLayout(False)
        Me.MainSS.ResumeLayout(False)
        Me.MainSS.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
