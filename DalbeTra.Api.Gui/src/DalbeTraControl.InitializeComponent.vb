Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports DalbeTra.Api.Analyzer
Imports DalbeTra.Api.Connexion
Imports DalbeTra.Api.Design
Imports DalbeTra.Api.Factory
Imports DalbeTra.Api.Import
Imports DalbeTra.Api.Index
Imports DalbeTra.Api.Persist
Imports DalbeTra.Api.Schema
Imports DalbeTra.Api.Tools
Imports DalbeTra.Api.Extension
Imports IxleRel.Api
Imports IxleRel.Api.Tools
Imports System.Windows.Forms.Integration
Imports DalbeTra.Api.Schema.Components

Namespace DalbeTra.Api.Gui
Partial Public Class DalbeTraControl
    Inherits System.Windows.Forms.UserControl

#Region "Gui"

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim EditingSectionStyle1 As DalbeTra.Api.Gui.EditingSectionStyle = New DalbeTra.Api.Gui.EditingSectionStyle()
        Dim EditingSectionStyle2 As DalbeTra.Api.Gui.EditingSectionStyle = New DalbeTra.Api.Gui.EditingSectionStyle()
        Dim EditingSectionStyle3 As DalbeTra.Api.Gui.EditingSectionStyle = New DalbeTra.Api.Gui.EditingSectionStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DalbeTraControl))
        Me.FormTT = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToggleCanvasEditBtn = New System.Windows.Forms.Button()
        Me.ShareBtn = New DalbeTra.Api.Gui.HoverButton()
        Me.LicencePickerCM = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.LicViewerMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.LicContributorMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.LicDeveloperMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ManageLicenceMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReframeCM = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ReframeSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ReframeSettingsCM = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainSC = New DalbeTra.Api.Gui.ToggleSplitContainer()
        Me.SourceManagerTvw = New DalbeTra.Api.Gui.SourceManagerControl()
        Me.AppBrandPnl = New System.Windows.Forms.TableLayoutPanel()
        Me.TreeShadowPnl = New System.Windows.Forms.Panel()
        Me.AppBrandPB = New System.Windows.Forms.PictureBox()
        Me.TreeSearchPnl = New System.Windows.Forms.TableLayoutPanel()
        Me.CloseSearchPnlBtn = New DalbeTra.Api.Gui.HoverButton()
        Me.TreeSearchTB = New DalbeTra.Api.Gui.TextBoxCue()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.SourceManagerTS = New DalbeTra.Api.Gui.ToolStripQuickAccess()
        Me.HomeMI = New System.Windows.Forms.ToolStripDropDownButton()
        Me.OpenProjectMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenUrlProject = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecentProjectsMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.NewProjectMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveActiveProjectMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAllNodesMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.OptionsBtn = New DalbeTra.Api.Gui.ToolStripMenuItemBindable()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.CheckUpdateBtn = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.LicenceBtn = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.AddDataSourceBtn = New System.Windows.Forms.ToolStripButton()
        Me.DataPanel = New System.Windows.Forms.Panel()
        Me.CanvasPnl = New System.Windows.Forms.SplitContainer()
        Me.EmptyBoardPnl = New System.Windows.Forms.TableLayoutPanel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.EditBoardBtn = New DalbeTra.Api.Gui.HoverButton()
        Me.MainCanvas = New DalbeTra.Api.Gui.Canvas()
        Me.MainBEP = New DalbeTra.Api.Gui.BoardEditingPanel()
        Me.GridPnl = New System.Windows.Forms.Panel()
        Me.CanvasEditBanner = New System.Windows.Forms.TableLayoutPanel()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.AddElementBtn = New System.Windows.Forms.Button()
        Me.EditRelationsBtn = New System.Windows.Forms.Button()
        Me.MainFBHost = New System.Windows.Forms.Panel()
        Me.MainFB = New DalbeTra.Api.Gui.FilterBanner()
        Me.ToolStripsTlyt = New System.Windows.Forms.TableLayoutPanel()
        Me.MainTS = New DalbeTra.Api.Gui.ToolStripQuickAccess()
        Me.ConfigCB = New DalbeTra.Api.Gui.ToolstripReactiveCombobox()
        Me.RefreshDataBtn = New DalbeTra.Api.Gui.ToolStripButtonBindable()
        Me.QuickSearchTB = New DalbeTra.Api.Gui.ToolStripSearchBoxCue()
        Me.FilterStatusBtn = New System.Windows.Forms.ToolStripButton()
        Me.ResetAppearancesBtn = New DalbeTra.Api.Gui.ToolStripButtonBindable()
        Me.FadeUnselectedBtn = New DalbeTra.Api.Gui.ToolStripButtonBindable()
        Me.UnhideAllBtn = New DalbeTra.Api.Gui.ToolStripButtonBindable()
        Me.IsolateBtn = New DalbeTra.Api.Gui.ToolStripButtonBindable()
        Me.ShadowPnl = New System.Windows.Forms.Panel()
        Me.MessagesTab = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.MatchWarningPnlContainer = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.IdMatchDismissBtn = New DalbeTra.Api.Gui.HoverButton()
        Me.MatchWarningPnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.IdMatchWarningMessageLlbl = New System.Windows.Forms.Label()
        Me.IdMatchRulesLbl = New System.Windows.Forms.LinkLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.IdMatchNoMoreWarningLlbl = New System.Windows.Forms.LinkLabel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.IdMatchHelpLbl = New System.Windows.Forms.LinkLabel()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.LicenceWarningPnlContainer = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.LicenceWarningPnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.LicenceExpiryWarningLbl = New System.Windows.Forms.Label()
        Me.CheckLicenceLbl = New System.Windows.Forms.LinkLabel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.OrderLicenceLbl = New System.Windows.Forms.LinkLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CloseLicenceWarningLbl = New System.Windows.Forms.LinkLabel()
        Me.CloseLicenceWarningBtn = New DalbeTra.Api.Gui.HoverButton()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.NewVersionPnlContainer = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel5 = New System.Windows.Forms.Panel()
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
        Me.UpdateSeparatorLbl2 = New System.Windows.Forms.Label()
        Me.IgnoreThisVersionLlbl = New System.Windows.Forms.LinkLabel()
        Me.NewVersionCloseBtn = New DalbeTra.Api.Gui.HoverButton()
        Me.UpdatePB = New System.Windows.Forms.PictureBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.CompatibilityWarningPnlContainer = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.CompatibilityWarningPnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CloseCompatibilityBtn = New DalbeTra.Api.Gui.HoverButton()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.EmptyBoardHelpPnlContainer = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.HelpWithBoardsLlbl = New System.Windows.Forms.LinkLabel()
        Me.CloseEmptyBoardHelpBtn = New DalbeTra.Api.Gui.HoverButton()
        Me.MainSS = New DalbeTra.Api.Gui.ColorMoodStrip()
        Me.JumpStartLlbl = New System.Windows.Forms.ToolStripStatusLabel()
        Me.IdMatchBtn = New DalbeTra.Api.Gui.ToolStripButtonBindable()
        Me.IdMatchSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.Trig_Grid_SelectCbx = New DalbeTra.Api.Gui.ToolStripButtonBindable()
        Me.Trig_Grid_FilterCBx = New DalbeTra.Api.Gui.ToolStripButtonBindable()
        Me.ViewerTriggersSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.Trig_3D_IsolateCbx = New DalbeTra.Api.Gui.ToolStripButtonBindable()
        Me.Trig_3D_ReframeCbx = New DalbeTra.Api.Gui.ToolStripButtonBindable()
        Me.Trig_3D_SelectCbx = New DalbeTra.Api.Gui.ToolStripButtonBindable()
        Me.ViewerStatusSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ViewerStatusLbl = New DalbeTra.Api.Gui.ToolStripLabelBindable()
        Me.IndexCM = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.IndexStatsMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.MatchResetMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MatchConfigureMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.LicencePickerCM.SuspendLayout()
        Me.ReframeCM.SuspendLayout()
        CType(Me.MainSC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainSC.Panel1.SuspendLayout()
        Me.MainSC.Panel2.SuspendLayout()
        Me.MainSC.SuspendLayout()
        Me.AppBrandPnl.SuspendLayout()
        CType(Me.AppBrandPB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TreeSearchPnl.SuspendLayout()
        Me.SourceManagerTS.SuspendLayout()
        Me.DataPanel.SuspendLayout()
        CType(Me.CanvasPnl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CanvasPnl.Panel1.SuspendLayout()
        Me.CanvasPnl.Panel2.SuspendLayout()
        Me.CanvasPnl.SuspendLayout()
        Me.EmptyBoardPnl.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.CanvasEditBanner.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.MainFBHost.SuspendLayout()
        Me.ToolStripsTlyt.SuspendLayout()
        Me.MainTS.SuspendLayout()
        Me.MessagesTab.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.MatchWarningPnlContainer.SuspendLayout()
        Me.MatchWarningPnl.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.LicenceWarningPnlContainer.SuspendLayout()
        Me.LicenceWarningPnl.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.NewVersionPnlContainer.SuspendLayout()
        Me.NewVersionPnl.SuspendLayout()
        CType(Me.UpdatePB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        Me.CompatibilityWarningPnlContainer.SuspendLayout()
        Me.CompatibilityWarningPnl.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.EmptyBoardHelpPnlContainer.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.MainSS.SuspendLayout()
        Me.IndexCM.SuspendLayout()
        Me.SuspendLayout()
        '
        'FormTT
        '
        Me.FormTT.AutoPopDelay = 5000
        Me.FormTT.InitialDelay = 500
        Me.FormTT.ReshowDelay = 500
        '
        'ToggleCanvasEditBtn
        '
        Me.ToggleCanvasEditBtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ToggleCanvasEditBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ToggleCanvasEditBtn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ToggleCanvasEditBtn.FlatAppearance.BorderSize = 0
        Me.ToggleCanvasEditBtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.AliceBlue
        Me.ToggleCanvasEditBtn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightBlue
        Me.ToggleCanvasEditBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ToggleCanvasEditBtn.ForeColor = System.Drawing.Color.Teal
        Me.ToggleCanvasEditBtn.Image = My.Resources.Resources.BoardEndEdit
        Me.ToggleCanvasEditBtn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToggleCanvasEditBtn.Location = New System.Drawing.Point(789, 0)
        Me.ToggleCanvasEditBtn.Margin = New System.Windows.Forms.Padding(0)
        Me.ToggleCanvasEditBtn.Name = "ToggleCanvasEditBtn"
        Me.ToggleCanvasEditBtn.Size = New System.Drawing.Size(95, 35)
        Me.ToggleCanvasEditBtn.TabIndex = 19
        Me.ToggleCanvasEditBtn.Text = "       End Edit"
        Me.FormTT.SetToolTip(Me.ToggleCanvasEditBtn, "End Board Edit Mode")
        Me.ToggleCanvasEditBtn.UseVisualStyleBackColor = False
        '
        'ShareBtn
        '
        Me.ShareBtn.BackgroundImage = My.Resources.Resources.CloudShareButton_Orange
        Me.ShareBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ShareBtn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ShareBtn.DisabledImage = My.Resources.Resources.CloudShareButton_Disabled
        Me.ShareBtn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShareBtn.Enabled = False
        Me.ShareBtn.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.ShareBtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.ShareBtn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.ShareBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ShareBtn.HoverImage = My.Resources.Resources.CloudShareButton_Hover_Orange
        Me.ShareBtn.Location = New System.Drawing.Point(818, 0)
        Me.ShareBtn.Margin = New System.Windows.Forms.Padding(0)
        Me.ShareBtn.Name = "ShareBtn"
        Me.ShareBtn.Size = New System.Drawing.Size(66, 35)
        Me.ShareBtn.StandardImage = My.Resources.Resources.CloudShareButton_Orange
        Me.ShareBtn.SyncFlatAppearanceBackColors = True
        Me.ShareBtn.TabIndex = 0
        Me.FormTT.SetToolTip(Me.ShareBtn, "Share the Model and/or the data" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "with your team via a web app")
        Me.ShareBtn.UseVisualStyleBackColor = True
        '
        'LicencePickerCM
        '
        Me.LicencePickerCM.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LicViewerMI, Me.LicContributorMI, Me.LicDeveloperMI, Me.ToolStripSeparator8, Me.ManageLicenceMI})
        Me.LicencePickerCM.Name = "ContextMenuStrip1"
        Me.LicencePickerCM.Size = New System.Drawing.Size(170, 98)
        '
        'LicViewerMI
        '
        Me.LicViewerMI.Image = My.Resources.Resources.Visible
        Me.LicViewerMI.Name = "LicViewerMI"
        Me.LicViewerMI.Size = New System.Drawing.Size(169, 22)
        Me.LicViewerMI.Text = "Viewer"
        '
        'LicContributorMI
        '
        Me.LicContributorMI.Image = My.Resources.Resources.Edit
        Me.LicContributorMI.Name = "LicContributorMI"
        Me.LicContributorMI.Size = New System.Drawing.Size(169, 22)
        Me.LicContributorMI.Text = "Contributor"
        '
        'LicDeveloperMI
        '
        Me.LicDeveloperMI.Image = My.Resources.Resources.Admin
        Me.LicDeveloperMI.Name = "LicDeveloperMI"
        Me.LicDeveloperMI.Size = New System.Drawing.Size(169, 22)
        Me.LicDeveloperMI.Text = "Developer"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(166, 6)
        '
        'ManageLicenceMI
        '
        Me.ManageLicenceMI.Name = "ManageLicenceMI"
        Me.ManageLicenceMI.Size = New System.Drawing.Size(169, 22)
        Me.ManageLicenceMI.Text = "Manage Licence..."
        '
        'ReframeCM
        '
        Me.ReframeCM.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReframeSeparator, Me.ReframeSettingsCM})
        Me.ReframeCM.Name = "ReframeCM"
        Me.ReframeCM.Size = New System.Drawing.Size(117, 32)
        '
        'ReframeSeparator
        '
        Me.ReframeSeparator.Name = "ReframeSeparator"
        Me.ReframeSeparator.Size = New System.Drawing.Size(113, 6)
        '
        'ReframeSettingsCM
        '
        Me.ReframeSettingsCM.Image = My.Resources.Resources.Settings
        Me.ReframeSettingsCM.Name = "ReframeSettingsCM"
        Me.ReframeSettingsCM.Size = New System.Drawing.Size(116, 22)
        Me.ReframeSettingsCM.Text = "Settings"
        '
        'MainSC
        '
        Me.MainSC.BackColor = System.Drawing.SystemColors.Window
        Me.MainSC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainSC.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.MainSC.Location = New System.Drawing.Point(0, 0)
        Me.MainSC.Name = "MainSC"
        '
        'MainSC.Panel1
        '
        Me.MainSC.Panel1.Controls.Add(Me.SourceManagerTvw)
        Me.MainSC.Panel1.Controls.Add(Me.AppBrandPnl)
        Me.MainSC.Panel1.Controls.Add(Me.TreeSearchPnl)
        Me.MainSC.Panel1.Controls.Add(Me.Panel2)
        Me.MainSC.Panel1.Controls.Add(Me.SourceManagerTS)
        Me.MainSC.Panel1MinSize = 0
        '
        'MainSC.Panel2
        '
        Me.MainSC.Panel2.Controls.Add(Me.DataPanel)
        Me.MainSC.Panel2.Controls.Add(Me.MainFBHost)
        Me.MainSC.Panel2.Controls.Add(Me.ToolStripsTlyt)
        Me.MainSC.Panel2.Controls.Add(Me.MessagesTab)
        Me.MainSC.Size = New System.Drawing.Size(1150, 452)
        Me.MainSC.SplitterCollapsedImage = CType(resources.GetObject("MainSC.SplitterCollapsedImage"), System.Drawing.Image)
        Me.MainSC.SplitterDistance = 256
        Me.MainSC.SplitterImage = CType(resources.GetObject("MainSC.SplitterImage"), System.Drawing.Image)
        Me.MainSC.SplitterWidth = 10
        Me.MainSC.TabIndex = 13
        '
        'SourceManagerTvw
        '
        Me.SourceManagerTvw.AllowDrop = True
        Me.SourceManagerTvw.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.SourceManagerTvw.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SourceManagerTvw.Location = New System.Drawing.Point(0, 73)
        Me.SourceManagerTvw.Margin = New System.Windows.Forms.Padding(4)
        Me.SourceManagerTvw.Name = "SourceManagerTvw"
        Me.SourceManagerTvw.SearchText = ""
        Me.SourceManagerTvw.Size = New System.Drawing.Size(256, 298)
        Me.SourceManagerTvw.TabIndex = 12
        '
        'AppBrandPnl
        '
        Me.AppBrandPnl.AutoSize = True
        Me.AppBrandPnl.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.AppBrandPnl.ColumnCount = 1
        Me.AppBrandPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.AppBrandPnl.Controls.Add(Me.TreeShadowPnl, 0, 0)
        Me.AppBrandPnl.Controls.Add(Me.AppBrandPB, 0, 1)
        Me.AppBrandPnl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.AppBrandPnl.Location = New System.Drawing.Point(0, 371)
        Me.AppBrandPnl.Name = "AppBrandPnl"
        Me.AppBrandPnl.RowCount = 2
        Me.AppBrandPnl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.AppBrandPnl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.AppBrandPnl.Size = New System.Drawing.Size(256, 81)
        Me.AppBrandPnl.TabIndex = 19
        '
        'TreeShadowPnl
        '
        Me.TreeShadowPnl.AutoSize = True
        Me.TreeShadowPnl.BackColor = System.Drawing.SystemColors.ControlDark
        Me.TreeShadowPnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.TreeShadowPnl.Location = New System.Drawing.Point(40, 0)
        Me.TreeShadowPnl.Margin = New System.Windows.Forms.Padding(40, 0, 40, 0)
        Me.TreeShadowPnl.Name = "TreeShadowPnl"
        Me.TreeShadowPnl.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.TreeShadowPnl.Size = New System.Drawing.Size(176, 1)
        Me.TreeShadowPnl.TabIndex = 18
        '
        'AppBrandPB
        '
        Me.AppBrandPB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AppBrandPB.Location = New System.Drawing.Point(10, 11)
        Me.AppBrandPB.Margin = New System.Windows.Forms.Padding(10)
        Me.AppBrandPB.Name = "AppBrandPB"
        Me.AppBrandPB.Size = New System.Drawing.Size(236, 60)
        Me.AppBrandPB.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.AppBrandPB.TabIndex = 17
        Me.AppBrandPB.TabStop = False
        '
        'TreeSearchPnl
        '
        Me.TreeSearchPnl.AutoSize = True
        Me.TreeSearchPnl.BackColor = System.Drawing.Color.AliceBlue
        Me.TreeSearchPnl.ColumnCount = 2
        Me.TreeSearchPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TreeSearchPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TreeSearchPnl.Controls.Add(Me.CloseSearchPnlBtn, 0, 0)
        Me.TreeSearchPnl.Controls.Add(Me.TreeSearchTB, 0, 0)
        Me.TreeSearchPnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.TreeSearchPnl.Location = New System.Drawing.Point(0, 36)
        Me.TreeSearchPnl.Name = "TreeSearchPnl"
        Me.TreeSearchPnl.Padding = New System.Windows.Forms.Padding(5, 5, 5, 6)
        Me.TreeSearchPnl.RowCount = 1
        Me.TreeSearchPnl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TreeSearchPnl.Size = New System.Drawing.Size(256, 37)
        Me.TreeSearchPnl.TabIndex = 15
        Me.TreeSearchPnl.Visible = False
        '
        'CloseSearchPnlBtn
        '
        Me.CloseSearchPnlBtn.BackgroundImage = My.Resources.Resources.Close_Information
        Me.CloseSearchPnlBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.CloseSearchPnlBtn.DisabledImage = Nothing
        Me.CloseSearchPnlBtn.FlatAppearance.BorderColor = System.Drawing.Color.AliceBlue
        Me.CloseSearchPnlBtn.FlatAppearance.BorderSize = 0
        Me.CloseSearchPnlBtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.AliceBlue
        Me.CloseSearchPnlBtn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.AliceBlue
        Me.CloseSearchPnlBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CloseSearchPnlBtn.ForeColor = System.Drawing.Color.Teal
        Me.CloseSearchPnlBtn.HoverImage = My.Resources.Resources.Close_Information_hover
        Me.CloseSearchPnlBtn.Location = New System.Drawing.Point(232, 10)
        Me.CloseSearchPnlBtn.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.CloseSearchPnlBtn.Name = "CloseSearchPnlBtn"
        Me.CloseSearchPnlBtn.Size = New System.Drawing.Size(16, 16)
        Me.CloseSearchPnlBtn.StandardImage = My.Resources.Resources.Close_Information
        Me.CloseSearchPnlBtn.SyncFlatAppearanceBackColors = True
        Me.CloseSearchPnlBtn.TabIndex = 18
        Me.CloseSearchPnlBtn.UseVisualStyleBackColor = False
        '
        'TreeSearchTB
        '
        Me.TreeSearchTB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeSearchTB.ForeColor = System.Drawing.Color.Teal
        Me.TreeSearchTB.Location = New System.Drawing.Point(8, 8)
        Me.TreeSearchTB.Name = "TreeSearchTB"
        Me.TreeSearchTB.PlaceHolder = "Search the tree..."
        Me.TreeSearchTB.Size = New System.Drawing.Size(218, 20)
        Me.TreeSearchTB.TabIndex = 14
        '
        'Panel2
        '
        Me.Panel2.AutoSize = True
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 35)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.Panel2.Size = New System.Drawing.Size(256, 1)
        Me.Panel2.TabIndex = 16
        '
        'SourceManagerTS
        '
        Me.SourceManagerTS.AutoSize = False
        Me.SourceManagerTS.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.SourceManagerTS.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.SourceManagerTS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HomeMI, Me.ToolStripSeparator4, Me.ToolStripButton1, Me.AddDataSourceBtn})
        Me.SourceManagerTS.Location = New System.Drawing.Point(0, 0)
        Me.SourceManagerTS.Name = "SourceManagerTS"
        Me.SourceManagerTS.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.SourceManagerTS.Size = New System.Drawing.Size(256, 35)
        Me.SourceManagerTS.TabIndex = 6
        Me.SourceManagerTS.Text = "ToolStrip3"
        '
        'HomeMI
        '
        Me.HomeMI.AutoToolTip = False
        Me.HomeMI.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HomeMI.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenProjectMI, Me.OpenUrlProject, Me.RecentProjectsMI, Me.ToolStripSeparator11, Me.NewProjectMI, Me.ToolStripSeparator7, Me.SaveActiveProjectMI, Me.SaveAsMI, Me.SaveAllNodesMI, Me.ToolStripSeparator6, Me.OptionsBtn, Me.ToolStripSeparator1, Me.CheckUpdateBtn, Me.AboutMI, Me.HelpMI, Me.ToolStripSeparator3, Me.LicenceBtn})
        Me.HomeMI.Image = My.Resources.Resources.Home
        Me.HomeMI.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.HomeMI.Margin = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.HomeMI.Name = "HomeMI"
        Me.HomeMI.Size = New System.Drawing.Size(29, 31)
        Me.HomeMI.Text = "File"
        '
        'OpenProjectMI
        '
        Me.OpenProjectMI.Name = "OpenProjectMI"
        Me.OpenProjectMI.Size = New System.Drawing.Size(188, 22)
        Me.OpenProjectMI.Text = "Open..."
        Me.OpenProjectMI.ToolTipText = "Open a project from a local file" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Ctrl + Click to Append)"
        '
        'OpenUrlProject
        '
        Me.OpenUrlProject.Name = "OpenUrlProject"
        Me.OpenUrlProject.Size = New System.Drawing.Size(188, 22)
        Me.OpenUrlProject.Text = "Open from the Web..."
        Me.OpenUrlProject.ToolTipText = "Open a project from a url" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Ctrl + Click to Append)"
        '
        'RecentProjectsMI
        '
        Me.RecentProjectsMI.Name = "RecentProjectsMI"
        Me.RecentProjectsMI.Size = New System.Drawing.Size(188, 22)
        Me.RecentProjectsMI.Text = "Recent Files"
        Me.RecentProjectsMI.ToolTipText = "Click a file to open it" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Ctrl + Click to Append)"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(185, 6)
        '
        'NewProjectMI
        '
        Me.NewProjectMI.Image = My.Resources.Resources.Project_New
        Me.NewProjectMI.Name = "NewProjectMI"
        Me.NewProjectMI.Size = New System.Drawing.Size(188, 22)
        Me.NewProjectMI.Text = "New Project..."
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(185, 6)
        '
        'SaveActiveProjectMI
        '
        Me.SaveActiveProjectMI.Name = "SaveActiveProjectMI"
        Me.SaveActiveProjectMI.Size = New System.Drawing.Size(188, 22)
        Me.SaveActiveProjectMI.Text = "Save"
        '
        'SaveAsMI
        '
        Me.SaveAsMI.Name = "SaveAsMI"
        Me.SaveAsMI.Size = New System.Drawing.Size(188, 22)
        Me.SaveAsMI.Text = "Save As..."
        '
        'SaveAllNodesMI
        '
        Me.SaveAllNodesMI.Name = "SaveAllNodesMI"
        Me.SaveAllNodesMI.Size = New System.Drawing.Size(188, 22)
        Me.SaveAllNodesMI.Text = "Save All"
        Me.SaveAllNodesMI.ToolTipText = "Save all Projects"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(185, 6)
        '
        'OptionsBtn
        '
        Me.OptionsBtn.Image = My.Resources.Resources.Settings
        Me.OptionsBtn.Name = "OptionsBtn"
        Me.OptionsBtn.Size = New System.Drawing.Size(188, 22)
        Me.OptionsBtn.Text = "Options"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(185, 6)
        '
        'CheckUpdateBtn
        '
        Me.CheckUpdateBtn.Name = "CheckUpdateBtn"
        Me.CheckUpdateBtn.Size = New System.Drawing.Size(188, 22)
        Me.CheckUpdateBtn.Text = "Updates"
        '
        'AboutMI
        '
        Me.AboutMI.Name = "AboutMI"
        Me.AboutMI.Size = New System.Drawing.Size(188, 22)
        Me.AboutMI.Text = "About"
        '
        'HelpMI
        '
        Me.HelpMI.Image = My.Resources.Resources.Help
        Me.HelpMI.Name = "HelpMI"
        Me.HelpMI.Size = New System.Drawing.Size(188, 22)
        Me.HelpMI.Text = "Help"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(185, 6)
        '
        'LicenceBtn
        '
        Me.LicenceBtn.Image = My.Resources.Resources.Licence
        Me.LicenceBtn.Name = "LicenceBtn"
        Me.LicenceBtn.Size = New System.Drawing.Size(188, 22)
        Me.LicenceBtn.Text = "Licence"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = My.Resources.Resources.Find
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 31)
        Me.ToolStripButton1.Text = "SearchTreeBtn"
        Me.ToolStripButton1.ToolTipText = "Search the data tree"
        '
        'AddDataSourceBtn
        '
        Me.AddDataSourceBtn.Image = My.Resources.Resources.Source_New
        Me.AddDataSourceBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AddDataSourceBtn.Margin = New System.Windows.Forms.Padding(0)
        Me.AddDataSourceBtn.Name = "AddDataSourceBtn"
        Me.AddDataSourceBtn.Size = New System.Drawing.Size(76, 31)
        Me.AddDataSourceBtn.Text = "Add Data"
        Me.AddDataSourceBtn.ToolTipText = "Add Data"
        '
        'DataPanel
        '
        Me.DataPanel.Controls.Add(Me.CanvasPnl)
        Me.DataPanel.Controls.Add(Me.GridPnl)
        Me.DataPanel.Controls.Add(Me.CanvasEditBanner)
        Me.DataPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataPanel.Location = New System.Drawing.Point(0, 36)
        Me.DataPanel.Name = "DataPanel"
        Me.DataPanel.Size = New System.Drawing.Size(884, 256)
        Me.DataPanel.TabIndex = 15
        '
        'CanvasPnl
        '
        Me.CanvasPnl.Dock = System.Windows.Forms.DockStyle.Left
        Me.CanvasPnl.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.CanvasPnl.Location = New System.Drawing.Point(128, 35)
        Me.CanvasPnl.Name = "CanvasPnl"
        '
        'CanvasPnl.Panel1
        '
        Me.CanvasPnl.Panel1.Controls.Add(Me.EmptyBoardPnl)
        Me.CanvasPnl.Panel1.Controls.Add(Me.MainCanvas)
        '
        'CanvasPnl.Panel2
        '
        Me.CanvasPnl.Panel2.Controls.Add(Me.MainBEP)
        Me.CanvasPnl.Size = New System.Drawing.Size(538, 221)
        Me.CanvasPnl.SplitterDistance = 215
        Me.CanvasPnl.TabIndex = 4
        Me.CanvasPnl.Visible = False
        '
        'EmptyBoardPnl
        '
        Me.EmptyBoardPnl.AllowDrop = True
        Me.EmptyBoardPnl.ColumnCount = 4
        Me.EmptyBoardPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.EmptyBoardPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.EmptyBoardPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.EmptyBoardPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.EmptyBoardPnl.Controls.Add(Me.FlowLayoutPanel1, 2, 1)
        Me.EmptyBoardPnl.Controls.Add(Me.EditBoardBtn, 1, 1)
        Me.EmptyBoardPnl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EmptyBoardPnl.Location = New System.Drawing.Point(0, 0)
        Me.EmptyBoardPnl.Name = "EmptyBoardPnl"
        Me.EmptyBoardPnl.RowCount = 3
        Me.EmptyBoardPnl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.EmptyBoardPnl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.EmptyBoardPnl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.EmptyBoardPnl.Size = New System.Drawing.Size(215, 221)
        Me.EmptyBoardPnl.TabIndex = 17
        Me.EmptyBoardPnl.Visible = False
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.Controls.Add(Me.Label4)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label8)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(27, 91)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(185, 39)
        Me.FlowLayoutPanel1.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label4.Location = New System.Drawing.Point(3, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.Label4.Size = New System.Drawing.Size(131, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "This board is empty." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label8.Location = New System.Drawing.Point(3, 13)
        Me.Label8.Name = "Label8"
        Me.Label8.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.Label8.Size = New System.Drawing.Size(179, 26)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Click the Edit button to configure it" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and drag Elements fro" & _
            "m the Tree"
        Me.Label8.UseMnemonic = False
        '
        'EditBoardBtn
        '
        Me.EditBoardBtn.BackgroundImage = My.Resources.Resources.BoardEdit
        Me.EditBoardBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.EditBoardBtn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.EditBoardBtn.DisabledImage = Nothing
        Me.EditBoardBtn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EditBoardBtn.FlatAppearance.BorderColor = System.Drawing.SystemColors.Window
        Me.EditBoardBtn.FlatAppearance.BorderSize = 0
        Me.EditBoardBtn.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Window
        Me.EditBoardBtn.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Window
        Me.EditBoardBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.EditBoardBtn.HoverImage = My.Resources.Resources.BoardEdit_Hover
        Me.EditBoardBtn.Location = New System.Drawing.Point(2, 91)
        Me.EditBoardBtn.Margin = New System.Windows.Forms.Padding(0)
        Me.EditBoardBtn.Name = "EditBoardBtn"
        Me.EditBoardBtn.Size = New System.Drawing.Size(25, 39)
        Me.EditBoardBtn.StandardImage = My.Resources.Resources.BoardEdit
        Me.EditBoardBtn.SyncFlatAppearanceBackColors = True
        Me.EditBoardBtn.TabIndex = 1
        Me.EditBoardBtn.UseVisualStyleBackColor = True
        '
        'MainCanvas
        '
        Me.MainCanvas.AllowDrop = True
        Me.MainCanvas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainCanvas.DropBackColor = System.Drawing.Color.Linen
        Me.MainCanvas.EditMode = False
        Me.MainCanvas.Location = New System.Drawing.Point(0, 0)
        Me.MainCanvas.MouseHotTracking = True
        Me.MainCanvas.Name = "MainCanvas"
        Me.MainCanvas.PanelsBorderColor = System.Drawing.SystemColors.ControlDark
        Me.MainCanvas.PanelsMargins = 4
        Me.MainCanvas.SelectedPanelBorderColor = System.Drawing.Color.Teal
        Me.MainCanvas.Size = New System.Drawing.Size(215, 221)
        Me.MainCanvas.SwapBackColor = System.Drawing.Color.Moccasin
        Me.MainCanvas.TabIndex = 15
        '
        'MainBEP
        '
        Me.MainBEP.AutoScroll = True
        Me.MainBEP.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.MainBEP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainBEP.Location = New System.Drawing.Point(0, 0)
        Me.MainBEP.Name = "MainBEP"
        EditingSectionStyle1.HeaderFont = Nothing
        EditingSectionStyle1.HeaderForeColor = System.Drawing.Color.Empty
        EditingSectionStyle1.SectionsIndent = 0
        EditingSectionStyle2.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        EditingSectionStyle2.HeaderForeColor = System.Drawing.Color.Teal
        EditingSectionStyle2.SectionsIndent = 5
        EditingSectionStyle3.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        EditingSectionStyle3.HeaderForeColor = System.Drawing.Color.Black
        EditingSectionStyle3.SectionsIndent = 15
        Me.MainBEP.SectionStyles.Add(EditingSectionStyle1)
        Me.MainBEP.SectionStyles.Add(EditingSectionStyle2)
        Me.MainBEP.SectionStyles.Add(EditingSectionStyle3)
        Me.MainBEP.Size = New System.Drawing.Size(319, 221)
        Me.MainBEP.TabIndex = 2
        '
        'GridPnl
        '
        Me.GridPnl.Dock = System.Windows.Forms.DockStyle.Left
        Me.GridPnl.Location = New System.Drawing.Point(0, 35)
        Me.GridPnl.Margin = New System.Windows.Forms.Padding(0)
        Me.GridPnl.Name = "GridPnl"
        Me.GridPnl.Size = New System.Drawing.Size(128, 221)
        Me.GridPnl.TabIndex = 15
        Me.GridPnl.Visible = False
        '
        'CanvasEditBanner
        '
        Me.CanvasEditBanner.AutoSize = True
        Me.CanvasEditBanner.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CanvasEditBanner.BackColor = System.Drawing.Color.AliceBlue
        Me.CanvasEditBanner.ColumnCount = 2
        Me.CanvasEditBanner.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.CanvasEditBanner.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CanvasEditBanner.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.CanvasEditBanner.Controls.Add(Me.ToggleCanvasEditBtn, 1, 0)
        Me.CanvasEditBanner.Controls.Add(Me.FlowLayoutPanel2, 0, 0)
        Me.CanvasEditBanner.Dock = System.Windows.Forms.DockStyle.Top
        Me.CanvasEditBanner.Location = New System.Drawing.Point(0, 0)
        Me.CanvasEditBanner.Name = "CanvasEditBanner"
        Me.CanvasEditBanner.RowCount = 1
        Me.CanvasEditBanner.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.CanvasEditBanner.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.CanvasEditBanner.Size = New System.Drawing.Size(884, 35)
        Me.CanvasEditBanner.TabIndex = 1
        Me.CanvasEditBanner.Visible = False
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.AutoSize = True
        Me.FlowLayoutPanel2.Controls.Add(Me.AddElementBtn)
        Me.FlowLayoutPanel2.Controls.Add(Me.EditRelationsBtn)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(789, 35)
        Me.FlowLayoutPanel2.TabIndex = 20
        '
        'AddElementBtn
        '
        Me.AddElementBtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.AddElementBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.AddElementBtn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.AddElementBtn.FlatAppearance.BorderSize = 0
        Me.AddElementBtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.AliceBlue
        Me.AddElementBtn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightBlue
        Me.AddElementBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AddElementBtn.ForeColor = System.Drawing.Color.Teal
        Me.AddElementBtn.Image = My.Resources.Resources.AddContent
        Me.AddElementBtn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.AddElementBtn.Location = New System.Drawing.Point(0, 0)
        Me.AddElementBtn.Margin = New System.Windows.Forms.Padding(0)
        Me.AddElementBtn.Name = "AddElementBtn"
        Me.AddElementBtn.Size = New System.Drawing.Size(118, 35)
        Me.AddElementBtn.TabIndex = 2
        Me.AddElementBtn.Text = "   Add Element"
        Me.AddElementBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.AddElementBtn.UseVisualStyleBackColor = False
        '
        'EditRelationsBtn
        '
        Me.EditRelationsBtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.EditRelationsBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.EditRelationsBtn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.EditRelationsBtn.FlatAppearance.BorderSize = 0
        Me.EditRelationsBtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.AliceBlue
        Me.EditRelationsBtn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightBlue
        Me.EditRelationsBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.EditRelationsBtn.ForeColor = System.Drawing.Color.Teal
        Me.EditRelationsBtn.Image = My.Resources.Resources.Relations
        Me.EditRelationsBtn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.EditRelationsBtn.Location = New System.Drawing.Point(120, 0)
        Me.EditRelationsBtn.Margin = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.EditRelationsBtn.Name = "EditRelationsBtn"
        Me.EditRelationsBtn.Size = New System.Drawing.Size(128, 35)
        Me.EditRelationsBtn.TabIndex = 1
        Me.EditRelationsBtn.Text = "   Edit Data Model"
        Me.EditRelationsBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.EditRelationsBtn.UseVisualStyleBackColor = False
        '
        'MainFBHost
        '
        Me.MainFBHost.AutoSize = True
        Me.MainFBHost.Controls.Add(Me.MainFB)
        Me.MainFBHost.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.MainFBHost.Location = New System.Drawing.Point(0, 292)
        Me.MainFBHost.Margin = New System.Windows.Forms.Padding(0)
        Me.MainFBHost.MinimumSize = New System.Drawing.Size(0, 46)
        Me.MainFBHost.Name = "MainFBHost"
        Me.MainFBHost.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.MainFBHost.Size = New System.Drawing.Size(884, 46)
        Me.MainFBHost.TabIndex = 15
        Me.MainFBHost.Visible = False
        '
        'MainFB
        '
        Me.MainFB.AutoHideWhenEmpty = True
        Me.MainFB.AutoScroll = True
        Me.MainFB.AutoSize = True
        Me.MainFB.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.MainFB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainFB.Location = New System.Drawing.Point(0, 3)
        Me.MainFB.Margin = New System.Windows.Forms.Padding(0)
        Me.MainFB.MaximumSize = New System.Drawing.Size(10000, 46)
        Me.MainFB.Name = "MainFB"
        Me.MainFB.Size = New System.Drawing.Size(685, 40)
        Me.MainFB.TabIndex = 16
        '
        'ToolStripsTlyt
        '
        Me.ToolStripsTlyt.AutoSize = True
        Me.ToolStripsTlyt.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.ToolStripsTlyt.ColumnCount = 3
        Me.ToolStripsTlyt.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ToolStripsTlyt.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ToolStripsTlyt.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ToolStripsTlyt.Controls.Add(Me.ShareBtn, 1, 0)
        Me.ToolStripsTlyt.Controls.Add(Me.MainTS, 0, 0)
        Me.ToolStripsTlyt.Controls.Add(Me.ShadowPnl, 0, 1)
        Me.ToolStripsTlyt.Dock = System.Windows.Forms.DockStyle.Top
        Me.ToolStripsTlyt.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripsTlyt.Name = "ToolStripsTlyt"
        Me.ToolStripsTlyt.RowCount = 2
        Me.ToolStripsTlyt.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ToolStripsTlyt.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ToolStripsTlyt.Size = New System.Drawing.Size(884, 36)
        Me.ToolStripsTlyt.TabIndex = 12
        '
        'MainTS
        '
        Me.MainTS.AutoSize = False
        Me.MainTS.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.MainTS.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.MainTS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConfigCB, Me.RefreshDataBtn, Me.QuickSearchTB, Me.FilterStatusBtn, Me.ResetAppearancesBtn, Me.FadeUnselectedBtn, Me.UnhideAllBtn, Me.IsolateBtn})
        Me.MainTS.Location = New System.Drawing.Point(0, 0)
        Me.MainTS.Name = "MainTS"
        Me.MainTS.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.MainTS.Size = New System.Drawing.Size(818, 35)
        Me.MainTS.TabIndex = 4
        '
        'ConfigCB
        '
        Me.ConfigCB.AutoSize = False
        Me.ConfigCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ConfigCB.DropDownWidth = 180
        Me.ConfigCB.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.ConfigCB.Margin = New System.Windows.Forms.Padding(1, 0, 5, 0)
        Me.ConfigCB.Name = "ConfigCB"
        Me.ConfigCB.Size = New System.Drawing.Size(180, 23)
        '
        'RefreshDataBtn
        '
        Me.RefreshDataBtn.AutoToolTip = False
        Me.RefreshDataBtn.Image = My.Resources.Resources.Refresh
        Me.RefreshDataBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RefreshDataBtn.Margin = New System.Windows.Forms.Padding(0)
        Me.RefreshDataBtn.Name = "RefreshDataBtn"
        Me.RefreshDataBtn.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.RefreshDataBtn.Size = New System.Drawing.Size(66, 31)
        Me.RefreshDataBtn.Text = "Refresh"
        Me.RefreshDataBtn.ToolTipText = "Refresh statuses from the Database"
        '
        'QuickSearchTB
        '
        Me.QuickSearchTB.AutoSize = False
        Me.QuickSearchTB.BackColor = System.Drawing.Color.WhiteSmoke
        Me.QuickSearchTB.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchTB.Name = "QuickSearchTB"
        Me.QuickSearchTB.Padding = New System.Windows.Forms.Padding(1)
        Me.QuickSearchTB.Size = New System.Drawing.Size(300, 23)
        '
        'FilterStatusBtn
        '
        Me.FilterStatusBtn.AutoToolTip = False
        Me.FilterStatusBtn.ForeColor = System.Drawing.Color.Red
        Me.FilterStatusBtn.Image = My.Resources.Resources.Filter_Delete
        Me.FilterStatusBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FilterStatusBtn.Margin = New System.Windows.Forms.Padding(0)
        Me.FilterStatusBtn.Name = "FilterStatusBtn"
        Me.FilterStatusBtn.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.FilterStatusBtn.Size = New System.Drawing.Size(88, 31)
        Me.FilterStatusBtn.Text = "Clear Filters"
        Me.FilterStatusBtn.Visible = False
        '
        'ResetAppearancesBtn
        '
        Me.ResetAppearancesBtn.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ResetAppearancesBtn.AutoToolTip = False
        Me.ResetAppearancesBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ResetAppearancesBtn.Image = My.Resources.Resources.FadeUnselected_Undo
        Me.ResetAppearancesBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ResetAppearancesBtn.Margin = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.ResetAppearancesBtn.Name = "ResetAppearancesBtn"
        Me.ResetAppearancesBtn.Size = New System.Drawing.Size(23, 31)
        Me.ResetAppearancesBtn.Text = "Reset Appearances"
        Me.ResetAppearancesBtn.ToolTipText = "Reset transparency and colors of all 3D objects."
        '
        'FadeUnselectedBtn
        '
        Me.FadeUnselectedBtn.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.FadeUnselectedBtn.AutoToolTip = False
        Me.FadeUnselectedBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FadeUnselectedBtn.Image = My.Resources.Resources.FadeUnselected
        Me.FadeUnselectedBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FadeUnselectedBtn.Margin = New System.Windows.Forms.Padding(0)
        Me.FadeUnselectedBtn.Name = "FadeUnselectedBtn"
        Me.FadeUnselectedBtn.Size = New System.Drawing.Size(23, 31)
        Me.FadeUnselectedBtn.Text = "Fade Out"
        Me.FadeUnselectedBtn.ToolTipText = "Fade Out Unselected"
        '
        'UnhideAllBtn
        '
        Me.UnhideAllBtn.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.UnhideAllBtn.AutoToolTip = False
        Me.UnhideAllBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.UnhideAllBtn.Image = My.Resources.Resources.HideUnselected_Undo
        Me.UnhideAllBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.UnhideAllBtn.Margin = New System.Windows.Forms.Padding(0)
        Me.UnhideAllBtn.Name = "UnhideAllBtn"
        Me.UnhideAllBtn.Size = New System.Drawing.Size(23, 31)
        Me.UnhideAllBtn.Text = "Unhide All"
        Me.UnhideAllBtn.ToolTipText = "Restore visibility of all 3D objects"
        '
        'IsolateBtn
        '
        Me.IsolateBtn.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.IsolateBtn.AutoToolTip = False
        Me.IsolateBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IsolateBtn.Image = My.Resources.Resources.HideUnselected
        Me.IsolateBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IsolateBtn.Margin = New System.Windows.Forms.Padding(0)
        Me.IsolateBtn.Name = "IsolateBtn"
        Me.IsolateBtn.Size = New System.Drawing.Size(23, 31)
        Me.IsolateBtn.Text = "Hide Unselected"
        Me.IsolateBtn.ToolTipText = "Hides all unselected items."
        '
        'ShadowPnl
        '
        Me.ShadowPnl.AutoSize = True
        Me.ShadowPnl.BackColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.ToolStripsTlyt.SetColumnSpan(Me.ShadowPnl, 2)
        Me.ShadowPnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.ShadowPnl.Location = New System.Drawing.Point(0, 35)
        Me.ShadowPnl.Margin = New System.Windows.Forms.Padding(0)
        Me.ShadowPnl.Name = "ShadowPnl"
        Me.ShadowPnl.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.ShadowPnl.Size = New System.Drawing.Size(884, 1)
        Me.ShadowPnl.TabIndex = 5
        '
        'MessagesTab
        '
        Me.MessagesTab.Controls.Add(Me.TabPage1)
        Me.MessagesTab.Controls.Add(Me.TabPage3)
        Me.MessagesTab.Controls.Add(Me.TabPage4)
        Me.MessagesTab.Controls.Add(Me.TabPage5)
        Me.MessagesTab.Controls.Add(Me.TabPage6)
        Me.MessagesTab.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.MessagesTab.Location = New System.Drawing.Point(0, 338)
        Me.MessagesTab.Name = "MessagesTab"
        Me.MessagesTab.SelectedIndex = 0
        Me.MessagesTab.Size = New System.Drawing.Size(884, 114)
        Me.MessagesTab.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.MatchWarningPnlContainer)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(876, 88)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Match"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'MatchWarningPnlContainer
        '
        Me.MatchWarningPnlContainer.AutoSize = True
        Me.MatchWarningPnlContainer.BackColor = System.Drawing.Color.PapayaWhip
        Me.MatchWarningPnlContainer.ColumnCount = 3
        Me.MatchWarningPnlContainer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.MatchWarningPnlContainer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.MatchWarningPnlContainer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.MatchWarningPnlContainer.Controls.Add(Me.Panel3, 0, 0)
        Me.MatchWarningPnlContainer.Controls.Add(Me.IdMatchDismissBtn, 1, 0)
        Me.MatchWarningPnlContainer.Controls.Add(Me.MatchWarningPnl, 2, 0)
        Me.MatchWarningPnlContainer.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.MatchWarningPnlContainer.Location = New System.Drawing.Point(0, 42)
        Me.MatchWarningPnlContainer.Margin = New System.Windows.Forms.Padding(0)
        Me.MatchWarningPnlContainer.Name = "MatchWarningPnlContainer"
        Me.MatchWarningPnlContainer.RowCount = 1
        Me.MatchWarningPnlContainer.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.MatchWarningPnlContainer.Size = New System.Drawing.Size(876, 46)
        Me.MatchWarningPnlContainer.TabIndex = 11
        '
        'Panel3
        '
        Me.Panel3.AutoSize = True
        Me.Panel3.BackColor = System.Drawing.Color.Orange
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(4, 46)
        Me.Panel3.TabIndex = 33
        '
        'IdMatchDismissBtn
        '
        Me.IdMatchDismissBtn.BackColor = System.Drawing.Color.PapayaWhip
        Me.IdMatchDismissBtn.BackgroundImage = My.Resources.Resources.Close_Error
        Me.IdMatchDismissBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.IdMatchDismissBtn.DisabledImage = Nothing
        Me.IdMatchDismissBtn.FlatAppearance.BorderColor = System.Drawing.Color.PapayaWhip
        Me.IdMatchDismissBtn.FlatAppearance.BorderSize = 0
        Me.IdMatchDismissBtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PapayaWhip
        Me.IdMatchDismissBtn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.PapayaWhip
        Me.IdMatchDismissBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.IdMatchDismissBtn.ForeColor = System.Drawing.Color.Teal
        Me.IdMatchDismissBtn.HoverImage = My.Resources.Resources.Close_Error_Hover
        Me.IdMatchDismissBtn.Location = New System.Drawing.Point(7, 3)
        Me.IdMatchDismissBtn.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.IdMatchDismissBtn.Name = "IdMatchDismissBtn"
        Me.IdMatchDismissBtn.Size = New System.Drawing.Size(16, 16)
        Me.IdMatchDismissBtn.StandardImage = My.Resources.Resources.Close_Error
        Me.IdMatchDismissBtn.SyncFlatAppearanceBackColors = True
        Me.IdMatchDismissBtn.TabIndex = 17
        Me.IdMatchDismissBtn.UseVisualStyleBackColor = False
        '
        'MatchWarningPnl
        '
        Me.MatchWarningPnl.AutoSize = True
        Me.MatchWarningPnl.Controls.Add(Me.IdMatchWarningMessageLlbl)
        Me.MatchWarningPnl.Controls.Add(Me.IdMatchRulesLbl)
        Me.MatchWarningPnl.Controls.Add(Me.Label1)
        Me.MatchWarningPnl.Controls.Add(Me.IdMatchNoMoreWarningLlbl)
        Me.MatchWarningPnl.Controls.Add(Me.Label3)
        Me.MatchWarningPnl.Controls.Add(Me.IdMatchHelpLbl)
        Me.MatchWarningPnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.MatchWarningPnl.Location = New System.Drawing.Point(23, 0)
        Me.MatchWarningPnl.Margin = New System.Windows.Forms.Padding(0)
        Me.MatchWarningPnl.Name = "MatchWarningPnl"
        Me.MatchWarningPnl.Padding = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.MatchWarningPnl.Size = New System.Drawing.Size(853, 46)
        Me.MatchWarningPnl.TabIndex = 10
        '
        'IdMatchWarningMessageLlbl
        '
        Me.IdMatchWarningMessageLlbl.AutoSize = True
        Me.MatchWarningPnl.SetFlowBreak(Me.IdMatchWarningMessageLlbl, True)
        Me.IdMatchWarningMessageLlbl.Location = New System.Drawing.Point(0, 5)
        Me.IdMatchWarningMessageLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.IdMatchWarningMessageLlbl.Name = "IdMatchWarningMessageLlbl"
        Me.IdMatchWarningMessageLlbl.Size = New System.Drawing.Size(600, 13)
        Me.IdMatchWarningMessageLlbl.TabIndex = 2
        Me.IdMatchWarningMessageLlbl.Text = "The data is not coupled with the 3D. You need to specify at least one rule in the " & _
            "ID Match of a loaded view to associate them."
        '
        'IdMatchRulesLbl
        '
        Me.IdMatchRulesLbl.AutoSize = True
        Me.IdMatchRulesLbl.LinkColor = System.Drawing.Color.Red
        Me.IdMatchRulesLbl.Location = New System.Drawing.Point(0, 23)
        Me.IdMatchRulesLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.IdMatchRulesLbl.Name = "IdMatchRulesLbl"
        Me.IdMatchRulesLbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.IdMatchRulesLbl.Size = New System.Drawing.Size(92, 18)
        Me.IdMatchRulesLbl.TabIndex = 1
        Me.IdMatchRulesLbl.TabStop = True
        Me.IdMatchRulesLbl.Text = "Define rule(s) now"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(92, 23)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Label1.Size = New System.Drawing.Size(9, 18)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "|"
        '
        'IdMatchNoMoreWarningLlbl
        '
        Me.IdMatchNoMoreWarningLlbl.AutoSize = True
        Me.IdMatchNoMoreWarningLlbl.LinkColor = System.Drawing.Color.Red
        Me.IdMatchNoMoreWarningLlbl.Location = New System.Drawing.Point(101, 23)
        Me.IdMatchNoMoreWarningLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.IdMatchNoMoreWarningLlbl.Name = "IdMatchNoMoreWarningLlbl"
        Me.IdMatchNoMoreWarningLlbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.IdMatchNoMoreWarningLlbl.Size = New System.Drawing.Size(118, 18)
        Me.IdMatchNoMoreWarningLlbl.TabIndex = 8
        Me.IdMatchNoMoreWarningLlbl.TabStop = True
        Me.IdMatchNoMoreWarningLlbl.Text = "Don't warn me anymore"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(219, 23)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Label3.Size = New System.Drawing.Size(9, 18)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "|"
        '
        'IdMatchHelpLbl
        '
        Me.IdMatchHelpLbl.ActiveLinkColor = System.Drawing.Color.Teal
        Me.IdMatchHelpLbl.AutoSize = True
        Me.IdMatchHelpLbl.LinkColor = System.Drawing.Color.Red
        Me.IdMatchHelpLbl.Location = New System.Drawing.Point(228, 23)
        Me.IdMatchHelpLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.IdMatchHelpLbl.Name = "IdMatchHelpLbl"
        Me.IdMatchHelpLbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.IdMatchHelpLbl.Size = New System.Drawing.Size(29, 18)
        Me.IdMatchHelpLbl.TabIndex = 7
        Me.IdMatchHelpLbl.TabStop = True
        Me.IdMatchHelpLbl.Text = "Help"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.LicenceWarningPnlContainer)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(876, 88)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Licence"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'LicenceWarningPnlContainer
        '
        Me.LicenceWarningPnlContainer.AutoSize = True
        Me.LicenceWarningPnlContainer.BackColor = System.Drawing.Color.PapayaWhip
        Me.LicenceWarningPnlContainer.ColumnCount = 3
        Me.LicenceWarningPnlContainer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.LicenceWarningPnlContainer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LicenceWarningPnlContainer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LicenceWarningPnlContainer.Controls.Add(Me.Panel4, 0, 0)
        Me.LicenceWarningPnlContainer.Controls.Add(Me.LicenceWarningPnl, 2, 0)
        Me.LicenceWarningPnlContainer.Controls.Add(Me.CloseLicenceWarningBtn, 1, 0)
        Me.LicenceWarningPnlContainer.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LicenceWarningPnlContainer.Location = New System.Drawing.Point(0, 42)
        Me.LicenceWarningPnlContainer.Margin = New System.Windows.Forms.Padding(0)
        Me.LicenceWarningPnlContainer.Name = "LicenceWarningPnlContainer"
        Me.LicenceWarningPnlContainer.RowCount = 1
        Me.LicenceWarningPnlContainer.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LicenceWarningPnlContainer.Size = New System.Drawing.Size(876, 46)
        Me.LicenceWarningPnlContainer.TabIndex = 16
        '
        'Panel4
        '
        Me.Panel4.AutoSize = True
        Me.Panel4.BackColor = System.Drawing.Color.Orange
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(4, 46)
        Me.Panel4.TabIndex = 33
        '
        'LicenceWarningPnl
        '
        Me.LicenceWarningPnl.AutoSize = True
        Me.LicenceWarningPnl.BackColor = System.Drawing.Color.PapayaWhip
        Me.LicenceWarningPnl.Controls.Add(Me.LicenceExpiryWarningLbl)
        Me.LicenceWarningPnl.Controls.Add(Me.CheckLicenceLbl)
        Me.LicenceWarningPnl.Controls.Add(Me.Label5)
        Me.LicenceWarningPnl.Controls.Add(Me.OrderLicenceLbl)
        Me.LicenceWarningPnl.Controls.Add(Me.Label2)
        Me.LicenceWarningPnl.Controls.Add(Me.CloseLicenceWarningLbl)
        Me.LicenceWarningPnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.LicenceWarningPnl.Location = New System.Drawing.Point(23, 0)
        Me.LicenceWarningPnl.Margin = New System.Windows.Forms.Padding(0)
        Me.LicenceWarningPnl.Name = "LicenceWarningPnl"
        Me.LicenceWarningPnl.Padding = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.LicenceWarningPnl.Size = New System.Drawing.Size(853, 46)
        Me.LicenceWarningPnl.TabIndex = 15
        '
        'LicenceExpiryWarningLbl
        '
        Me.LicenceExpiryWarningLbl.AutoSize = True
        Me.LicenceWarningPnl.SetFlowBreak(Me.LicenceExpiryWarningLbl, True)
        Me.LicenceExpiryWarningLbl.Location = New System.Drawing.Point(0, 5)
        Me.LicenceExpiryWarningLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.LicenceExpiryWarningLbl.Name = "LicenceExpiryWarningLbl"
        Me.LicenceExpiryWarningLbl.Size = New System.Drawing.Size(135, 13)
        Me.LicenceExpiryWarningLbl.TabIndex = 2
        Me.LicenceExpiryWarningLbl.Text = "Your Licence expires soon."
        '
        'CheckLicenceLbl
        '
        Me.CheckLicenceLbl.AutoSize = True
        Me.CheckLicenceLbl.LinkColor = System.Drawing.Color.Red
        Me.CheckLicenceLbl.Location = New System.Drawing.Point(0, 23)
        Me.CheckLicenceLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckLicenceLbl.Name = "CheckLicenceLbl"
        Me.CheckLicenceLbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.CheckLicenceLbl.Size = New System.Drawing.Size(95, 18)
        Me.CheckLicenceLbl.TabIndex = 5
        Me.CheckLicenceLbl.TabStop = True
        Me.CheckLicenceLbl.Text = "Check my Licence"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(95, 23)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = "Label5"
        Me.Label5.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Label5.Size = New System.Drawing.Size(9, 18)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "|"
        '
        'OrderLicenceLbl
        '
        Me.OrderLicenceLbl.ActiveLinkColor = System.Drawing.Color.Teal
        Me.OrderLicenceLbl.AutoSize = True
        Me.OrderLicenceLbl.LinkColor = System.Drawing.Color.Red
        Me.OrderLicenceLbl.Location = New System.Drawing.Point(104, 23)
        Me.OrderLicenceLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.OrderLicenceLbl.Name = "OrderLicenceLbl"
        Me.OrderLicenceLbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.OrderLicenceLbl.Size = New System.Drawing.Size(212, 18)
        Me.OrderLicenceLbl.TabIndex = 7
        Me.OrderLicenceLbl.TabStop = True
        Me.OrderLicenceLbl.Text = "I Cannot Allow that to Happen Please Help!"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(316, 23)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Label2.Size = New System.Drawing.Size(9, 18)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "|"
        '
        'CloseLicenceWarningLbl
        '
        Me.CloseLicenceWarningLbl.ActiveLinkColor = System.Drawing.Color.Teal
        Me.CloseLicenceWarningLbl.AutoSize = True
        Me.CloseLicenceWarningLbl.LinkColor = System.Drawing.Color.Red
        Me.CloseLicenceWarningLbl.Location = New System.Drawing.Point(325, 23)
        Me.CloseLicenceWarningLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.CloseLicenceWarningLbl.Name = "CloseLicenceWarningLbl"
        Me.CloseLicenceWarningLbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.CloseLicenceWarningLbl.Size = New System.Drawing.Size(22, 18)
        Me.CloseLicenceWarningLbl.TabIndex = 9
        Me.CloseLicenceWarningLbl.TabStop = True
        Me.CloseLicenceWarningLbl.Text = "OK"
        '
        'CloseLicenceWarningBtn
        '
        Me.CloseLicenceWarningBtn.BackColor = System.Drawing.Color.PapayaWhip
        Me.CloseLicenceWarningBtn.BackgroundImage = My.Resources.Resources.Close_Error
        Me.CloseLicenceWarningBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.CloseLicenceWarningBtn.DisabledImage = Nothing
        Me.CloseLicenceWarningBtn.FlatAppearance.BorderColor = System.Drawing.Color.PapayaWhip
        Me.CloseLicenceWarningBtn.FlatAppearance.BorderSize = 0
        Me.CloseLicenceWarningBtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PapayaWhip
        Me.CloseLicenceWarningBtn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.PapayaWhip
        Me.CloseLicenceWarningBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CloseLicenceWarningBtn.ForeColor = System.Drawing.Color.Teal
        Me.CloseLicenceWarningBtn.HoverImage = My.Resources.Resources.Close_Error_Hover
        Me.CloseLicenceWarningBtn.Location = New System.Drawing.Point(7, 3)
        Me.CloseLicenceWarningBtn.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.CloseLicenceWarningBtn.Name = "CloseLicenceWarningBtn"
        Me.CloseLicenceWarningBtn.Size = New System.Drawing.Size(16, 16)
        Me.CloseLicenceWarningBtn.StandardImage = My.Resources.Resources.Close_Error
        Me.CloseLicenceWarningBtn.SyncFlatAppearanceBackColors = True
        Me.CloseLicenceWarningBtn.TabIndex = 17
        Me.CloseLicenceWarningBtn.UseVisualStyleBackColor = False
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.NewVersionPnlContainer)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(876, 88)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Updates"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'NewVersionPnlContainer
        '
        Me.NewVersionPnlContainer.AutoSize = True
        Me.NewVersionPnlContainer.BackColor = System.Drawing.Color.AliceBlue
        Me.NewVersionPnlContainer.ColumnCount = 4
        Me.NewVersionPnlContainer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.NewVersionPnlContainer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.NewVersionPnlContainer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.NewVersionPnlContainer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.NewVersionPnlContainer.Controls.Add(Me.Panel5, 0, 0)
        Me.NewVersionPnlContainer.Controls.Add(Me.NewVersionPnl, 2, 0)
        Me.NewVersionPnlContainer.Controls.Add(Me.NewVersionCloseBtn, 1, 0)
        Me.NewVersionPnlContainer.Controls.Add(Me.UpdatePB, 3, 0)
        Me.NewVersionPnlContainer.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.NewVersionPnlContainer.Location = New System.Drawing.Point(0, 4)
        Me.NewVersionPnlContainer.Margin = New System.Windows.Forms.Padding(0)
        Me.NewVersionPnlContainer.Name = "NewVersionPnlContainer"
        Me.NewVersionPnlContainer.RowCount = 1
        Me.NewVersionPnlContainer.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.NewVersionPnlContainer.Size = New System.Drawing.Size(876, 84)
        Me.NewVersionPnlContainer.TabIndex = 10
        '
        'Panel5
        '
        Me.Panel5.AutoSize = True
        Me.Panel5.BackColor = System.Drawing.Color.Teal
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(4, 84)
        Me.Panel5.TabIndex = 34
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
        Me.NewVersionPnl.Controls.Add(Me.UpdateSeparatorLbl2)
        Me.NewVersionPnl.Controls.Add(Me.IgnoreThisVersionLlbl)
        Me.NewVersionPnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.NewVersionPnl.Location = New System.Drawing.Point(23, 0)
        Me.NewVersionPnl.Margin = New System.Windows.Forms.Padding(0)
        Me.NewVersionPnl.Name = "NewVersionPnl"
        Me.NewVersionPnl.Padding = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.NewVersionPnl.Size = New System.Drawing.Size(793, 84)
        Me.NewVersionPnl.TabIndex = 15
        '
        'UpdateStatusLbl
        '
        Me.UpdateStatusLbl.AutoSize = True
        Me.UpdateStatusLbl.Location = New System.Drawing.Point(0, 5)
        Me.UpdateStatusLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.UpdateStatusLbl.Name = "UpdateStatusLbl"
        Me.UpdateStatusLbl.Size = New System.Drawing.Size(50, 13)
        Me.UpdateStatusLbl.TabIndex = 2
        Me.UpdateStatusLbl.Text = "Message"
        '
        'WhatsNewLlbl
        '
        Me.WhatsNewLlbl.ActiveLinkColor = System.Drawing.Color.Teal
        Me.WhatsNewLlbl.AutoSize = True
        Me.WhatsNewLlbl.LinkColor = System.Drawing.Color.Teal
        Me.WhatsNewLlbl.Location = New System.Drawing.Point(50, 5)
        Me.WhatsNewLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.WhatsNewLlbl.Name = "WhatsNewLlbl"
        Me.WhatsNewLlbl.Size = New System.Drawing.Size(69, 13)
        Me.WhatsNewLlbl.TabIndex = 7
        Me.WhatsNewLlbl.TabStop = True
        Me.WhatsNewLlbl.Text = "What's new?"
        '
        'FlowBreakerLbl
        '
        Me.FlowBreakerLbl.AutoSize = True
        Me.NewVersionPnl.SetFlowBreak(Me.FlowBreakerLbl, True)
        Me.FlowBreakerLbl.Location = New System.Drawing.Point(119, 10)
        Me.FlowBreakerLbl.Margin = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.FlowBreakerLbl.Name = "FlowBreakerLbl"
        Me.FlowBreakerLbl.Size = New System.Drawing.Size(0, 13)
        Me.FlowBreakerLbl.TabIndex = 16
        '
        'UpdateDetailsLbl
        '
        Me.UpdateDetailsLbl.AutoSize = True
        Me.NewVersionPnl.SetFlowBreak(Me.UpdateDetailsLbl, True)
        Me.UpdateDetailsLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UpdateDetailsLbl.Location = New System.Drawing.Point(0, 25)
        Me.UpdateDetailsLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.UpdateDetailsLbl.Name = "UpdateDetailsLbl"
        Me.UpdateDetailsLbl.Size = New System.Drawing.Size(34, 12)
        Me.UpdateDetailsLbl.TabIndex = 10
        Me.UpdateDetailsLbl.Text = "Details"
        '
        'UpdateDownloadBgLlbl
        '
        Me.UpdateDownloadBgLlbl.AutoSize = True
        Me.UpdateDownloadBgLlbl.LinkColor = System.Drawing.Color.Teal
        Me.UpdateDownloadBgLlbl.Location = New System.Drawing.Point(0, 43)
        Me.UpdateDownloadBgLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.UpdateDownloadBgLlbl.Name = "UpdateDownloadBgLlbl"
        Me.UpdateDownloadBgLlbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.UpdateDownloadBgLlbl.Size = New System.Drawing.Size(144, 18)
        Me.UpdateDownloadBgLlbl.TabIndex = 11
        Me.UpdateDownloadBgLlbl.TabStop = True
        Me.UpdateDownloadBgLlbl.Text = "Download in the background"
        '
        'UpdateInstallNowLlbl
        '
        Me.UpdateInstallNowLlbl.AutoSize = True
        Me.UpdateInstallNowLlbl.LinkColor = System.Drawing.Color.Teal
        Me.UpdateInstallNowLlbl.Location = New System.Drawing.Point(144, 43)
        Me.UpdateInstallNowLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.UpdateInstallNowLlbl.Name = "UpdateInstallNowLlbl"
        Me.UpdateInstallNowLlbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.UpdateInstallNowLlbl.Size = New System.Drawing.Size(59, 18)
        Me.UpdateInstallNowLlbl.TabIndex = 1
        Me.UpdateInstallNowLlbl.TabStop = True
        Me.UpdateInstallNowLlbl.Text = "Install Now"
        '
        'UpdateRetryDownloadLlbl
        '
        Me.UpdateRetryDownloadLlbl.AutoSize = True
        Me.UpdateRetryDownloadLlbl.LinkColor = System.Drawing.Color.Teal
        Me.UpdateRetryDownloadLlbl.Location = New System.Drawing.Point(203, 43)
        Me.UpdateRetryDownloadLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.UpdateRetryDownloadLlbl.Name = "UpdateRetryDownloadLlbl"
        Me.UpdateRetryDownloadLlbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.UpdateRetryDownloadLlbl.Size = New System.Drawing.Size(32, 18)
        Me.UpdateRetryDownloadLlbl.TabIndex = 12
        Me.UpdateRetryDownloadLlbl.TabStop = True
        Me.UpdateRetryDownloadLlbl.Text = "Retry"
        '
        'UpdateRetryCheckLlbl
        '
        Me.UpdateRetryCheckLlbl.AutoSize = True
        Me.UpdateRetryCheckLlbl.LinkColor = System.Drawing.Color.Teal
        Me.UpdateRetryCheckLlbl.Location = New System.Drawing.Point(235, 43)
        Me.UpdateRetryCheckLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.UpdateRetryCheckLlbl.Name = "UpdateRetryCheckLlbl"
        Me.UpdateRetryCheckLlbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.UpdateRetryCheckLlbl.Size = New System.Drawing.Size(32, 18)
        Me.UpdateRetryCheckLlbl.TabIndex = 13
        Me.UpdateRetryCheckLlbl.TabStop = True
        Me.UpdateRetryCheckLlbl.Text = "Retry"
        '
        'UpdateSeparatorLbl
        '
        Me.UpdateSeparatorLbl.AutoSize = True
        Me.UpdateSeparatorLbl.Location = New System.Drawing.Point(267, 43)
        Me.UpdateSeparatorLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.UpdateSeparatorLbl.Name = "UpdateSeparatorLbl"
        Me.UpdateSeparatorLbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.UpdateSeparatorLbl.Size = New System.Drawing.Size(9, 18)
        Me.UpdateSeparatorLbl.TabIndex = 9
        Me.UpdateSeparatorLbl.Text = "|"
        '
        'UpdateInstallLaterLlbl
        '
        Me.UpdateInstallLaterLlbl.AutoSize = True
        Me.UpdateInstallLaterLlbl.LinkColor = System.Drawing.Color.Teal
        Me.UpdateInstallLaterLlbl.Location = New System.Drawing.Point(276, 43)
        Me.UpdateInstallLaterLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.UpdateInstallLaterLlbl.Name = "UpdateInstallLaterLlbl"
        Me.UpdateInstallLaterLlbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.UpdateInstallLaterLlbl.Size = New System.Drawing.Size(136, 18)
        Me.UpdateInstallLaterLlbl.TabIndex = 5
        Me.UpdateInstallLaterLlbl.TabStop = True
        Me.UpdateInstallLaterLlbl.Text = "Install after I close DalbeTra"
        '
        'UpdateAutoInstallSetupLlbl
        '
        Me.UpdateAutoInstallSetupLlbl.AutoSize = True
        Me.UpdateAutoInstallSetupLlbl.LinkColor = System.Drawing.Color.Teal
        Me.UpdateAutoInstallSetupLlbl.Location = New System.Drawing.Point(412, 43)
        Me.UpdateAutoInstallSetupLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.UpdateAutoInstallSetupLlbl.Name = "UpdateAutoInstallSetupLlbl"
        Me.UpdateAutoInstallSetupLlbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.UpdateAutoInstallSetupLlbl.Size = New System.Drawing.Size(168, 18)
        Me.UpdateAutoInstallSetupLlbl.TabIndex = 8
        Me.UpdateAutoInstallSetupLlbl.TabStop = True
        Me.UpdateAutoInstallSetupLlbl.Text = "Setup auto-install and notifications"
        '
        'UpdateIgnoreLlbl
        '
        Me.UpdateIgnoreLlbl.AutoSize = True
        Me.UpdateIgnoreLlbl.LinkColor = System.Drawing.Color.Teal
        Me.UpdateIgnoreLlbl.Location = New System.Drawing.Point(580, 43)
        Me.UpdateIgnoreLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.UpdateIgnoreLlbl.Name = "UpdateIgnoreLlbl"
        Me.UpdateIgnoreLlbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.UpdateIgnoreLlbl.Size = New System.Drawing.Size(89, 18)
        Me.UpdateIgnoreLlbl.TabIndex = 14
        Me.UpdateIgnoreLlbl.TabStop = True
        Me.UpdateIgnoreLlbl.Text = "Regretfully ignore"
        '
        'UpdateCancelLlbl
        '
        Me.UpdateCancelLlbl.AutoSize = True
        Me.UpdateCancelLlbl.LinkColor = System.Drawing.Color.Teal
        Me.UpdateCancelLlbl.Location = New System.Drawing.Point(669, 43)
        Me.UpdateCancelLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.UpdateCancelLlbl.Name = "UpdateCancelLlbl"
        Me.UpdateCancelLlbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.UpdateCancelLlbl.Size = New System.Drawing.Size(40, 18)
        Me.UpdateCancelLlbl.TabIndex = 15
        Me.UpdateCancelLlbl.TabStop = True
        Me.UpdateCancelLlbl.Text = "Cancel"
        '
        'UpdateSeparatorLbl2
        '
        Me.UpdateSeparatorLbl2.AutoSize = True
        Me.UpdateSeparatorLbl2.Location = New System.Drawing.Point(709, 43)
        Me.UpdateSeparatorLbl2.Margin = New System.Windows.Forms.Padding(0)
        Me.UpdateSeparatorLbl2.Name = "UpdateSeparatorLbl2"
        Me.UpdateSeparatorLbl2.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.UpdateSeparatorLbl2.Size = New System.Drawing.Size(9, 18)
        Me.UpdateSeparatorLbl2.TabIndex = 17
        Me.UpdateSeparatorLbl2.Text = "|"
        '
        'IgnoreThisVersionLlbl
        '
        Me.IgnoreThisVersionLlbl.AutoSize = True
        Me.IgnoreThisVersionLlbl.LinkColor = System.Drawing.Color.Teal
        Me.IgnoreThisVersionLlbl.Location = New System.Drawing.Point(0, 61)
        Me.IgnoreThisVersionLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.IgnoreThisVersionLlbl.Name = "IgnoreThisVersionLlbl"
        Me.IgnoreThisVersionLlbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.IgnoreThisVersionLlbl.Size = New System.Drawing.Size(93, 18)
        Me.IgnoreThisVersionLlbl.TabIndex = 14
        Me.IgnoreThisVersionLlbl.TabStop = True
        Me.IgnoreThisVersionLlbl.Text = "Ignore this version"
        '
        'NewVersionCloseBtn
        '
        Me.NewVersionCloseBtn.BackColor = System.Drawing.Color.AliceBlue
        Me.NewVersionCloseBtn.BackgroundImage = My.Resources.Resources.Close_Information
        Me.NewVersionCloseBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.NewVersionCloseBtn.DisabledImage = Nothing
        Me.NewVersionCloseBtn.FlatAppearance.BorderColor = System.Drawing.Color.AliceBlue
        Me.NewVersionCloseBtn.FlatAppearance.BorderSize = 0
        Me.NewVersionCloseBtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.AliceBlue
        Me.NewVersionCloseBtn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.AliceBlue
        Me.NewVersionCloseBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NewVersionCloseBtn.ForeColor = System.Drawing.Color.Teal
        Me.NewVersionCloseBtn.HoverImage = My.Resources.Resources.Close_Information_hover
        Me.NewVersionCloseBtn.Location = New System.Drawing.Point(7, 3)
        Me.NewVersionCloseBtn.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.NewVersionCloseBtn.Name = "NewVersionCloseBtn"
        Me.NewVersionCloseBtn.Size = New System.Drawing.Size(16, 16)
        Me.NewVersionCloseBtn.StandardImage = My.Resources.Resources.Close_Information
        Me.NewVersionCloseBtn.SyncFlatAppearanceBackColors = True
        Me.NewVersionCloseBtn.TabIndex = 16
        Me.NewVersionCloseBtn.UseVisualStyleBackColor = False
        '
        'UpdatePB
        '
        Me.UpdatePB.Dock = System.Windows.Forms.DockStyle.Top
        Me.UpdatePB.Image = My.Resources.Resources.NewRelease
        Me.UpdatePB.Location = New System.Drawing.Point(816, 0)
        Me.UpdatePB.Margin = New System.Windows.Forms.Padding(0)
        Me.UpdatePB.Name = "UpdatePB"
        Me.UpdatePB.Size = New System.Drawing.Size(60, 60)
        Me.UpdatePB.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.UpdatePB.TabIndex = 17
        Me.UpdatePB.TabStop = False
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.CompatibilityWarningPnlContainer)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(876, 88)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Compatibility"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'CompatibilityWarningPnlContainer
        '
        Me.CompatibilityWarningPnlContainer.AutoSize = True
        Me.CompatibilityWarningPnlContainer.BackColor = System.Drawing.Color.PapayaWhip
        Me.CompatibilityWarningPnlContainer.ColumnCount = 3
        Me.CompatibilityWarningPnlContainer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.CompatibilityWarningPnlContainer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CompatibilityWarningPnlContainer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.CompatibilityWarningPnlContainer.Controls.Add(Me.Panel6, 0, 0)
        Me.CompatibilityWarningPnlContainer.Controls.Add(Me.CompatibilityWarningPnl, 2, 0)
        Me.CompatibilityWarningPnlContainer.Controls.Add(Me.CloseCompatibilityBtn, 1, 0)
        Me.CompatibilityWarningPnlContainer.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CompatibilityWarningPnlContainer.Location = New System.Drawing.Point(0, 52)
        Me.CompatibilityWarningPnlContainer.Margin = New System.Windows.Forms.Padding(0)
        Me.CompatibilityWarningPnlContainer.Name = "CompatibilityWarningPnlContainer"
        Me.CompatibilityWarningPnlContainer.RowCount = 1
        Me.CompatibilityWarningPnlContainer.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.CompatibilityWarningPnlContainer.Size = New System.Drawing.Size(876, 36)
        Me.CompatibilityWarningPnlContainer.TabIndex = 17
        '
        'Panel6
        '
        Me.Panel6.AutoSize = True
        Me.Panel6.BackColor = System.Drawing.Color.Orange
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(4, 36)
        Me.Panel6.TabIndex = 33
        '
        'CompatibilityWarningPnl
        '
        Me.CompatibilityWarningPnl.AutoSize = True
        Me.CompatibilityWarningPnl.BackColor = System.Drawing.Color.PapayaWhip
        Me.CompatibilityWarningPnl.Controls.Add(Me.Label6)
        Me.CompatibilityWarningPnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.CompatibilityWarningPnl.Location = New System.Drawing.Point(23, 0)
        Me.CompatibilityWarningPnl.Margin = New System.Windows.Forms.Padding(0)
        Me.CompatibilityWarningPnl.Name = "CompatibilityWarningPnl"
        Me.CompatibilityWarningPnl.Padding = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.CompatibilityWarningPnl.Size = New System.Drawing.Size(853, 36)
        Me.CompatibilityWarningPnl.TabIndex = 15
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.CompatibilityWarningPnl.SetFlowBreak(Me.Label6, True)
        Me.Label6.Location = New System.Drawing.Point(0, 5)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(740, 26)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = resources.GetString("Label6.Text")
        '
        'CloseCompatibilityBtn
        '
        Me.CloseCompatibilityBtn.BackColor = System.Drawing.Color.PapayaWhip
        Me.CloseCompatibilityBtn.BackgroundImage = My.Resources.Resources.Close_Error
        Me.CloseCompatibilityBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.CloseCompatibilityBtn.DisabledImage = Nothing
        Me.CloseCompatibilityBtn.FlatAppearance.BorderColor = System.Drawing.Color.PapayaWhip
        Me.CloseCompatibilityBtn.FlatAppearance.BorderSize = 0
        Me.CloseCompatibilityBtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PapayaWhip
        Me.CloseCompatibilityBtn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.PapayaWhip
        Me.CloseCompatibilityBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CloseCompatibilityBtn.ForeColor = System.Drawing.Color.Teal
        Me.CloseCompatibilityBtn.HoverImage = My.Resources.Resources.Close_Error_Hover
        Me.CloseCompatibilityBtn.Location = New System.Drawing.Point(7, 3)
        Me.CloseCompatibilityBtn.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.CloseCompatibilityBtn.Name = "CloseCompatibilityBtn"
        Me.CloseCompatibilityBtn.Size = New System.Drawing.Size(16, 16)
        Me.CloseCompatibilityBtn.StandardImage = My.Resources.Resources.Close_Error
        Me.CloseCompatibilityBtn.SyncFlatAppearanceBackColors = True
        Me.CloseCompatibilityBtn.TabIndex = 17
        Me.CloseCompatibilityBtn.UseVisualStyleBackColor = False
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.EmptyBoardHelpPnlContainer)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(876, 88)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "EmptyBoardHelp"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'EmptyBoardHelpPnlContainer
        '
        Me.EmptyBoardHelpPnlContainer.AutoSize = True
        Me.EmptyBoardHelpPnlContainer.BackColor = System.Drawing.Color.AliceBlue
        Me.EmptyBoardHelpPnlContainer.ColumnCount = 3
        Me.EmptyBoardHelpPnlContainer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.EmptyBoardHelpPnlContainer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.EmptyBoardHelpPnlContainer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.EmptyBoardHelpPnlContainer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.EmptyBoardHelpPnlContainer.Controls.Add(Me.Panel1, 0, 0)
        Me.EmptyBoardHelpPnlContainer.Controls.Add(Me.FlowLayoutPanel3, 2, 0)
        Me.EmptyBoardHelpPnlContainer.Controls.Add(Me.CloseEmptyBoardHelpBtn, 1, 0)
        Me.EmptyBoardHelpPnlContainer.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.EmptyBoardHelpPnlContainer.Location = New System.Drawing.Point(0, 34)
        Me.EmptyBoardHelpPnlContainer.Margin = New System.Windows.Forms.Padding(0)
        Me.EmptyBoardHelpPnlContainer.Name = "EmptyBoardHelpPnlContainer"
        Me.EmptyBoardHelpPnlContainer.RowCount = 1
        Me.EmptyBoardHelpPnlContainer.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.EmptyBoardHelpPnlContainer.Size = New System.Drawing.Size(876, 54)
        Me.EmptyBoardHelpPnlContainer.TabIndex = 11
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.BackColor = System.Drawing.Color.Teal
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(4, 54)
        Me.Panel1.TabIndex = 34
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.AutoSize = True
        Me.FlowLayoutPanel3.Controls.Add(Me.Label7)
        Me.FlowLayoutPanel3.Controls.Add(Me.Label9)
        Me.FlowLayoutPanel3.Controls.Add(Me.HelpWithBoardsLlbl)
        Me.FlowLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(23, 0)
        Me.FlowLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Padding = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(853, 54)
        Me.FlowLayoutPanel3.TabIndex = 15
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(0, 5)
        Me.Label7.Margin = New System.Windows.Forms.Padding(0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(632, 26)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Add Elements to the Board by drag and dropping Views or Layout from the tree or r" & _
            "ight clicking the area where you want to add them." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "When dragging, use Sh" & _
            "ift and/or Alt keys to see layout options."
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.FlowLayoutPanel3.SetFlowBreak(Me.Label9, True)
        Me.Label9.Location = New System.Drawing.Point(632, 10)
        Me.Label9.Margin = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(0, 13)
        Me.Label9.TabIndex = 16
        '
        'HelpWithBoardsLlbl
        '
        Me.HelpWithBoardsLlbl.AutoSize = True
        Me.HelpWithBoardsLlbl.LinkColor = System.Drawing.Color.Teal
        Me.HelpWithBoardsLlbl.Location = New System.Drawing.Point(0, 31)
        Me.HelpWithBoardsLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.HelpWithBoardsLlbl.Name = "HelpWithBoardsLlbl"
        Me.HelpWithBoardsLlbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.HelpWithBoardsLlbl.Size = New System.Drawing.Size(87, 18)
        Me.HelpWithBoardsLlbl.TabIndex = 12
        Me.HelpWithBoardsLlbl.TabStop = True
        Me.HelpWithBoardsLlbl.Text = "Help with Boards"
        '
        'CloseEmptyBoardHelpBtn
        '
        Me.CloseEmptyBoardHelpBtn.BackColor = System.Drawing.Color.AliceBlue
        Me.CloseEmptyBoardHelpBtn.BackgroundImage = My.Resources.Resources.Close_Information
        Me.CloseEmptyBoardHelpBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.CloseEmptyBoardHelpBtn.DisabledImage = Nothing
        Me.CloseEmptyBoardHelpBtn.FlatAppearance.BorderColor = System.Drawing.Color.AliceBlue
        Me.CloseEmptyBoardHelpBtn.FlatAppearance.BorderSize = 0
        Me.CloseEmptyBoardHelpBtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.AliceBlue
        Me.CloseEmptyBoardHelpBtn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.AliceBlue
        Me.CloseEmptyBoardHelpBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CloseEmptyBoardHelpBtn.ForeColor = System.Drawing.Color.Teal
        Me.CloseEmptyBoardHelpBtn.HoverImage = My.Resources.Resources.Close_Information_hover
        Me.CloseEmptyBoardHelpBtn.Location = New System.Drawing.Point(7, 3)
        Me.CloseEmptyBoardHelpBtn.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.CloseEmptyBoardHelpBtn.Name = "CloseEmptyBoardHelpBtn"
        Me.CloseEmptyBoardHelpBtn.Size = New System.Drawing.Size(16, 16)
        Me.CloseEmptyBoardHelpBtn.StandardImage = My.Resources.Resources.Close_Information
        Me.CloseEmptyBoardHelpBtn.SyncFlatAppearanceBackColors = True
        Me.CloseEmptyBoardHelpBtn.TabIndex = 16
        Me.CloseEmptyBoardHelpBtn.UseVisualStyleBackColor = False
        '
        'MainSS
        '
        Me.MainSS.BackColor = System.Drawing.SystemColors.ControlDark
        Me.MainSS.DaytoDay = System.Drawing.SystemColors.ControlDark
        Me.MainSS.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.MainSS.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.MainSS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.JumpStartLlbl, Me.IdMatchBtn, Me.IdMatchSeparator, Me.Trig_Grid_SelectCbx, Me.Trig_Grid_FilterCBx, Me.ViewerTriggersSeparator, Me.Trig_3D_IsolateCbx, Me.Trig_3D_ReframeCbx, Me.Trig_3D_SelectCbx, Me.ViewerStatusSeparator, Me.ViewerStatusLbl})
        Me.MainSS.Location = New System.Drawing.Point(0, 452)
        Me.MainSS.Mood = DalbeTra.Api.Gui.Mood.DaytoDay
        Me.MainSS.Name = "MainSS"
        Me.MainSS.Size = New System.Drawing.Size(1150, 25)
        Me.MainSS.TabIndex = 13
        Me.MainSS.Text = "ColorMoodStrip1"
        '
        'JumpStartLlbl
        '
        Me.JumpStartLlbl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.JumpStartLlbl.IsLink = True
        Me.JumpStartLlbl.LinkColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.JumpStartLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.JumpStartLlbl.Name = "JumpStartLlbl"
        Me.JumpStartLlbl.Size = New System.Drawing.Size(276, 25)
        Me.JumpStartLlbl.Text = "Need More Help? Try our 'Jump Start' walk through"
        Me.JumpStartLlbl.Visible = False
        Me.JumpStartLlbl.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        'IdMatchBtn
        '
        Me.IdMatchBtn.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.IdMatchBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IdMatchBtn.Image = My.Resources.Resources.IDMatch
        Me.IdMatchBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IdMatchBtn.Margin = New System.Windows.Forms.Padding(0)
        Me.IdMatchBtn.Name = "IdMatchBtn"
        Me.IdMatchBtn.Size = New System.Drawing.Size(23, 25)
        Me.IdMatchBtn.Text = "Id Match"
        Me.IdMatchBtn.ToolTipText = "Edit Current Id Match"
        '
        'IdMatchSeparator
        '
        Me.IdMatchSeparator.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.IdMatchSeparator.Margin = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.IdMatchSeparator.Name = "IdMatchSeparator"
        Me.IdMatchSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'Trig_Grid_SelectCbx
        '
        Me.Trig_Grid_SelectCbx.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.Trig_Grid_SelectCbx.AutoToolTip = False
        Me.Trig_Grid_SelectCbx.Checked = True
        Me.Trig_Grid_SelectCbx.CheckOnClick = True
        Me.Trig_Grid_SelectCbx.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Trig_Grid_SelectCbx.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Trig_Grid_SelectCbx.Image = My.Resources.Resources.TriggerGridSelect_White
        Me.Trig_Grid_SelectCbx.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Trig_Grid_SelectCbx.Margin = New System.Windows.Forms.Padding(0)
        Me.Trig_Grid_SelectCbx.Name = "Trig_Grid_SelectCbx"
        Me.Trig_Grid_SelectCbx.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.Trig_Grid_SelectCbx.Size = New System.Drawing.Size(23, 25)
        Me.Trig_Grid_SelectCbx.Text = "Auto Select Grid"
        Me.Trig_Grid_SelectCbx.ToolTipText = "Viewer (3d) -> View (Grid)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT matching rows in the grid on viewer se" & _
            "lection."
        '
        'Trig_Grid_FilterCBx
        '
        Me.Trig_Grid_FilterCBx.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.Trig_Grid_FilterCBx.AutoToolTip = False
        Me.Trig_Grid_FilterCBx.Checked = True
        Me.Trig_Grid_FilterCBx.CheckOnClick = True
        Me.Trig_Grid_FilterCBx.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Trig_Grid_FilterCBx.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Trig_Grid_FilterCBx.Image = My.Resources.Resources.TriggerGrid_White
        Me.Trig_Grid_FilterCBx.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Trig_Grid_FilterCBx.Margin = New System.Windows.Forms.Padding(0)
        Me.Trig_Grid_FilterCBx.Name = "Trig_Grid_FilterCBx"
        Me.Trig_Grid_FilterCBx.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.Trig_Grid_FilterCBx.Size = New System.Drawing.Size(23, 25)
        Me.Trig_Grid_FilterCBx.Text = "Auto Filter Grid"
        Me.Trig_Grid_FilterCBx.ToolTipText = "Viewer (3d) -> View (Grid)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FILTER matching rows in the grid on viewer se" & _
            "lection."
        '
        'ViewerTriggersSeparator
        '
        Me.ViewerTriggersSeparator.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ViewerTriggersSeparator.Margin = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.ViewerTriggersSeparator.Name = "ViewerTriggersSeparator"
        Me.ViewerTriggersSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'Trig_3D_IsolateCbx
        '
        Me.Trig_3D_IsolateCbx.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.Trig_3D_IsolateCbx.AutoToolTip = False
        Me.Trig_3D_IsolateCbx.CheckOnClick = True
        Me.Trig_3D_IsolateCbx.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Trig_3D_IsolateCbx.Image = My.Resources.Resources.TriggerIsolate_White
        Me.Trig_3D_IsolateCbx.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Trig_3D_IsolateCbx.Margin = New System.Windows.Forms.Padding(0)
        Me.Trig_3D_IsolateCbx.Name = "Trig_3D_IsolateCbx"
        Me.Trig_3D_IsolateCbx.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.Trig_3D_IsolateCbx.Size = New System.Drawing.Size(23, 25)
        Me.Trig_3D_IsolateCbx.Text = "Auto Hide Unselected"
        Me.Trig_3D_IsolateCbx.ToolTipText = "View (Grid) -> Viewer (3d)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ISOLATE matching objects in viewer on view selection." & _
            Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(hides non selected)"
        '
        'Trig_3D_ReframeCbx
        '
        Me.Trig_3D_ReframeCbx.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.Trig_3D_ReframeCbx.AutoToolTip = False
        Me.Trig_3D_ReframeCbx.CheckOnClick = True
        Me.Trig_3D_ReframeCbx.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Trig_3D_ReframeCbx.Image = My.Resources.Resources.TriggerReframe_White
        Me.Trig_3D_ReframeCbx.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Trig_3D_ReframeCbx.Margin = New System.Windows.Forms.Padding(0)
        Me.Trig_3D_ReframeCbx.Name = "Trig_3D_ReframeCbx"
        Me.Trig_3D_ReframeCbx.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.Trig_3D_ReframeCbx.Size = New System.Drawing.Size(23, 25)
        Me.Trig_3D_ReframeCbx.Text = "Auto Reframe 3D"
        Me.Trig_3D_ReframeCbx.ToolTipText = "View (Grid) -> Viewer (3d)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "REFRAME on selected objects in viewer on view " & _
            "selection."
        '
        'Trig_3D_SelectCbx
        '
        Me.Trig_3D_SelectCbx.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.Trig_3D_SelectCbx.AutoToolTip = False
        Me.Trig_3D_SelectCbx.Checked = True
        Me.Trig_3D_SelectCbx.CheckOnClick = True
        Me.Trig_3D_SelectCbx.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Trig_3D_SelectCbx.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Trig_3D_SelectCbx.Image = My.Resources.Resources.Trigger3D_White
        Me.Trig_3D_SelectCbx.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Trig_3D_SelectCbx.Margin = New System.Windows.Forms.Padding(0)
        Me.Trig_3D_SelectCbx.Name = "Trig_3D_SelectCbx"
        Me.Trig_3D_SelectCbx.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.Trig_3D_SelectCbx.Size = New System.Drawing.Size(23, 25)
        Me.Trig_3D_SelectCbx.Text = "Auto Select 3D"
        Me.Trig_3D_SelectCbx.ToolTipText = "View (Grid) -> Viewer (3d)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT matching objects in viewer on view selecti" & _
            "on."
        '
        'ViewerStatusSeparator
        '
        Me.ViewerStatusSeparator.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ViewerStatusSeparator.Margin = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.ViewerStatusSeparator.Name = "ViewerStatusSeparator"
        Me.ViewerStatusSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'ViewerStatusLbl
        '
        Me.ViewerStatusLbl.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ViewerStatusLbl.ForeColor = System.Drawing.SystemColors.Window
        Me.ViewerStatusLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.ViewerStatusLbl.Name = "ViewerStatusLbl"
        Me.ViewerStatusLbl.Size = New System.Drawing.Size(112, 25)
        Me.ViewerStatusLbl.Text = "No Viewer Selection"
        '
        'IndexCM
        '
        Me.IndexCM.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IndexStatsMI, Me.MatchResetMI, Me.ToolStripSeparator2, Me.MatchConfigureMI})
        Me.IndexCM.Name = "ContextMenuStrip1"
        Me.IndexCM.Size = New System.Drawing.Size(132, 76)
        '
        'IndexStatsMI
        '
        Me.IndexStatsMI.Name = "IndexStatsMI"
        Me.IndexStatsMI.Size = New System.Drawing.Size(131, 22)
        Me.IndexStatsMI.Text = "Index Stats"
        '
        'MatchResetMI
        '
        Me.MatchResetMI.Image = My.Resources.Resources.Reset
        Me.MatchResetMI.Name = "MatchResetMI"
        Me.MatchResetMI.Size = New System.Drawing.Size(131, 22)
        Me.MatchResetMI.Text = "Reset"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(128, 6)
        '
        'MatchConfigureMI
        '
        Me.MatchConfigureMI.Name = "MatchConfigureMI"
        Me.MatchConfigureMI.Size = New System.Drawing.Size(131, 22)
        Me.MatchConfigureMI.Text = "Configure"
        '
        'DalbeTraControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.MainSC)
        Me.Controls.Add(Me.MainSS)
        Me.DoubleBuffered = True
        Me.Name = "DalbeTraControl"
        Me.Size = New System.Drawing.Size(1150, 477)
        Me.LicencePickerCM.ResumeLayout(False)
        Me.ReframeCM.ResumeLayout(False)
        Me.MainSC.Panel1.ResumeLayout(False)
        Me.MainSC.Panel1.PerformLayout()
        Me.MainSC.Panel2.ResumeLayout(False)
        Me.MainSC.Panel2.PerformLayout()
        CType(Me.MainSC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainSC.ResumeLayout(False)
        Me.AppBrandPnl.ResumeLayout(False)
        Me.AppBrandPnl.PerformLayout()
        CType(Me.AppBrandPB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TreeSearchPnl.ResumeLayout(False)
        Me.TreeSearchPnl.PerformLayout()
        Me.SourceManagerTS.ResumeLayout(False)
        Me.SourceManagerTS.PerformLayout()
        Me.DataPanel.ResumeLayout(False)
        Me.DataPanel.PerformLayout()
        Me.CanvasPnl.Panel1.ResumeLayout(False)
        Me.CanvasPnl.Panel2.ResumeLayout(False)
        CType(Me.CanvasPnl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CanvasPnl.ResumeLayout(False)
        Me.EmptyBoardPnl.ResumeLayout(False)
        Me.EmptyBoardPnl.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.CanvasEditBanner.ResumeLayout(False)
        Me.CanvasEditBanner.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.MainFBHost.ResumeLayout(False)
        Me.MainFBHost.PerformLayout()
        Me.ToolStripsTlyt.ResumeLayout(False)
        Me.ToolStripsTlyt.PerformLayout()
        Me.MainTS.ResumeLayout(False)
        Me.MainTS.PerformLayout()
        Me.MessagesTab.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.MatchWarningPnlContainer.ResumeLayout(False)
        Me.MatchWarningPnlContainer.PerformLayout()
        Me.MatchWarningPnl.ResumeLayout(False)
        Me.MatchWarningPnl.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.LicenceWarningPnlContainer.ResumeLayout(False)
        Me.LicenceWarningPnlContainer.PerformLayout()
        Me.LicenceWarningPnl.ResumeLayout(False)
        Me.LicenceWarningPnl.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.NewVersionPnlContainer.ResumeLayout(False)
        Me.NewVersionPnlContainer.PerformLayout()
        Me.NewVersionPnl.ResumeLayout(False)
        Me.NewVersionPnl.PerformLayout()
        CType(Me.UpdatePB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.CompatibilityWarningPnlContainer.ResumeLayout(False)
        Me.CompatibilityWarningPnlContainer.PerformLayout()
        Me.CompatibilityWarningPnl.ResumeLayout(False)
        Me.CompatibilityWarningPnl.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.EmptyBoardHelpPnlContainer.ResumeLayout(False)
        Me.EmptyBoardHelpPnlContainer.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel3.PerformLayout()
        Me.MainSS.ResumeLayout(False)
        Me.MainSS.PerformLayout()
        Me.IndexCM.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region

End Class
End Namespace
