Namespace DalbeTra.Api.Gui
Partial Class LayoutConfigurationUF
    Inherits DalbeTraLicensedForm

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LayoutConfigurationUF))
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ColumnsDG = New DalbeTra.Api.Gui.DalbeTraGridView()
        Me.TopTS = New System.Windows.Forms.ToolStrip()
        Me.TopBtn = New System.Windows.Forms.ToolStripButton()
        Me.UpMI = New System.Windows.Forms.ToolStripButton()
        Me.DownMI = New System.Windows.Forms.ToolStripButton()
        Me.BottomBtn = New System.Windows.Forms.ToolStripButton()
        Me.SuzeGb = New System.Windows.Forms.GroupBox()
        Me.PreferredWidthNud = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.AutoSizeFlyt = New System.Windows.Forms.FlowLayoutPanel()
        Me.AutoSizeCB = New System.Windows.Forms.ComboBox()
        Me.HelpAutoSizeBtn = New DalbeTra.Api.Gui.HelpButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.FormatSepPnl = New System.Windows.Forms.Panel()
        Me.FormatGb = New System.Windows.Forms.GroupBox()
        Me.ColorOptionsTylt = New System.Windows.Forms.TableLayoutPanel()
        Me.ColorLayoutCB = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.HideTextCbx = New System.Windows.Forms.CheckBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BackColorPnl = New System.Windows.Forms.Panel()
        Me.BackColorBtn = New DalbeTra.Api.Gui.ColorButton()
        Me.FilterIconPB = New System.Windows.Forms.PictureBox()
        Me.DefineFilterBtn = New System.Windows.Forms.LinkLabel()
        Me.ColorSep = New System.Windows.Forms.Label()
        Me.ResetColorBtn = New System.Windows.Forms.LinkLabel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.AlignmentCb = New System.Windows.Forms.ComboBox()
        Me.AlignmentLlbl = New System.Windows.Forms.Label()
        Me.CellFormatPnl = New System.Windows.Forms.Panel()
        Me.FormatFLyt = New System.Windows.Forms.FlowLayoutPanel()
        Me.DisplayFormatTb = New System.Windows.Forms.TextBox()
        Me.HelpFormatBtn = New DalbeTra.Api.Gui.HelpButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.BoldFontCBx = New System.Windows.Forms.CheckBox()
        Me.WrapTextCBx = New System.Windows.Forms.CheckBox()
        Me.TypeSepPnl = New System.Windows.Forms.Panel()
        Me.TypeGb = New System.Windows.Forms.GroupBox()
        Me.UseSwitchEditorCbx = New System.Windows.Forms.CheckBox()
        Me.UseToggleEditorCBx = New System.Windows.Forms.CheckBox()
        Me.LinkDisplayTextPnl = New System.Windows.Forms.TableLayoutPanel()
        Me.LinkDisplayTextTb = New DalbeTra.Api.Gui.TextBoxCue()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.IsHyperlinkCbx = New System.Windows.Forms.CheckBox()
        Me.IsImageCBx = New System.Windows.Forms.CheckBox()
        Me.TypeTB = New System.Windows.Forms.TextBox()
        Me.NameSepPnl = New System.Windows.Forms.Panel()
        Me.NameGb = New System.Windows.Forms.GroupBox()
        Me.HeadersGroupingPnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.GroupHeaderBtn = New System.Windows.Forms.LinkLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ClearHeadersGroupingBtn = New System.Windows.Forms.LinkLabel()
        Me.AliasTB = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.NameTB = New System.Windows.Forms.TextBox()
        Me.StyleSepPnl = New System.Windows.Forms.Panel()
        Me.InheritanceWarningPnl = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.WarningLbl = New System.Windows.Forms.Label()
        Me.OverrideStyleLbl = New System.Windows.Forms.LinkLabel()
        Me.ResetStyleLbl = New System.Windows.Forms.LinkLabel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ImportExportBtn = New System.Windows.Forms.ToolStripDropDownButton()
        Me.SaveBtn = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadBtn = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.NameLE = New DalbeTra.Api.Gui.LabelEditable()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.MainTC = New DalbeTra.Api.Gui.TablessControl()
        Me.ColumnsTP = New System.Windows.Forms.TabPage()
        Me.RowsTP = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.PreferredHeightPnl = New System.Windows.Forms.TableLayoutPanel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.PreferredHeightNud = New System.Windows.Forms.NumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.MinimumHeightNud = New System.Windows.Forms.NumericUpDown()
        Me.AutosizeRowsCBx = New System.Windows.Forms.CheckBox()
        Me.HeadersRowHeightPnl = New System.Windows.Forms.TableLayoutPanel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ColumnHeaderHeightNud = New System.Windows.Forms.NumericUpDown()
        Me.AutoSizeHeadersCBx = New System.Windows.Forms.CheckBox()
        Me.GroupsTP = New System.Windows.Forms.TabPage()
        Me.GroupingOptionsTlyt = New System.Windows.Forms.TableLayoutPanel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GroupBordersCBx = New System.Windows.Forms.CheckBox()
        Me.GroupedValuesVisibilityCB = New System.Windows.Forms.ComboBox()
        Me.NoGroupingTylt = New System.Windows.Forms.TableLayoutPanel()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GridCM = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.GroupHeadersMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.UngroupHeadersMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ClearGroupingsMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.LinePnl = New System.Windows.Forms.Panel()
        Me.LineColor = New System.Windows.Forms.Panel()
        Me.TCController = New DalbeTra.Api.Gui.TablessControlTree()
        Me.ShowDGC = New DalbeTra.Api.Gui.DataGridViewIconCheckboxColumn()
        Me.FreezDGC = New DalbeTra.Api.Gui.DataGridViewIconCheckboxColumn()
        Me.GroupValuesDGC = New DalbeTra.Api.Gui.DataGridViewIconCheckboxColumn()
        Me.NameDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.ColumnsDG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TopTS.SuspendLayout()
        Me.SuzeGb.SuspendLayout()
        CType(Me.PreferredWidthNud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AutoSizeFlyt.SuspendLayout()
        Me.FormatGb.SuspendLayout()
        Me.ColorOptionsTylt.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.BackColorPnl.SuspendLayout()
        CType(Me.FilterIconPB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CellFormatPnl.SuspendLayout()
        Me.FormatFLyt.SuspendLayout()
        Me.TypeGb.SuspendLayout()
        Me.LinkDisplayTextPnl.SuspendLayout()
        Me.NameGb.SuspendLayout()
        Me.HeadersGroupingPnl.SuspendLayout()
        Me.InheritanceWarningPnl.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.MainTC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainTC.SuspendLayout()
        Me.ColumnsTP.SuspendLayout()
        Me.RowsTP.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.PreferredHeightPnl.SuspendLayout()
        CType(Me.PreferredHeightNud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MinimumHeightNud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.HeadersRowHeightPnl.SuspendLayout()
        CType(Me.ColumnHeaderHeightNud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupsTP.SuspendLayout()
        Me.GroupingOptionsTlyt.SuspendLayout()
        Me.NoGroupingTylt.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GridCM.SuspendLayout()
        Me.LinePnl.SuspendLayout()
        Me.SuspendLayout()
        'SplitContainer1
        Me.SplitContainer1.BackColor = System.Drawing.SystemColors.Window
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Location = New System.Drawing.Point(10, 10)
        Me.SplitContainer1.Name = "SplitContainer1"
        'SplitContainer1.Panel1
        Me.SplitContainer1.Panel1.Controls.Add(Me.ColumnsDG)
        Me.SplitContainer1.Panel1.Controls.Add(Me.TopTS)
        'SplitContainer1.Panel2
        Me.SplitContainer1.Panel2.AutoScroll = True
        Me.SplitContainer1.Panel2.Controls.Add(Me.SuzeGb)
        Me.SplitContainer1.Panel2.Controls.Add(Me.FormatSepPnl)
        Me.SplitContainer1.Panel2.Controls.Add(Me.FormatGb)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TypeSepPnl)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TypeGb)
        Me.SplitContainer1.Panel2.Controls.Add(Me.NameSepPnl)
        Me.SplitContainer1.Panel2.Controls.Add(Me.NameGb)
        Me.SplitContainer1.Panel2.Controls.Add(Me.StyleSepPnl)
        Me.SplitContainer1.Panel2.Controls.Add(Me.InheritanceWarningPnl)
        Me.SplitContainer1.Panel2.Padding = New System.Windows.Forms.Padding(10, 25, 5, 5)
        Me.SplitContainer1.Size = New System.Drawing.Size(678, 600)
        Me.SplitContainer1.SplitterDistance = 377
        Me.SplitContainer1.TabIndex = 8
        'ColumnsDG
        Me.ColumnsDG.AllowUserToAddRows = False
        Me.ColumnsDG.AllowUserToDeleteRows = False
        Me.ColumnsDG.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ColumnsDG.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.ColumnsDG.BackgroundColor = System.Drawing.SystemColors.Window
        Me.ColumnsDG.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ColumnsDG.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleVertical
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColumnsDG.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.ColumnsDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ColumnsDG.ColumnHeadersVisible = False
        Me.ColumnsDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ShowDGC, Me.FreezDGC, Me.GroupValuesDGC, Me.NameDGC})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ColumnsDG.DefaultCellStyle = DataGridViewCellStyle3
        Me.ColumnsDG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ColumnsDG.GridColor = System.Drawing.Color.Gainsboro
        Me.ColumnsDG.Location = New System.Drawing.Point(0, 25)
        Me.ColumnsDG.ManualSort = DataGridViewManualSortMode.MultipleRows
        Me.ColumnsDG.Name = "ColumnsDG"
        Me.ColumnsDG.RaiseRestoreStateSelectionEvents = False
        Me.ColumnsDG.RowHeadersVisible = False
        Me.ColumnsDG.RowHeadersWidth = 25
        DataGridViewCellStyle4.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.ColumnsDG.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.ColumnsDG.RowTemplate.Height = 26
        Me.ColumnsDG.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ColumnsDG.Size = New System.Drawing.Size(377, 575)
        Me.ColumnsDG.TabIndex = 2
        'TopTS
        Me.TopTS.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TopTS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TopBtn, Me.UpMI, Me.DownMI, Me.BottomBtn})
        Me.TopTS.Location = New System.Drawing.Point(0, 0)
        Me.TopTS.Name = "TopTS"
        Me.TopTS.Size = New System.Drawing.Size(377, 25)
        Me.TopTS.TabIndex = 1
        Me.TopTS.TabStop = True
        Me.TopTS.Text = "TopTS"
        'TopBtn
        Me.TopBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TopBtn.Image = My.Resources.Resources.Top
        Me.TopBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TopBtn.Name = "TopBtn"
        Me.TopBtn.Size = New System.Drawing.Size(23, 22)
        Me.TopBtn.Text = "Move to Top"
        'UpMI
        Me.UpMI.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.UpMI.Image = My.Resources.Resources.Up
        Me.UpMI.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.UpMI.Name = "UpMI"
        Me.UpMI.Size = New System.Drawing.Size(23, 22)
        Me.UpMI.Text = "Move Up"
        'DownMI
        Me.DownMI.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DownMI.Image = My.Resources.Resources.Down
        Me.DownMI.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DownMI.Name = "DownMI"
        Me.DownMI.Size = New System.Drawing.Size(23, 22)
        Me.DownMI.Text = "Move Down"
        'BottomBtn
        Me.BottomBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BottomBtn.Image = My.Resources.Resources.Bottom
        Me.BottomBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BottomBtn.Name = "BottomBtn"
        Me.BottomBtn.Size = New System.Drawing.Size(23, 22)
        Me.BottomBtn.Text = "Move to Bottom"
        'SuzeGb
        Me.SuzeGb.AutoSize = True
        Me.SuzeGb.Controls.Add(Me.PreferredWidthNud)
        Me.SuzeGb.Controls.Add(Me.Label8)
        Me.SuzeGb.Controls.Add(Me.AutoSizeFlyt)
        Me.SuzeGb.Controls.Add(Me.Label7)
        Me.SuzeGb.Dock = System.Windows.Forms.DockStyle.Top
        Me.SuzeGb.Location = New System.Drawing.Point(10, 644)
        Me.SuzeGb.Name = "SuzeGb"
        Me.SuzeGb.Padding = New System.Windows.Forms.Padding(10, 5, 10, 10)
        Me.SuzeGb.Size = New System.Drawing.Size(265, 108)
        Me.SuzeGb.TabIndex = 33
        Me.SuzeGb.TabStop = False
        Me.SuzeGb.Text = "Size"
        'PreferredWidthNud
        Me.PreferredWidthNud.Dock = System.Windows.Forms.DockStyle.Top
        Me.PreferredWidthNud.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.PreferredWidthNud.Location = New System.Drawing.Point(10, 78)
        Me.PreferredWidthNud.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.PreferredWidthNud.MaximumSize = New System.Drawing.Size(80, 0)
        Me.PreferredWidthNud.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.PreferredWidthNud.Name = "PreferredWidthNud"
        Me.PreferredWidthNud.Size = New System.Drawing.Size(80, 20)
        Me.PreferredWidthNud.TabIndex = 6
        Me.PreferredWidthNud.Value = New Decimal(New Integer() {1, 0, 0, -2147483648})
        'Label8
        Me.Label8.AutoSize = True
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(10, 56)
        Me.Label8.Margin = New System.Windows.Forms.Padding(3)
        Me.Label8.Name = "Label8"
        Me.Label8.Padding = New System.Windows.Forms.Padding(0, 7, 0, 2)
        Me.Label8.Size = New System.Drawing.Size(81, 22)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "Preferred Width"
        'AutoSizeFlyt
        Me.AutoSizeFlyt.AutoSize = True
        Me.AutoSizeFlyt.Controls.Add(Me.AutoSizeCB)
        Me.AutoSizeFlyt.Controls.Add(Me.HelpAutoSizeBtn)
        Me.AutoSizeFlyt.Dock = System.Windows.Forms.DockStyle.Top
        Me.AutoSizeFlyt.Location = New System.Drawing.Point(10, 33)
        Me.AutoSizeFlyt.Name = "AutoSizeFlyt"
        Me.AutoSizeFlyt.Size = New System.Drawing.Size(245, 23)
        Me.AutoSizeFlyt.TabIndex = 23
        'AutoSizeCB
        Me.AutoSizeCB.Dock = System.Windows.Forms.DockStyle.Top
        Me.AutoSizeCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AutoSizeCB.FormattingEnabled = True
        Me.AutoSizeCB.Location = New System.Drawing.Point(0, 0)
        Me.AutoSizeCB.Margin = New System.Windows.Forms.Padding(0)
        Me.AutoSizeCB.MaximumSize = New System.Drawing.Size(200, 0)
        Me.AutoSizeCB.Name = "AutoSizeCB"
        Me.AutoSizeCB.Size = New System.Drawing.Size(200, 21)
        Me.AutoSizeCB.TabIndex = 5
        'HelpAutoSizeBtn
        Me.HelpAutoSizeBtn.BackgroundImage = CType(resources.GetObject("HelpAutoSizeBtn.BackgroundImage"), System.Drawing.Image)
        Me.HelpAutoSizeBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.HelpAutoSizeBtn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.HelpAutoSizeBtn.DisabledImage = Nothing
        Me.HelpAutoSizeBtn.FlatAppearance.BorderColor = System.Drawing.SystemColors.Window
        Me.HelpAutoSizeBtn.FlatAppearance.BorderSize = 0
        Me.HelpAutoSizeBtn.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Window
        Me.HelpAutoSizeBtn.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Window
        Me.HelpAutoSizeBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.HelpAutoSizeBtn.HelpDescription = ""
        Me.HelpAutoSizeBtn.HelpTopic = Nothing
        Me.HelpAutoSizeBtn.HoverImage = CType(resources.GetObject("HelpAutoSizeBtn.HoverImage"), System.Drawing.Image)
        Me.HelpAutoSizeBtn.Location = New System.Drawing.Point(200, 0)
        Me.HelpAutoSizeBtn.Margin = New System.Windows.Forms.Padding(0)
        Me.HelpAutoSizeBtn.Name = "HelpAutoSizeBtn"
        Me.HelpAutoSizeBtn.Size = New System.Drawing.Size(23, 23)
        Me.HelpAutoSizeBtn.StandardImage = CType(resources.GetObject("HelpAutoSizeBtn.StandardImage"), System.Drawing.Image)
        Me.HelpAutoSizeBtn.SyncFlatAppearanceBackColors = True
        Me.HelpAutoSizeBtn.TabIndex = 4
        Me.HelpAutoSizeBtn.UseVisualStyleBackColor = True
        'Label7
        Me.Label7.AutoSize = True
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(10, 18)
        Me.Label7.Margin = New System.Windows.Forms.Padding(3)
        Me.Label7.Name = "Label7"
        Me.Label7.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.Label7.Size = New System.Drawing.Size(52, 15)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Auto Size"
        'FormatSepPnl
        Me.FormatSepPnl.AutoSize = True
        Me.FormatSepPnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.FormatSepPnl.Location = New System.Drawing.Point(10, 636)
        Me.FormatSepPnl.Name = "FormatSepPnl"
        Me.FormatSepPnl.Padding = New System.Windows.Forms.Padding(0, 8, 0, 0)
        Me.FormatSepPnl.Size = New System.Drawing.Size(265, 8)
        Me.FormatSepPnl.TabIndex = 36
        'FormatGb
        Me.FormatGb.AutoSize = True
        Me.FormatGb.Controls.Add(Me.ColorOptionsTylt)
        Me.FormatGb.Controls.Add(Me.FlowLayoutPanel1)
        Me.FormatGb.Controls.Add(Me.Label15)
        Me.FormatGb.Controls.Add(Me.AlignmentCb)
        Me.FormatGb.Controls.Add(Me.AlignmentLlbl)
        Me.FormatGb.Controls.Add(Me.CellFormatPnl)
        Me.FormatGb.Dock = System.Windows.Forms.DockStyle.Top
        Me.FormatGb.Location = New System.Drawing.Point(10, 379)
        Me.FormatGb.Name = "FormatGb"
        Me.FormatGb.Padding = New System.Windows.Forms.Padding(10, 5, 10, 10)
        Me.FormatGb.Size = New System.Drawing.Size(265, 257)
        Me.FormatGb.TabIndex = 32
        Me.FormatGb.TabStop = False
        Me.FormatGb.Text = "Format"
        'ColorOptionsTylt
        Me.ColorOptionsTylt.AutoSize = True
        Me.ColorOptionsTylt.ColumnCount = 2
        Me.ColorOptionsTylt.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ColorOptionsTylt.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ColorOptionsTylt.Controls.Add(Me.ColorLayoutCB, 1, 0)
        Me.ColorOptionsTylt.Controls.Add(Me.Label4, 0, 0)
        Me.ColorOptionsTylt.Controls.Add(Me.HideTextCbx, 0, 1)
        Me.ColorOptionsTylt.Dock = System.Windows.Forms.DockStyle.Top
        Me.ColorOptionsTylt.Location = New System.Drawing.Point(10, 187)
        Me.ColorOptionsTylt.Name = "ColorOptionsTylt"
        Me.ColorOptionsTylt.Padding = New System.Windows.Forms.Padding(20, 10, 0, 0)
        Me.ColorOptionsTylt.RowCount = 2
        Me.ColorOptionsTylt.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ColorOptionsTylt.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ColorOptionsTylt.Size = New System.Drawing.Size(245, 60)
        Me.ColorOptionsTylt.TabIndex = 27
        'ColorLayoutCB
        Me.ColorLayoutCB.Dock = System.Windows.Forms.DockStyle.Top
        Me.ColorLayoutCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ColorLayoutCB.FormattingEnabled = True
        Me.ColorLayoutCB.Location = New System.Drawing.Point(59, 11)
        Me.ColorLayoutCB.Margin = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.ColorLayoutCB.MaximumSize = New System.Drawing.Size(200, 0)
        Me.ColorLayoutCB.Name = "ColorLayoutCB"
        Me.ColorLayoutCB.Size = New System.Drawing.Size(186, 21)
        Me.ColorLayoutCB.TabIndex = 4
        'Label4
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label4.Location = New System.Drawing.Point(20, 16)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Layout"
        'HideTextCbx
        Me.HideTextCbx.AutoSize = True
        Me.ColorOptionsTylt.SetColumnSpan(Me.HideTextCbx, 2)
        Me.HideTextCbx.Location = New System.Drawing.Point(23, 35)
        Me.HideTextCbx.Name = "HideTextCbx"
        Me.HideTextCbx.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.HideTextCbx.Size = New System.Drawing.Size(74, 22)
        Me.HideTextCbx.TabIndex = 1
        Me.HideTextCbx.Text = "Color Only"
        Me.HideTextCbx.UseVisualStyleBackColor = True
        'FlowLayoutPanel1
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.Controls.Add(Me.Label3)
        Me.FlowLayoutPanel1.Controls.Add(Me.BackColorPnl)
        Me.FlowLayoutPanel1.Controls.Add(Me.FilterIconPB)
        Me.FlowLayoutPanel1.Controls.Add(Me.DefineFilterBtn)
        Me.FlowLayoutPanel1.Controls.Add(Me.ColorSep)
        Me.FlowLayoutPanel1.Controls.Add(Me.ResetColorBtn)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(10, 170)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(245, 17)
        Me.FlowLayoutPanel1.TabIndex = 29
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(0, 1)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0, 1, 3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Background"
        'BackColorPnl
        Me.BackColorPnl.AutoSize = True
        Me.BackColorPnl.BackColor = System.Drawing.SystemColors.ControlDark
        Me.BackColorPnl.Controls.Add(Me.BackColorBtn)
        Me.BackColorPnl.Location = New System.Drawing.Point(68, 0)
        Me.BackColorPnl.Margin = New System.Windows.Forms.Padding(0)
        Me.BackColorPnl.Name = "BackColorPnl"
        Me.BackColorPnl.Padding = New System.Windows.Forms.Padding(1)
        Me.BackColorPnl.Size = New System.Drawing.Size(17, 17)
        Me.BackColorPnl.TabIndex = 6
        'BackColorBtn
        Me.BackColorBtn.FlatAppearance.BorderSize = 0
        Me.BackColorBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BackColorBtn.Location = New System.Drawing.Point(0, 0)
        Me.BackColorBtn.Margin = New System.Windows.Forms.Padding(0)
        Me.BackColorBtn.Name = "BackColorBtn"
        Me.BackColorBtn.Size = New System.Drawing.Size(16, 16)
        Me.BackColorBtn.TabIndex = 2
        Me.BackColorBtn.UseVisualStyleBackColor = True
        'FilterIconPB
        Me.FilterIconPB.Image = My.Resources.Resources.ColorGrid
        Me.FilterIconPB.Location = New System.Drawing.Point(85, 0)
        Me.FilterIconPB.Margin = New System.Windows.Forms.Padding(0)
        Me.FilterIconPB.Name = "FilterIconPB"
        Me.FilterIconPB.Size = New System.Drawing.Size(16, 16)
        Me.FilterIconPB.TabIndex = 0
        Me.FilterIconPB.TabStop = False
        'DefineFilterBtn
        Me.DefineFilterBtn.AutoSize = True
        Me.DefineFilterBtn.LinkColor = System.Drawing.Color.Teal
        Me.DefineFilterBtn.Location = New System.Drawing.Point(104, 1)
        Me.DefineFilterBtn.Margin = New System.Windows.Forms.Padding(3, 1, 0, 0)
        Me.DefineFilterBtn.Name = "DefineFilterBtn"
        Me.DefineFilterBtn.Size = New System.Drawing.Size(68, 13)
        Me.DefineFilterBtn.TabIndex = 1
        Me.DefineFilterBtn.TabStop = True
        Me.DefineFilterBtn.Text = "Define Rules"
        'ColorSep
        Me.ColorSep.AutoSize = True
        Me.ColorSep.Location = New System.Drawing.Point(172, 1)
        Me.ColorSep.Margin = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.ColorSep.Name = "ColorSep"
        Me.ColorSep.Size = New System.Drawing.Size(9, 13)
        Me.ColorSep.TabIndex = 5
        Me.ColorSep.Text = "|"
        'ResetColorBtn
        Me.ResetColorBtn.AutoSize = True
        Me.ResetColorBtn.LinkColor = System.Drawing.Color.Teal
        Me.ResetColorBtn.Location = New System.Drawing.Point(181, 1)
        Me.ResetColorBtn.Margin = New System.Windows.Forms.Padding(0, 1, 3, 0)
        Me.ResetColorBtn.Name = "ResetColorBtn"
        Me.ResetColorBtn.Size = New System.Drawing.Size(35, 13)
        Me.ResetColorBtn.TabIndex = 4
        Me.ResetColorBtn.TabStop = True
        Me.ResetColorBtn.Text = "Reset"
        'Label15
        Me.Label15.AutoSize = True
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(10, 148)
        Me.Label15.Margin = New System.Windows.Forms.Padding(3)
        Me.Label15.Name = "Label15"
        Me.Label15.Padding = New System.Windows.Forms.Padding(0, 7, 0, 2)
        Me.Label15.Size = New System.Drawing.Size(147, 22)
        Me.Label15.TabIndex = 25
        Me.Label15.Text = "Color && Conditional Formatting"
        'AlignmentCb
        Me.AlignmentCb.Dock = System.Windows.Forms.DockStyle.Top
        Me.AlignmentCb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AlignmentCb.FormattingEnabled = True
        Me.AlignmentCb.Location = New System.Drawing.Point(10, 127)
        Me.AlignmentCb.Margin = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.AlignmentCb.MaximumSize = New System.Drawing.Size(200, 0)
        Me.AlignmentCb.Name = "AlignmentCb"
        Me.AlignmentCb.Size = New System.Drawing.Size(200, 21)
        Me.AlignmentCb.TabIndex = 3
        'AlignmentLlbl
        Me.AlignmentLlbl.AutoSize = True
        Me.AlignmentLlbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.AlignmentLlbl.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.AlignmentLlbl.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.AlignmentLlbl.Location = New System.Drawing.Point(10, 105)
        Me.AlignmentLlbl.Margin = New System.Windows.Forms.Padding(3)
        Me.AlignmentLlbl.Name = "AlignmentLlbl"
        Me.AlignmentLlbl.Padding = New System.Windows.Forms.Padding(0, 7, 0, 2)
        Me.AlignmentLlbl.Size = New System.Drawing.Size(53, 22)
        Me.AlignmentLlbl.TabIndex = 18
        Me.AlignmentLlbl.Text = "Alignment"
        'CellFormatPnl
        Me.CellFormatPnl.AutoSize = True
        Me.CellFormatPnl.Controls.Add(Me.FormatFLyt)
        Me.CellFormatPnl.Controls.Add(Me.Label6)
        Me.CellFormatPnl.Controls.Add(Me.BoldFontCBx)
        Me.CellFormatPnl.Controls.Add(Me.WrapTextCBx)
        Me.CellFormatPnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.CellFormatPnl.Location = New System.Drawing.Point(10, 18)
        Me.CellFormatPnl.Margin = New System.Windows.Forms.Padding(0)
        Me.CellFormatPnl.Name = "CellFormatPnl"
        Me.CellFormatPnl.Size = New System.Drawing.Size(245, 87)
        Me.CellFormatPnl.TabIndex = 28
        'FormatFLyt
        Me.FormatFLyt.AutoSize = True
        Me.FormatFLyt.Controls.Add(Me.DisplayFormatTb)
        Me.FormatFLyt.Controls.Add(Me.HelpFormatBtn)
        Me.FormatFLyt.Dock = System.Windows.Forms.DockStyle.Top
        Me.FormatFLyt.Location = New System.Drawing.Point(0, 64)
        Me.FormatFLyt.Name = "FormatFLyt"
        Me.FormatFLyt.Size = New System.Drawing.Size(245, 23)
        Me.FormatFLyt.TabIndex = 22
        'DisplayFormatTb
        Me.DisplayFormatTb.Dock = System.Windows.Forms.DockStyle.Top
        Me.DisplayFormatTb.Location = New System.Drawing.Point(0, 1)
        Me.DisplayFormatTb.Margin = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.DisplayFormatTb.MaximumSize = New System.Drawing.Size(150, 20)
        Me.DisplayFormatTb.Name = "DisplayFormatTb"
        Me.DisplayFormatTb.Size = New System.Drawing.Size(150, 20)
        Me.DisplayFormatTb.TabIndex = 4
        'HelpFormatBtn
        Me.HelpFormatBtn.BackgroundImage = CType(resources.GetObject("HelpFormatBtn.BackgroundImage"), System.Drawing.Image)
        Me.HelpFormatBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.HelpFormatBtn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.HelpFormatBtn.DisabledImage = Nothing
        Me.HelpFormatBtn.FlatAppearance.BorderColor = System.Drawing.SystemColors.Window
        Me.HelpFormatBtn.FlatAppearance.BorderSize = 0
        Me.HelpFormatBtn.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Window
        Me.HelpFormatBtn.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Window
        Me.HelpFormatBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.HelpFormatBtn.HelpDescription = ""
        Me.HelpFormatBtn.HelpTopic = Nothing
        Me.HelpFormatBtn.HoverImage = CType(resources.GetObject("HelpFormatBtn.HoverImage"), System.Drawing.Image)
        Me.HelpFormatBtn.Location = New System.Drawing.Point(150, 0)
        Me.HelpFormatBtn.Margin = New System.Windows.Forms.Padding(0)
        Me.HelpFormatBtn.Name = "HelpFormatBtn"
        Me.HelpFormatBtn.Size = New System.Drawing.Size(23, 23)
        Me.HelpFormatBtn.StandardImage = CType(resources.GetObject("HelpFormatBtn.StandardImage"), System.Drawing.Image)
        Me.HelpFormatBtn.SyncFlatAppearanceBackColors = True
        Me.HelpFormatBtn.TabIndex = 5
        Me.HelpFormatBtn.UseVisualStyleBackColor = True
        'Label6
        Me.Label6.AutoSize = True
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(0, 42)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3)
        Me.Label6.Name = "Label6"
        Me.Label6.Padding = New System.Windows.Forms.Padding(0, 7, 0, 2)
        Me.Label6.Size = New System.Drawing.Size(76, 22)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Display Format"
        'BoldFontCBx
        Me.BoldFontCBx.AutoSize = True
        Me.BoldFontCBx.Dock = System.Windows.Forms.DockStyle.Top
        Me.BoldFontCBx.Location = New System.Drawing.Point(0, 21)
        Me.BoldFontCBx.Name = "BoldFontCBx"
        Me.BoldFontCBx.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.BoldFontCBx.Size = New System.Drawing.Size(245, 21)
        Me.BoldFontCBx.TabIndex = 21
        Me.BoldFontCBx.Text = "Bold Font"
        Me.BoldFontCBx.UseVisualStyleBackColor = True
        'WrapTextCBx
        Me.WrapTextCBx.AutoSize = True
        Me.WrapTextCBx.Dock = System.Windows.Forms.DockStyle.Top
        Me.WrapTextCBx.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.WrapTextCBx.Location = New System.Drawing.Point(0, 0)
        Me.WrapTextCBx.Name = "WrapTextCBx"
        Me.WrapTextCBx.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.WrapTextCBx.Size = New System.Drawing.Size(245, 21)
        Me.WrapTextCBx.TabIndex = 20
        Me.WrapTextCBx.Text = "Wrap text"
        Me.WrapTextCBx.UseVisualStyleBackColor = True
        'TypeSepPnl
        Me.TypeSepPnl.AutoSize = True
        Me.TypeSepPnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.TypeSepPnl.Location = New System.Drawing.Point(10, 371)
        Me.TypeSepPnl.Name = "TypeSepPnl"
        Me.TypeSepPnl.Padding = New System.Windows.Forms.Padding(0, 8, 0, 0)
        Me.TypeSepPnl.Size = New System.Drawing.Size(265, 8)
        Me.TypeSepPnl.TabIndex = 35
        'TypeGb
        Me.TypeGb.AutoSize = True
        Me.TypeGb.Controls.Add(Me.UseSwitchEditorCbx)
        Me.TypeGb.Controls.Add(Me.UseToggleEditorCBx)
        Me.TypeGb.Controls.Add(Me.LinkDisplayTextPnl)
        Me.TypeGb.Controls.Add(Me.IsHyperlinkCbx)
        Me.TypeGb.Controls.Add(Me.IsImageCBx)
        Me.TypeGb.Controls.Add(Me.TypeTB)
        Me.TypeGb.Dock = System.Windows.Forms.DockStyle.Top
        Me.TypeGb.Location = New System.Drawing.Point(10, 209)
        Me.TypeGb.Name = "TypeGb"
        Me.TypeGb.Padding = New System.Windows.Forms.Padding(10, 5, 10, 10)
        Me.TypeGb.Size = New System.Drawing.Size(265, 162)
        Me.TypeGb.TabIndex = 31
        Me.TypeGb.TabStop = False
        Me.TypeGb.Text = "Type"
        'UseSwitchEditorCbx
        Me.UseSwitchEditorCbx.AutoSize = True
        Me.UseSwitchEditorCbx.Dock = System.Windows.Forms.DockStyle.Top
        Me.UseSwitchEditorCbx.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.UseSwitchEditorCbx.Location = New System.Drawing.Point(10, 130)
        Me.UseSwitchEditorCbx.Name = "UseSwitchEditorCbx"
        Me.UseSwitchEditorCbx.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.UseSwitchEditorCbx.Size = New System.Drawing.Size(245, 22)
        Me.UseSwitchEditorCbx.TabIndex = 29
        Me.UseSwitchEditorCbx.Text = "Use Switch Editor"
        Me.UseSwitchEditorCbx.UseVisualStyleBackColor = True
        'UseToggleEditorCBx
        Me.UseToggleEditorCBx.AutoSize = True
        Me.UseToggleEditorCBx.Dock = System.Windows.Forms.DockStyle.Top
        Me.UseToggleEditorCBx.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.UseToggleEditorCBx.Location = New System.Drawing.Point(10, 108)
        Me.UseToggleEditorCBx.Name = "UseToggleEditorCBx"
        Me.UseToggleEditorCBx.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.UseToggleEditorCBx.Size = New System.Drawing.Size(245, 22)
        Me.UseToggleEditorCBx.TabIndex = 28
        Me.UseToggleEditorCBx.Text = "Use Toggle Editor"
        Me.UseToggleEditorCBx.UseVisualStyleBackColor = True
        'LinkDisplayTextPnl
        Me.LinkDisplayTextPnl.AutoSize = True
        Me.LinkDisplayTextPnl.ColumnCount = 2
        Me.LinkDisplayTextPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LinkDisplayTextPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LinkDisplayTextPnl.Controls.Add(Me.LinkDisplayTextTb, 1, 0)
        Me.LinkDisplayTextPnl.Controls.Add(Me.Label5, 0, 0)
        Me.LinkDisplayTextPnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.LinkDisplayTextPnl.Location = New System.Drawing.Point(10, 82)
        Me.LinkDisplayTextPnl.Name = "LinkDisplayTextPnl"
        Me.LinkDisplayTextPnl.Padding = New System.Windows.Forms.Padding(16, 0, 0, 0)
        Me.LinkDisplayTextPnl.RowCount = 1
        Me.LinkDisplayTextPnl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LinkDisplayTextPnl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LinkDisplayTextPnl.Size = New System.Drawing.Size(245, 26)
        Me.LinkDisplayTextPnl.TabIndex = 2
        Me.LinkDisplayTextPnl.Visible = False
        'LinkDisplayTextTb
        Me.LinkDisplayTextTb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LinkDisplayTextTb.Location = New System.Drawing.Point(63, 3)
        Me.LinkDisplayTextTb.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.LinkDisplayTextTb.Name = "LinkDisplayTextTb"
        Me.LinkDisplayTextTb.PlaceHolder = "Text or Column Name"
        Me.LinkDisplayTextTb.PlaceHolderOnFocus = False
        Me.LinkDisplayTextTb.Size = New System.Drawing.Size(179, 20)
        Me.LinkDisplayTextTb.TabIndex = 1
        'Label5
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label5.Location = New System.Drawing.Point(16, 6)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Link text"
        'IsHyperlinkCbx
        Me.IsHyperlinkCbx.AutoSize = True
        Me.IsHyperlinkCbx.Dock = System.Windows.Forms.DockStyle.Top
        Me.IsHyperlinkCbx.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.IsHyperlinkCbx.Location = New System.Drawing.Point(10, 60)
        Me.IsHyperlinkCbx.Name = "IsHyperlinkCbx"
        Me.IsHyperlinkCbx.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.IsHyperlinkCbx.Size = New System.Drawing.Size(245, 22)
        Me.IsHyperlinkCbx.TabIndex = 19
        Me.IsHyperlinkCbx.Text = "Is hyperlink"
        Me.IsHyperlinkCbx.UseVisualStyleBackColor = True
        'IsImageCBx
        Me.IsImageCBx.AutoSize = True
        Me.IsImageCBx.Dock = System.Windows.Forms.DockStyle.Top
        Me.IsImageCBx.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.IsImageCBx.Location = New System.Drawing.Point(10, 38)
        Me.IsImageCBx.Name = "IsImageCBx"
        Me.IsImageCBx.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.IsImageCBx.Size = New System.Drawing.Size(245, 22)
        Me.IsImageCBx.TabIndex = 24
        Me.IsImageCBx.Text = "Is Image"
        Me.IsImageCBx.UseVisualStyleBackColor = True
        'TypeTB
        Me.TypeTB.Dock = System.Windows.Forms.DockStyle.Top
        Me.TypeTB.Enabled = False
        Me.TypeTB.Location = New System.Drawing.Point(10, 18)
        Me.TypeTB.Name = "TypeTB"
        Me.TypeTB.Size = New System.Drawing.Size(245, 20)
        Me.TypeTB.TabIndex = 27
        'NameSepPnl
        Me.NameSepPnl.AutoSize = True
        Me.NameSepPnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.NameSepPnl.Location = New System.Drawing.Point(10, 201)
        Me.NameSepPnl.Name = "NameSepPnl"
        Me.NameSepPnl.Padding = New System.Windows.Forms.Padding(0, 8, 0, 0)
        Me.NameSepPnl.Size = New System.Drawing.Size(265, 8)
        Me.NameSepPnl.TabIndex = 34
        'NameGb
        Me.NameGb.AutoSize = True
        Me.NameGb.Controls.Add(Me.HeadersGroupingPnl)
        Me.NameGb.Controls.Add(Me.AliasTB)
        Me.NameGb.Controls.Add(Me.Label16)
        Me.NameGb.Controls.Add(Me.NameTB)
        Me.NameGb.Dock = System.Windows.Forms.DockStyle.Top
        Me.NameGb.Location = New System.Drawing.Point(10, 95)
        Me.NameGb.Name = "NameGb"
        Me.NameGb.Padding = New System.Windows.Forms.Padding(10, 5, 10, 10)
        Me.NameGb.Size = New System.Drawing.Size(265, 106)
        Me.NameGb.TabIndex = 30
        Me.NameGb.TabStop = False
        Me.NameGb.Text = "Name"
        'HeadersGroupingPnl
        Me.HeadersGroupingPnl.AutoSize = True
        Me.HeadersGroupingPnl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HeadersGroupingPnl.Controls.Add(Me.GroupHeaderBtn)
        Me.HeadersGroupingPnl.Controls.Add(Me.Label2)
        Me.HeadersGroupingPnl.Controls.Add(Me.ClearHeadersGroupingBtn)
        Me.HeadersGroupingPnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeadersGroupingPnl.Location = New System.Drawing.Point(10, 80)
        Me.HeadersGroupingPnl.Name = "HeadersGroupingPnl"
        Me.HeadersGroupingPnl.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.HeadersGroupingPnl.Size = New System.Drawing.Size(245, 16)
        Me.HeadersGroupingPnl.TabIndex = 30
        'GroupHeaderBtn
        Me.GroupHeaderBtn.ActiveLinkColor = System.Drawing.Color.Teal
        Me.GroupHeaderBtn.AutoSize = True
        Me.GroupHeaderBtn.LinkColor = System.Drawing.Color.Teal
        Me.GroupHeaderBtn.Location = New System.Drawing.Point(0, 2)
        Me.GroupHeaderBtn.Margin = New System.Windows.Forms.Padding(0)
        Me.GroupHeaderBtn.Name = "GroupHeaderBtn"
        Me.GroupHeaderBtn.Size = New System.Drawing.Size(79, 13)
        Me.GroupHeaderBtn.TabIndex = 10
        Me.GroupHeaderBtn.TabStop = True
        Me.GroupHeaderBtn.Text = "Group Headers"
        Me.GroupHeaderBtn.VisitedLinkColor = System.Drawing.Color.Teal
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(79, 3)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(9, 13)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "|"
        'ClearHeadersGroupingBtn
        Me.ClearHeadersGroupingBtn.ActiveLinkColor = System.Drawing.Color.Teal
        Me.ClearHeadersGroupingBtn.AutoSize = True
        Me.ClearHeadersGroupingBtn.LinkColor = System.Drawing.Color.Teal
        Me.ClearHeadersGroupingBtn.Location = New System.Drawing.Point(88, 2)
        Me.ClearHeadersGroupingBtn.Margin = New System.Windows.Forms.Padding(0)
        Me.ClearHeadersGroupingBtn.Name = "ClearHeadersGroupingBtn"
        Me.ClearHeadersGroupingBtn.Size = New System.Drawing.Size(120, 13)
        Me.ClearHeadersGroupingBtn.TabIndex = 11
        Me.ClearHeadersGroupingBtn.TabStop = True
        Me.ClearHeadersGroupingBtn.Text = "Clear Headers Grouping"
        Me.ClearHeadersGroupingBtn.VisitedLinkColor = System.Drawing.Color.Teal
        'AliasTB
        Me.AliasTB.AcceptsReturn = True
        Me.AliasTB.Dock = System.Windows.Forms.DockStyle.Top
        Me.AliasTB.Location = New System.Drawing.Point(10, 60)
        Me.AliasTB.MaximumSize = New System.Drawing.Size(300, 50)
        Me.AliasTB.Name = "AliasTB"
        Me.AliasTB.Size = New System.Drawing.Size(245, 20)
        Me.AliasTB.TabIndex = 28
        'Label16
        Me.Label16.AutoSize = True
        Me.Label16.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(10, 38)
        Me.Label16.Margin = New System.Windows.Forms.Padding(3)
        Me.Label16.Name = "Label16"
        Me.Label16.Padding = New System.Windows.Forms.Padding(0, 7, 0, 2)
        Me.Label16.Size = New System.Drawing.Size(127, 22)
        Me.Label16.TabIndex = 29
        Me.Label16.Text = "Alias && Headers Grouping"
        'NameTB
        Me.NameTB.Dock = System.Windows.Forms.DockStyle.Top
        Me.NameTB.Enabled = False
        Me.NameTB.Location = New System.Drawing.Point(10, 18)
        Me.NameTB.MaximumSize = New System.Drawing.Size(300, 50)
        Me.NameTB.Name = "NameTB"
        Me.NameTB.Size = New System.Drawing.Size(245, 20)
        Me.NameTB.TabIndex = 1
        Me.NameTB.Text = "New Column"
        'StyleSepPnl
        Me.StyleSepPnl.AutoSize = True
        Me.StyleSepPnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.StyleSepPnl.Location = New System.Drawing.Point(10, 87)
        Me.StyleSepPnl.Name = "StyleSepPnl"
        Me.StyleSepPnl.Padding = New System.Windows.Forms.Padding(0, 8, 0, 0)
        Me.StyleSepPnl.Size = New System.Drawing.Size(265, 8)
        Me.StyleSepPnl.TabIndex = 35
        'InheritanceWarningPnl
        Me.InheritanceWarningPnl.AutoSize = True
        Me.InheritanceWarningPnl.BackColor = System.Drawing.Color.AliceBlue
        Me.InheritanceWarningPnl.ColumnCount = 3
        Me.InheritanceWarningPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.InheritanceWarningPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.InheritanceWarningPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.InheritanceWarningPnl.Controls.Add(Me.Panel4, 0, 0)
        Me.InheritanceWarningPnl.Controls.Add(Me.FlowLayoutPanel3, 2, 0)
        Me.InheritanceWarningPnl.Controls.Add(Me.PictureBox2, 1, 0)
        Me.InheritanceWarningPnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.InheritanceWarningPnl.Location = New System.Drawing.Point(10, 25)
        Me.InheritanceWarningPnl.Margin = New System.Windows.Forms.Padding(0)
        Me.InheritanceWarningPnl.Name = "InheritanceWarningPnl"
        Me.InheritanceWarningPnl.RowCount = 1
        Me.InheritanceWarningPnl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.InheritanceWarningPnl.Size = New System.Drawing.Size(265, 62)
        Me.InheritanceWarningPnl.TabIndex = 37
        Me.InheritanceWarningPnl.Visible = False
        'Panel4
        Me.Panel4.AutoSize = True
        Me.Panel4.BackColor = System.Drawing.Color.Teal
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(4, 62)
        Me.Panel4.TabIndex = 33
        'FlowLayoutPanel3
        Me.FlowLayoutPanel3.AutoSize = True
        Me.FlowLayoutPanel3.Controls.Add(Me.WarningLbl)
        Me.FlowLayoutPanel3.Controls.Add(Me.OverrideStyleLbl)
        Me.FlowLayoutPanel3.Controls.Add(Me.ResetStyleLbl)
        Me.FlowLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(23, 0)
        Me.FlowLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Padding = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(242, 62)
        Me.FlowLayoutPanel3.TabIndex = 10
        'WarningLbl
        Me.WarningLbl.AutoSize = True
        Me.WarningLbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel3.SetFlowBreak(Me.WarningLbl, True)
        Me.WarningLbl.Location = New System.Drawing.Point(0, 5)
        Me.WarningLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.WarningLbl.Name = "WarningLbl"
        Me.WarningLbl.Size = New System.Drawing.Size(233, 39)
        Me.WarningLbl.TabIndex = 9
        Me.WarningLbl.Text = "The style is inherited from the parent pivoted field, changing values will impact " & _
    "other columns of the same group."
        'OverrideStyleLbl
        Me.OverrideStyleLbl.ActiveLinkColor = System.Drawing.Color.Teal
        Me.OverrideStyleLbl.AutoSize = True
        Me.OverrideStyleLbl.LinkColor = System.Drawing.Color.Teal
        Me.OverrideStyleLbl.Location = New System.Drawing.Point(0, 44)
        Me.OverrideStyleLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.OverrideStyleLbl.Name = "OverrideStyleLbl"
        Me.OverrideStyleLbl.Size = New System.Drawing.Size(102, 13)
        Me.OverrideStyleLbl.TabIndex = 10
        Me.OverrideStyleLbl.TabStop = True
        Me.OverrideStyleLbl.Text = "Override Individually"
        Me.OverrideStyleLbl.VisitedLinkColor = System.Drawing.Color.Teal
        'ResetStyleLbl
        Me.ResetStyleLbl.ActiveLinkColor = System.Drawing.Color.Teal
        Me.ResetStyleLbl.AutoSize = True
        Me.ResetStyleLbl.LinkColor = System.Drawing.Color.Teal
        Me.ResetStyleLbl.Location = New System.Drawing.Point(102, 44)
        Me.ResetStyleLbl.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ResetStyleLbl.Name = "ResetStyleLbl"
        Me.ResetStyleLbl.Size = New System.Drawing.Size(92, 13)
        Me.ResetStyleLbl.TabIndex = 11
        Me.ResetStyleLbl.TabStop = True
        Me.ResetStyleLbl.Text = "Reset parent style"
        Me.ResetStyleLbl.VisitedLinkColor = System.Drawing.Color.Teal
        'PictureBox2
        Me.PictureBox2.Image = My.Resources.Resources.Information
        Me.PictureBox2.Location = New System.Drawing.Point(7, 3)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 31
        Me.PictureBox2.TabStop = False
        'OKBtn
        Me.OKBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBtn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OKBtn.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OKBtn.Location = New System.Drawing.Point(695, 5)
        Me.OKBtn.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 1
        Me.OKBtn.Text = "&OK"
        Me.OKBtn.UseVisualStyleBackColor = True
        'ToolStrip2
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.Left
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportExportBtn})
        Me.ToolStrip2.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStrip2.Location = New System.Drawing.Point(3, 0)
        Me.ToolStrip2.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip2.Size = New System.Drawing.Size(32, 33)
        Me.ToolStrip2.TabIndex = 2
        Me.ToolStrip2.TabStop = True
        Me.ToolStrip2.Text = "ToolStrip2"
        'ImportExportBtn
        Me.ImportExportBtn.AutoToolTip = False
        Me.ImportExportBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ImportExportBtn.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveBtn, Me.LoadBtn})
        Me.ImportExportBtn.Image = My.Resources.Resources.ImportExport
        Me.ImportExportBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImportExportBtn.Name = "ImportExportBtn"
        Me.ImportExportBtn.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.ImportExportBtn.Size = New System.Drawing.Size(29, 30)
        Me.ImportExportBtn.Text = "I/O"
        'SaveBtn
        Me.SaveBtn.Name = "SaveBtn"
        Me.SaveBtn.Size = New System.Drawing.Size(162, 22)
        Me.SaveBtn.Text = "Save Layout As..."
        'LoadBtn
        Me.LoadBtn.Name = "LoadBtn"
        Me.LoadBtn.Size = New System.Drawing.Size(162, 22)
        Me.LoadBtn.Text = "Load Layout"
        'Panel3
        Me.Panel3.AutoSize = True
        Me.Panel3.Controls.Add(Me.NameLE)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel3.Size = New System.Drawing.Size(854, 51)
        Me.Panel3.TabIndex = 1
        'NameLE
        Me.NameLE.AutoSize = True
        Me.NameLE.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.NameLE.Dock = System.Windows.Forms.DockStyle.Top
        Me.NameLE.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameLE.ForeColor = System.Drawing.Color.Teal
        Me.NameLE.Location = New System.Drawing.Point(10, 10)
        Me.NameLE.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.NameLE.MaxAutoWidth = 300
        Me.NameLE.MinAutoWidth = 50
        Me.NameLE.Name = "NameLE"
        Me.NameLE.Size = New System.Drawing.Size(834, 31)
        Me.NameLE.TabIndex = 10
        Me.NameLE.Text = "Layout Name"
        'TableLayoutPanel1
        Me.TableLayoutPanel1.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.OKBtn, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ToolStrip2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CancelBtn, 3, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 672)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(854, 33)
        Me.TableLayoutPanel1.TabIndex = 3
        'CancelBtn
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CancelBtn.Location = New System.Drawing.Point(776, 5)
        Me.CancelBtn.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 3
        Me.CancelBtn.Text = "&Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        'MainTC
        Me.MainTC.Controls.Add(Me.ColumnsTP)
        Me.MainTC.Controls.Add(Me.RowsTP)
        Me.MainTC.Controls.Add(Me.GroupsTP)
        Me.MainTC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainTC.Location = New System.Drawing.Point(156, 52)
        Me.MainTC.Name = "MainTC"
        Me.MainTC.SelectedIndex = 0
        Me.MainTC.Size = New System.Drawing.Size(698, 620)
        Me.MainTC.TabIndex = 17
        'ColumnsTP
        Me.ColumnsTP.BackColor = System.Drawing.SystemColors.Window
        Me.ColumnsTP.Controls.Add(Me.SplitContainer1)
        Me.ColumnsTP.Location = New System.Drawing.Point(0, 0)
        Me.ColumnsTP.Name = "ColumnsTP"
        Me.ColumnsTP.Padding = New System.Windows.Forms.Padding(10)
        Me.ColumnsTP.Size = New System.Drawing.Size(698, 620)
        Me.ColumnsTP.TabIndex = 1
        Me.ColumnsTP.Text = "Columns"
        'RowsTP
        Me.RowsTP.BackColor = System.Drawing.SystemColors.Window
        Me.RowsTP.Controls.Add(Me.TableLayoutPanel3)
        Me.RowsTP.Controls.Add(Me.HeadersRowHeightPnl)
        Me.RowsTP.Controls.Add(Me.AutoSizeHeadersCBx)
        Me.RowsTP.Location = New System.Drawing.Point(0, 0)
        Me.RowsTP.Name = "RowsTP"
        Me.RowsTP.Padding = New System.Windows.Forms.Padding(10)
        Me.RowsTP.Size = New System.Drawing.Size(698, 620)
        Me.RowsTP.TabIndex = 0
        Me.RowsTP.Text = "Rows"
        'TableLayoutPanel3
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 72.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 597.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.PreferredHeightPnl, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label14, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.MinimumHeightNud, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.AutosizeRowsCBx, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(10, 56)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.Padding = New System.Windows.Forms.Padding(0, 15, 0, 0)
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(678, 64)
        Me.TableLayoutPanel3.TabIndex = 11
        'PreferredHeightPnl
        Me.PreferredHeightPnl.AutoSize = True
        Me.PreferredHeightPnl.ColumnCount = 2
        Me.PreferredHeightPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PreferredHeightPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.PreferredHeightPnl.Controls.Add(Me.Label10, 0, 0)
        Me.PreferredHeightPnl.Controls.Add(Me.PreferredHeightNud, 1, 0)
        Me.PreferredHeightPnl.Location = New System.Drawing.Point(162, 38)
        Me.PreferredHeightPnl.Margin = New System.Windows.Forms.Padding(0)
        Me.PreferredHeightPnl.Name = "PreferredHeightPnl"
        Me.PreferredHeightPnl.RowCount = 1
        Me.PreferredHeightPnl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PreferredHeightPnl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.PreferredHeightPnl.Size = New System.Drawing.Size(148, 26)
        Me.PreferredHeightPnl.TabIndex = 10
        'Label10
        Me.Label10.AutoSize = True
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label10.Location = New System.Drawing.Point(3, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(84, 26)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Preferred Height"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'PreferredHeightNud
        Me.PreferredHeightNud.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.PreferredHeightNud.Location = New System.Drawing.Point(93, 3)
        Me.PreferredHeightNud.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.PreferredHeightNud.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.PreferredHeightNud.Name = "PreferredHeightNud"
        Me.PreferredHeightNud.Size = New System.Drawing.Size(52, 20)
        Me.PreferredHeightNud.TabIndex = 1
        Me.PreferredHeightNud.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.PreferredHeightNud.Value = New Decimal(New Integer() {1, 0, 0, -2147483648})
        'Label14
        Me.Label14.AutoSize = True
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label14.Location = New System.Drawing.Point(3, 38)
        Me.Label14.Margin = New System.Windows.Forms.Padding(3, 0, 5, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(82, 26)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Minimum Height"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'MinimumHeightNud
        Me.MinimumHeightNud.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.MinimumHeightNud.Location = New System.Drawing.Point(93, 41)
        Me.MinimumHeightNud.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.MinimumHeightNud.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.MinimumHeightNud.Name = "MinimumHeightNud"
        Me.MinimumHeightNud.Size = New System.Drawing.Size(52, 20)
        Me.MinimumHeightNud.TabIndex = 1
        Me.MinimumHeightNud.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MinimumHeightNud.Value = New Decimal(New Integer() {1, 0, 0, -2147483648})
        'AutosizeRowsCBx
        Me.AutosizeRowsCBx.AutoSize = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.AutosizeRowsCBx, 2)
        Me.AutosizeRowsCBx.Location = New System.Drawing.Point(3, 18)
        Me.AutosizeRowsCBx.Name = "AutosizeRowsCBx"
        Me.AutosizeRowsCBx.Size = New System.Drawing.Size(96, 17)
        Me.AutosizeRowsCBx.TabIndex = 2
        Me.AutosizeRowsCBx.Text = "Autosize Rows"
        Me.AutosizeRowsCBx.UseVisualStyleBackColor = True
        'HeadersRowHeightPnl
        Me.HeadersRowHeightPnl.AutoSize = True
        Me.HeadersRowHeightPnl.ColumnCount = 2
        Me.HeadersRowHeightPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.HeadersRowHeightPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.HeadersRowHeightPnl.Controls.Add(Me.Label13, 0, 0)
        Me.HeadersRowHeightPnl.Controls.Add(Me.ColumnHeaderHeightNud, 1, 0)
        Me.HeadersRowHeightPnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeadersRowHeightPnl.Location = New System.Drawing.Point(10, 30)
        Me.HeadersRowHeightPnl.Name = "HeadersRowHeightPnl"
        Me.HeadersRowHeightPnl.RowCount = 1
        Me.HeadersRowHeightPnl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.HeadersRowHeightPnl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.HeadersRowHeightPnl.Size = New System.Drawing.Size(678, 26)
        Me.HeadersRowHeightPnl.TabIndex = 14
        'Label13
        Me.Label13.AutoSize = True
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label13.Location = New System.Drawing.Point(3, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(81, 26)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Headers Height"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'ColumnHeaderHeightNud
        Me.ColumnHeaderHeightNud.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.ColumnHeaderHeightNud.Location = New System.Drawing.Point(90, 3)
        Me.ColumnHeaderHeightNud.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.ColumnHeaderHeightNud.Name = "ColumnHeaderHeightNud"
        Me.ColumnHeaderHeightNud.Size = New System.Drawing.Size(52, 20)
        Me.ColumnHeaderHeightNud.TabIndex = 1
        Me.ColumnHeaderHeightNud.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeaderHeightNud.Value = New Decimal(New Integer() {25, 0, 0, 0})
        'AutoSizeHeadersCBx
        Me.AutoSizeHeadersCBx.AutoSize = True
        Me.AutoSizeHeadersCBx.Dock = System.Windows.Forms.DockStyle.Top
        Me.AutoSizeHeadersCBx.Location = New System.Drawing.Point(10, 10)
        Me.AutoSizeHeadersCBx.Name = "AutoSizeHeadersCBx"
        Me.AutoSizeHeadersCBx.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.AutoSizeHeadersCBx.Size = New System.Drawing.Size(678, 20)
        Me.AutoSizeHeadersCBx.TabIndex = 15
        Me.AutoSizeHeadersCBx.Text = "Autosize Headers"
        Me.AutoSizeHeadersCBx.UseVisualStyleBackColor = True
        'GroupsTP
        Me.GroupsTP.BackColor = System.Drawing.SystemColors.Window
        Me.GroupsTP.Controls.Add(Me.GroupingOptionsTlyt)
        Me.GroupsTP.Controls.Add(Me.NoGroupingTylt)
        Me.GroupsTP.Location = New System.Drawing.Point(0, 0)
        Me.GroupsTP.Name = "GroupsTP"
        Me.GroupsTP.Padding = New System.Windows.Forms.Padding(10)
        Me.GroupsTP.Size = New System.Drawing.Size(698, 620)
        Me.GroupsTP.TabIndex = 2
        Me.GroupsTP.Text = "Row Groups"
        'GroupingOptionsTlyt
        Me.GroupingOptionsTlyt.AutoSize = True
        Me.GroupingOptionsTlyt.ColumnCount = 2
        Me.GroupingOptionsTlyt.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.GroupingOptionsTlyt.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.GroupingOptionsTlyt.Controls.Add(Me.Label12, 0, 1)
        Me.GroupingOptionsTlyt.Controls.Add(Me.GroupBordersCBx, 0, 0)
        Me.GroupingOptionsTlyt.Controls.Add(Me.GroupedValuesVisibilityCB, 1, 1)
        Me.GroupingOptionsTlyt.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupingOptionsTlyt.Location = New System.Drawing.Point(10, 33)
        Me.GroupingOptionsTlyt.Name = "GroupingOptionsTlyt"
        Me.GroupingOptionsTlyt.RowCount = 2
        Me.GroupingOptionsTlyt.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.GroupingOptionsTlyt.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.GroupingOptionsTlyt.Size = New System.Drawing.Size(678, 50)
        Me.GroupingOptionsTlyt.TabIndex = 13
        'Label12
        Me.Label12.AutoSize = True
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label12.Location = New System.Drawing.Point(3, 23)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(122, 27)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Grouped Values Visibility"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'GroupBordersCBx
        Me.GroupBordersCBx.AutoSize = True
        Me.GroupingOptionsTlyt.SetColumnSpan(Me.GroupBordersCBx, 2)
        Me.GroupBordersCBx.Location = New System.Drawing.Point(3, 3)
        Me.GroupBordersCBx.Name = "GroupBordersCBx"
        Me.GroupBordersCBx.Size = New System.Drawing.Size(209, 17)
        Me.GroupBordersCBx.TabIndex = 12
        Me.GroupBordersCBx.Text = "Show vertical borders for grouped cells"
        Me.GroupBordersCBx.UseVisualStyleBackColor = True
        'GroupedValuesVisibilityCB
        Me.GroupedValuesVisibilityCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GroupedValuesVisibilityCB.FormattingEnabled = True
        Me.GroupedValuesVisibilityCB.Location = New System.Drawing.Point(131, 26)
        Me.GroupedValuesVisibilityCB.Name = "GroupedValuesVisibilityCB"
        Me.GroupedValuesVisibilityCB.Size = New System.Drawing.Size(161, 21)
        Me.GroupedValuesVisibilityCB.TabIndex = 13
        'NoGroupingTylt
        Me.NoGroupingTylt.AutoSize = True
        Me.NoGroupingTylt.BackColor = System.Drawing.Color.AliceBlue
        Me.NoGroupingTylt.ColumnCount = 3
        Me.NoGroupingTylt.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.NoGroupingTylt.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.NoGroupingTylt.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.NoGroupingTylt.Controls.Add(Me.FlowLayoutPanel2, 2, 0)
        Me.NoGroupingTylt.Controls.Add(Me.PictureBox1, 1, 0)
        Me.NoGroupingTylt.Controls.Add(Me.Panel1, 0, 0)
        Me.NoGroupingTylt.Dock = System.Windows.Forms.DockStyle.Top
        Me.NoGroupingTylt.Location = New System.Drawing.Point(10, 10)
        Me.NoGroupingTylt.Margin = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.NoGroupingTylt.Name = "NoGroupingTylt"
        Me.NoGroupingTylt.RowCount = 1
        Me.NoGroupingTylt.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.NoGroupingTylt.Size = New System.Drawing.Size(678, 23)
        Me.NoGroupingTylt.TabIndex = 14
        'FlowLayoutPanel2
        Me.FlowLayoutPanel2.AutoSize = True
        Me.FlowLayoutPanel2.Controls.Add(Me.Label1)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(23, 0)
        Me.FlowLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Padding = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(655, 23)
        Me.FlowLayoutPanel2.TabIndex = 10
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel2.SetFlowBreak(Me.Label1, True)
        Me.Label1.ForeColor = System.Drawing.Color.Teal
        Me.Label1.Location = New System.Drawing.Point(0, 5)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(506, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Row groups formatting is only available when the View has a Pivot or Layout colum" & _
    "ns with grouped values"
        'PictureBox1
        Me.PictureBox1.Image = My.Resources.Resources.Information
        Me.PictureBox1.Location = New System.Drawing.Point(7, 3)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 31
        Me.PictureBox1.TabStop = False
        'Panel1
        Me.Panel1.AutoSize = True
        Me.Panel1.BackColor = System.Drawing.Color.Teal
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(4, 23)
        Me.Panel1.TabIndex = 32
        'DataGridViewTextBoxColumn1
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "Name"
        DataGridViewCellStyle5.Padding = New System.Windows.Forms.Padding(10, 0, 5, 0)
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewTextBoxColumn1.HeaderText = "Name"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        'DataGridViewTextBoxColumn2
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "Expression"
        Me.DataGridViewTextBoxColumn2.FillWeight = 175.0!
        Me.DataGridViewTextBoxColumn2.HeaderText = "Formula"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        'GridCM
        Me.GridCM.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GroupHeadersMI, Me.UngroupHeadersMI, Me.ToolStripSeparator1, Me.ClearGroupingsMI})
        Me.GridCM.Name = "ContextMenuStrip1"
        Me.GridCM.Size = New System.Drawing.Size(201, 76)
        'GroupHeadersMI
        Me.GroupHeadersMI.Name = "GroupHeadersMI"
        Me.GroupHeadersMI.Size = New System.Drawing.Size(200, 22)
        Me.GroupHeadersMI.Text = "Group Headers"
        'UngroupHeadersMI
        Me.UngroupHeadersMI.Name = "UngroupHeadersMI"
        Me.UngroupHeadersMI.Size = New System.Drawing.Size(200, 22)
        Me.UngroupHeadersMI.Text = "Ungroup Headers"
        'ToolStripSeparator1
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(197, 6)
        'ClearGroupingsMI
        Me.ClearGroupingsMI.Name = "ClearGroupingsMI"
        Me.ClearGroupingsMI.Size = New System.Drawing.Size(200, 22)
        Me.ClearGroupingsMI.Text = "Clear Headers Grouping"
        'LinePnl
        Me.LinePnl.Controls.Add(Me.LineColor)
        Me.LinePnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.LinePnl.Location = New System.Drawing.Point(0, 51)
        Me.LinePnl.Name = "LinePnl"
        Me.LinePnl.Padding = New System.Windows.Forms.Padding(7, 0, 7, 0)
        Me.LinePnl.Size = New System.Drawing.Size(854, 1)
        Me.LinePnl.TabIndex = 4
        'LineColor
        Me.LineColor.BackColor = System.Drawing.SystemColors.ControlDark
        Me.LineColor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LineColor.Location = New System.Drawing.Point(7, 0)
        Me.LineColor.Name = "LineColor"
        Me.LineColor.Size = New System.Drawing.Size(840, 1)
        Me.LineColor.TabIndex = 1
        'TCController
        Me.TCController.BackColor = System.Drawing.SystemColors.Control
        Me.TCController.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TCController.Dock = System.Windows.Forms.DockStyle.Left
        Me.TCController.DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawAll
        Me.TCController.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.TCController.HighlightSelection = True
        Me.TCController.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TCController.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TCController.ItemHeight = 30
        Me.TCController.LinkedTabControl = Me.MainTC
        Me.TCController.Location = New System.Drawing.Point(0, 52)
        Me.TCController.Name = "TCController"
        Me.TCController.RightClickedColor = System.Drawing.Color.AliceBlue
        Me.TCController.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TCController.Size = New System.Drawing.Size(156, 620)
        Me.TCController.TabIndex = 23
        Me.TCController.UseExplorerTheme = True
        'ShowDGC
        Me.ShowDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.ShowDGC.CheckedIcon = CType(resources.GetObject("ShowDGC.CheckedIcon"), System.Drawing.Bitmap)
        Me.ShowDGC.DataPropertyName = "Show"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.NullValue = False
        DataGridViewCellStyle6.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.ShowDGC.DefaultCellStyle = DataGridViewCellStyle6
        Me.ShowDGC.HeaderText = ""
        Me.ShowDGC.Name = "ShowDGC"
        Me.ShowDGC.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ShowDGC.ToolTipText = "Hide/Show"
        Me.ShowDGC.UncheckedIcon = My.Resources.Resources.NotVisible
        Me.ShowDGC.Width = 41
        'FreezDGC
        Me.FreezDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.FreezDGC.CheckedIcon = My.Resources.Resources.Frozen
        Me.FreezDGC.DataPropertyName = "Frozen"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.NullValue = False
        DataGridViewCellStyle7.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.FreezDGC.DefaultCellStyle = DataGridViewCellStyle7
        Me.FreezDGC.HeaderText = ""
        Me.FreezDGC.Name = "FreezDGC"
        Me.FreezDGC.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.FreezDGC.ToolTipText = "Freeze column when scrolling"
        Me.FreezDGC.UncheckedIcon = My.Resources.Resources.NotFrozen
        Me.FreezDGC.Width = 41
        'GroupValuesDGC
        Me.GroupValuesDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.GroupValuesDGC.CheckedIcon = My.Resources.Resources.GroupBy
        Me.GroupValuesDGC.DataPropertyName = "GroupValues"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.NullValue = False
        DataGridViewCellStyle8.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.GroupValuesDGC.DefaultCellStyle = DataGridViewCellStyle8
        Me.GroupValuesDGC.HeaderText = ""
        Me.GroupValuesDGC.Name = "GroupValuesDGC"
        Me.GroupValuesDGC.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GroupValuesDGC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.GroupValuesDGC.ToolTipText = "Visually group identical consecutive values in the column"
        Me.GroupValuesDGC.UncheckedIcon = My.Resources.Resources.GroupBy_Off
        Me.GroupValuesDGC.Width = 41
        'NameDGC
        Me.NameDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.NameDGC.DataPropertyName = "SafeDisplayName"
        DataGridViewCellStyle9.Padding = New System.Windows.Forms.Padding(10, 0, 5, 0)
        Me.NameDGC.DefaultCellStyle = DataGridViewCellStyle9
        Me.NameDGC.HeaderText = "Display Name"
        Me.NameDGC.Name = "NameDGC"
        Me.NameDGC.ReadOnly = True
        'LayoutConfigurationUF
        Me.AcceptButton = Me.OKBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(854, 705)
        Me.Controls.Add(Me.MainTC)
        Me.Controls.Add(Me.TCController)
        Me.Controls.Add(Me.LinePnl)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Panel3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(280, 300)
        Me.Name = "LayoutConfigurationUF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Layout Configuration"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.ColumnsDG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TopTS.ResumeLayout(False)
        Me.TopTS.PerformLayout()
        Me.SuzeGb.ResumeLayout(False)
        Me.SuzeGb.PerformLayout()
        CType(Me.PreferredWidthNud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AutoSizeFlyt.ResumeLayout(False)
        Me.FormatGb.ResumeLayout(False)
        Me.FormatGb.PerformLayout()
        Me.ColorOptionsTylt.ResumeLayout(False)
        Me.ColorOptionsTylt.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.BackColorPnl.ResumeLayout(False)
        CType(Me.FilterIconPB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CellFormatPnl.ResumeLayout(False)
        Me.CellFormatPnl.PerformLayout()
        Me.FormatFLyt.ResumeLayout(False)
        Me.FormatFLyt.PerformLayout()
        Me.TypeGb.ResumeLayout(False)
        Me.TypeGb.PerformLayout()
        Me.LinkDisplayTextPnl.ResumeLayout(False)
        Me.LinkDisplayTextPnl.PerformLayout()
        Me.NameGb.ResumeLayout(False)
        Me.NameGb.PerformLayout()
        Me.HeadersGroupingPnl.ResumeLayout(False)
        Me.HeadersGroupingPnl.PerformLayout()
        Me.InheritanceWarningPnl.ResumeLayout(False)
        Me.InheritanceWarningPnl.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel3.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.MainTC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainTC.ResumeLayout(False)
        Me.ColumnsTP.ResumeLayout(False)
        Me.RowsTP.ResumeLayout(False)
        Me.RowsTP.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.PreferredHeightPnl.ResumeLayout(False)
        Me.PreferredHeightPnl.PerformLayout()
        CType(Me.PreferredHeightNud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MinimumHeightNud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.HeadersRowHeightPnl.ResumeLayout(False)
        Me.HeadersRowHeightPnl.PerformLayout()
        CType(Me.ColumnHeaderHeightNud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupsTP.ResumeLayout(False)
        Me.GroupsTP.PerformLayout()
        Me.GroupingOptionsTlyt.ResumeLayout(False)
        Me.GroupingOptionsTlyt.PerformLayout()
        Me.NoGroupingTylt.ResumeLayout(False)
        Me.NoGroupingTylt.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GridCM.ResumeLayout(False)
        Me.LinePnl.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

End Sub
End Class
End Namespace
