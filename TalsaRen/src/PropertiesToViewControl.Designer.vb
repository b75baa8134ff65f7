<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PropertiesToViewControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TablessControl1 = New DalbeTra.Api.Gui.TablessControl()
        Me.ScopeTP = New System.Windows.Forms.TabPage()
        Me.SelectionOnlyCBx = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.IDMatchPreviewBtn = New System.Windows.Forms.LinkLabel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.CreateTP = New System.Windows.Forms.TabPage()
        Me.ActionConfigTLyt = New System.Windows.Forms.TableLayoutPanel()
        Me.ActionMappingsDG = New System.Windows.Forms.DataGridView()
        Me.ModelPropertyDGC2 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ActionMissingDGC = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column2 = New DalbeTra.Api.DataGridViewLabelColumn()
        Me.ActionParameterDGC = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.TerminateOnMissing2CBx = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.flowLayoutPanel4 = New System.Windows.Forms.FlowLayoutPanel()
        Me.CreateNewRecordsCBx = New System.Windows.Forms.CheckBox()
        Me.CreateActionCB = New DalbeTra.Api.Gui.ReactiveComboBox()
        Me.EditActionBtn = New System.Windows.Forms.Button()
        Me.AutoMap2Btn = New System.Windows.Forms.Button()
        Me.UpdateTP = New System.Windows.Forms.TabPage()
        Me.TransferMappingsDG = New System.Windows.Forms.DataGridView()
        Me.ModelPropertyDGC = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.MissingDGC = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column1 = New DalbeTra.Api.DataGridViewLabelColumn()
        Me.ViewColumnDGC = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ReadOnlyWarningPnl = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.flowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.AutoMapBtn = New System.Windows.Forms.Button()
        Me.TerminateOnMissingCBx = New System.Windows.Forms.CheckBox()
        Me.OptionsTP = New System.Windows.Forms.TabPage()
        Me.UnitWarningPnlContainer = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.UnitWarningDismissBtn = New DalbeTra.Api.Gui.HoverButton()
        Me.MatchWarningPnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.UnitsWarningaHeaderLlbl = New System.Windows.Forms.Label()
        Me.UnitsWarningLbl = New System.Windows.Forms.Label()
        Me.UseDisplayUnitsCBx = New System.Windows.Forms.CheckBox()
        Me.InheritCbx = New System.Windows.Forms.CheckBox()
        Me.LocationTP = New System.Windows.Forms.TabPage()
        Me.LocationML = New DalbeTra.Api.Gui.MenuLocationUC()
        Me.TCController = New DalbeTra.Api.Gui.TablessControlTree()
        Me.TablessControl1.SuspendLayout()
        Me.ScopeTP.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CreateTP.SuspendLayout()
        Me.ActionConfigTLyt.SuspendLayout()
        CType(Me.ActionMappingsDG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.flowLayoutPanel4.SuspendLayout()
        Me.UpdateTP.SuspendLayout()
        CType(Me.TransferMappingsDG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ReadOnlyWarningPnl.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.flowLayoutPanel3.SuspendLayout()
        Me.OptionsTP.SuspendLayout()
        Me.UnitWarningPnlContainer.SuspendLayout()
        Me.MatchWarningPnl.SuspendLayout()
        Me.LocationTP.SuspendLayout()
        Me.SuspendLayout()
        '
        'TablessControl1
        '
        Me.TablessControl1.Controls.Add(Me.ScopeTP)
        Me.TablessControl1.Controls.Add(Me.CreateTP)
        Me.TablessControl1.Controls.Add(Me.UpdateTP)
        Me.TablessControl1.Controls.Add(Me.OptionsTP)
        Me.TablessControl1.Controls.Add(Me.LocationTP)
        Me.TablessControl1.DesignModeHideTab = False
        Me.TablessControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TablessControl1.Location = New System.Drawing.Point(142, 0)
        Me.TablessControl1.Name = "TablessControl1"
        Me.TablessControl1.SelectedIndex = 0
        Me.TablessControl1.Size = New System.Drawing.Size(625, 463)
        Me.TablessControl1.TabIndex = 28
        '
        'ScopeTP
        '
        Me.ScopeTP.BackColor = System.Drawing.SystemColors.Window
        Me.ScopeTP.Controls.Add(Me.SelectionOnlyCBx)
        Me.ScopeTP.Controls.Add(Me.TableLayoutPanel1)
        Me.ScopeTP.Location = New System.Drawing.Point(4, 22)
        Me.ScopeTP.Name = "ScopeTP"
        Me.ScopeTP.Padding = New System.Windows.Forms.Padding(10)
        Me.ScopeTP.Size = New System.Drawing.Size(617, 437)
        Me.ScopeTP.TabIndex = 0
        Me.ScopeTP.Text = "Scope"
        '
        'SelectionOnlyCBx
        '
        Me.SelectionOnlyCBx.AutoSize = True
        Me.SelectionOnlyCBx.Dock = System.Windows.Forms.DockStyle.Top
        Me.SelectionOnlyCBx.Location = New System.Drawing.Point(10, 32)
        Me.SelectionOnlyCBx.Name = "SelectionOnlyCBx"
        Me.SelectionOnlyCBx.Padding = New System.Windows.Forms.Padding(3, 10, 0, 5)
        Me.SelectionOnlyCBx.Size = New System.Drawing.Size(597, 32)
        Me.SelectionOnlyCBx.TabIndex = 16
        Me.SelectionOnlyCBx.Text = "Sync Model Selection Only"
        Me.SelectionOnlyCBx.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.AliceBlue
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox1, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(10, 10)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(13, 0, 0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(597, 22)
        Me.TableLayoutPanel1.TabIndex = 23
        '
        'Panel2
        '
        Me.Panel2.AutoSize = True
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1, 16)
        Me.Panel2.TabIndex = 37
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.Controls.Add(Me.IDMatchPreviewBtn)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(23, 0)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Padding = New System.Windows.Forms.Padding(0, 5, 5, 0)
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(574, 22)
        Me.FlowLayoutPanel1.TabIndex = 10
        '
        'IDMatchPreviewBtn
        '
        Me.IDMatchPreviewBtn.AutoSize = True
        Me.IDMatchPreviewBtn.ForeColor = System.Drawing.Color.Teal
        Me.IDMatchPreviewBtn.LinkArea = New System.Windows.Forms.LinkArea(54, 15)
        Me.IDMatchPreviewBtn.Location = New System.Drawing.Point(3, 5)
        Me.IDMatchPreviewBtn.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.IDMatchPreviewBtn.Name = "IDMatchPreviewBtn"
        Me.IDMatchPreviewBtn.Size = New System.Drawing.Size(361, 17)
        Me.IDMatchPreviewBtn.TabIndex = 10
        Me.IDMatchPreviewBtn.TabStop = True
        Me.IDMatchPreviewBtn.Text = "3D items are matched to target view rows based on the active ID Match"
        Me.IDMatchPreviewBtn.UseCompatibleTextRendering = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.Information
        Me.PictureBox1.Location = New System.Drawing.Point(7, 3)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 31
        Me.PictureBox1.TabStop = False
        '
        'CreateTP
        '
        Me.CreateTP.BackColor = System.Drawing.SystemColors.Window
        Me.CreateTP.Controls.Add(Me.ActionConfigTLyt)
        Me.CreateTP.Controls.Add(Me.TableLayoutPanel4)
        Me.CreateTP.Location = New System.Drawing.Point(4, 22)
        Me.CreateTP.Name = "CreateTP"
        Me.CreateTP.Padding = New System.Windows.Forms.Padding(10)
        Me.CreateTP.Size = New System.Drawing.Size(617, 437)
        Me.CreateTP.TabIndex = 1
        Me.CreateTP.Text = "Create"
        '
        'ActionConfigTLyt
        '
        Me.ActionConfigTLyt.ColumnCount = 1
        Me.ActionConfigTLyt.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ActionConfigTLyt.Controls.Add(Me.ActionMappingsDG, 0, 0)
        Me.ActionConfigTLyt.Controls.Add(Me.TerminateOnMissing2CBx, 0, 1)
        Me.ActionConfigTLyt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ActionConfigTLyt.Location = New System.Drawing.Point(10, 40)
        Me.ActionConfigTLyt.Name = "ActionConfigTLyt"
        Me.ActionConfigTLyt.RowCount = 2
        Me.ActionConfigTLyt.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ActionConfigTLyt.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ActionConfigTLyt.Size = New System.Drawing.Size(597, 387)
        Me.ActionConfigTLyt.TabIndex = 36
        '
        'ActionMappingsDG
        '
        Me.ActionMappingsDG.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.ActionMappingsDG.BackgroundColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ActionMappingsDG.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.ActionMappingsDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ActionMappingsDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ModelPropertyDGC2, Me.ActionMissingDGC, Me.Column2, Me.ActionParameterDGC})
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ActionMappingsDG.DefaultCellStyle = DataGridViewCellStyle13
        Me.ActionMappingsDG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ActionMappingsDG.Location = New System.Drawing.Point(0, 0)
        Me.ActionMappingsDG.Margin = New System.Windows.Forms.Padding(0)
        Me.ActionMappingsDG.Name = "ActionMappingsDG"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ActionMappingsDG.RowHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.ActionMappingsDG.RowHeadersWidth = 24
        Me.ActionMappingsDG.Size = New System.Drawing.Size(597, 355)
        Me.ActionMappingsDG.TabIndex = 9
        '
        'ModelPropertyDGC2
        '
        Me.ModelPropertyDGC2.DataPropertyName = "SourceColumnName"
        Me.ModelPropertyDGC2.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.ModelPropertyDGC2.DisplayStyleForCurrentCellOnly = True
        Me.ModelPropertyDGC2.FillWeight = 114.3824!
        Me.ModelPropertyDGC2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ModelPropertyDGC2.HeaderText = "Model Property"
        Me.ModelPropertyDGC2.Name = "ModelPropertyDGC2"
        '
        'ActionMissingDGC
        '
        Me.ActionMissingDGC.DataPropertyName = "MissingResolution"
        Me.ActionMissingDGC.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.ActionMissingDGC.DisplayStyleForCurrentCellOnly = True
        Me.ActionMissingDGC.FillWeight = 114.3824!
        Me.ActionMissingDGC.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ActionMissingDGC.HeaderText = "Action If Missing"
        Me.ActionMissingDGC.Name = "ActionMissingDGC"
        Me.ActionMissingDGC.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ActionMissingDGC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Column2
        '
        Me.Column2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle15
        Me.Column2.FillWeight = 114.3824!
        Me.Column2.HeaderText = ""
        Me.Column2.LabelValue = "->"
        Me.Column2.Name = "Column2"
        Me.Column2.Width = 28
        '
        'ActionParameterDGC
        '
        Me.ActionParameterDGC.DataPropertyName = "TargetName"
        Me.ActionParameterDGC.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.ActionParameterDGC.DisplayStyleForCurrentCellOnly = True
        Me.ActionParameterDGC.FillWeight = 114.3824!
        Me.ActionParameterDGC.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ActionParameterDGC.HeaderText = "Action Parameter"
        Me.ActionParameterDGC.Name = "ActionParameterDGC"
        '
        'TerminateOnMissing2CBx
        '
        Me.TerminateOnMissing2CBx.AutoSize = True
        Me.TerminateOnMissing2CBx.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TerminateOnMissing2CBx.Location = New System.Drawing.Point(0, 355)
        Me.TerminateOnMissing2CBx.Margin = New System.Windows.Forms.Padding(0)
        Me.TerminateOnMissing2CBx.Name = "TerminateOnMissing2CBx"
        Me.TerminateOnMissing2CBx.Padding = New System.Windows.Forms.Padding(0, 10, 0, 5)
        Me.TerminateOnMissing2CBx.Size = New System.Drawing.Size(597, 32)
        Me.TerminateOnMissing2CBx.TabIndex = 35
        Me.TerminateOnMissing2CBx.Text = "Terminate the Transfer when a Mapping is missing"
        Me.TerminateOnMissing2CBx.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.Controls.Add(Me.flowLayoutPanel4, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.AutoMap2Btn, 1, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(10, 10)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(597, 30)
        Me.TableLayoutPanel4.TabIndex = 34
        '
        'flowLayoutPanel4
        '
        Me.flowLayoutPanel4.AutoSize = True
        Me.flowLayoutPanel4.Controls.Add(Me.CreateNewRecordsCBx)
        Me.flowLayoutPanel4.Controls.Add(Me.CreateActionCB)
        Me.flowLayoutPanel4.Controls.Add(Me.EditActionBtn)
        Me.flowLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.flowLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.flowLayoutPanel4.Margin = New System.Windows.Forms.Padding(0)
        Me.flowLayoutPanel4.Name = "flowLayoutPanel4"
        Me.flowLayoutPanel4.Size = New System.Drawing.Size(468, 30)
        Me.flowLayoutPanel4.TabIndex = 34
        '
        'CreateNewRecordsCBx
        '
        Me.CreateNewRecordsCBx.AutoSize = True
        Me.CreateNewRecordsCBx.Checked = True
        Me.CreateNewRecordsCBx.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CreateNewRecordsCBx.Location = New System.Drawing.Point(0, 6)
        Me.CreateNewRecordsCBx.Margin = New System.Windows.Forms.Padding(0, 6, 0, 7)
        Me.CreateNewRecordsCBx.Name = "CreateNewRecordsCBx"
        Me.CreateNewRecordsCBx.Size = New System.Drawing.Size(125, 17)
        Me.CreateNewRecordsCBx.TabIndex = 28
        Me.CreateNewRecordsCBx.Text = "Create New Records"
        Me.CreateNewRecordsCBx.UseVisualStyleBackColor = True
        '
        'CreateActionCB
        '
        Me.CreateActionCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CreateActionCB.FormattingEnabled = True
        Me.CreateActionCB.Location = New System.Drawing.Point(128, 3)
        Me.CreateActionCB.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.CreateActionCB.Name = "CreateActionCB"
        Me.CreateActionCB.Size = New System.Drawing.Size(183, 21)
        Me.CreateActionCB.TabIndex = 8
        '
        'EditActionBtn
        '
        Me.EditActionBtn.Image = My.Resources.Resources.Edit
        Me.EditActionBtn.Location = New System.Drawing.Point(314, 2)
        Me.EditActionBtn.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.EditActionBtn.Name = "EditActionBtn"
        Me.EditActionBtn.Size = New System.Drawing.Size(23, 23)
        Me.EditActionBtn.TabIndex = 31
        Me.EditActionBtn.UseVisualStyleBackColor = True
        '
        'AutoMap2Btn
        '
        Me.AutoMap2Btn.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.AutoMap2Btn.Location = New System.Drawing.Point(468, 2)
        Me.AutoMap2Btn.Margin = New System.Windows.Forms.Padding(0, 2, 0, 5)
        Me.AutoMap2Btn.Name = "AutoMap2Btn"
        Me.AutoMap2Btn.Size = New System.Drawing.Size(129, 23)
        Me.AutoMap2Btn.TabIndex = 7
        Me.AutoMap2Btn.Text = "Auto Map Fields"
        Me.AutoMap2Btn.UseVisualStyleBackColor = True
        '
        'UpdateTP
        '
        Me.UpdateTP.BackColor = System.Drawing.SystemColors.Window
        Me.UpdateTP.Controls.Add(Me.TransferMappingsDG)
        Me.UpdateTP.Controls.Add(Me.ReadOnlyWarningPnl)
        Me.UpdateTP.Controls.Add(Me.flowLayoutPanel3)
        Me.UpdateTP.Controls.Add(Me.TerminateOnMissingCBx)
        Me.UpdateTP.Location = New System.Drawing.Point(4, 22)
        Me.UpdateTP.Name = "UpdateTP"
        Me.UpdateTP.Padding = New System.Windows.Forms.Padding(10)
        Me.UpdateTP.Size = New System.Drawing.Size(617, 437)
        Me.UpdateTP.TabIndex = 2
        Me.UpdateTP.Text = "Update"
        '
        'TransferMappingsDG
        '
        Me.TransferMappingsDG.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.TransferMappingsDG.BackgroundColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TransferMappingsDG.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle16
        Me.TransferMappingsDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TransferMappingsDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ModelPropertyDGC, Me.MissingDGC, Me.Column1, Me.ViewColumnDGC})
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TransferMappingsDG.DefaultCellStyle = DataGridViewCellStyle17
        Me.TransferMappingsDG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TransferMappingsDG.Location = New System.Drawing.Point(10, 40)
        Me.TransferMappingsDG.Name = "TransferMappingsDG"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TransferMappingsDG.RowHeadersDefaultCellStyle = DataGridViewCellStyle18
        Me.TransferMappingsDG.RowHeadersWidth = 24
        Me.TransferMappingsDG.Size = New System.Drawing.Size(597, 319)
        Me.TransferMappingsDG.TabIndex = 7
        '
        'ModelPropertyDGC
        '
        Me.ModelPropertyDGC.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.ModelPropertyDGC.DisplayStyleForCurrentCellOnly = True
        Me.ModelPropertyDGC.FillWeight = 114.3824!
        Me.ModelPropertyDGC.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ModelPropertyDGC.HeaderText = "Model Property"
        Me.ModelPropertyDGC.Name = "ModelPropertyDGC"
        Me.ModelPropertyDGC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'MissingDGC
        '
        Me.MissingDGC.DataPropertyName = "MissingResolution"
        Me.MissingDGC.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.MissingDGC.DisplayStyleForCurrentCellOnly = True
        Me.MissingDGC.FillWeight = 114.3824!
        Me.MissingDGC.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.MissingDGC.HeaderText = "Action If Missing"
        Me.MissingDGC.Name = "MissingDGC"
        Me.MissingDGC.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.MissingDGC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Column1
        '
        Me.Column1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle19.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle19
        Me.Column1.FillWeight = 56.85279!
        Me.Column1.HeaderText = ""
        Me.Column1.LabelValue = "->"
        Me.Column1.Name = "Column1"
        Me.Column1.Width = 28
        '
        'ViewColumnDGC
        '
        Me.ViewColumnDGC.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.ViewColumnDGC.DisplayStyleForCurrentCellOnly = True
        Me.ViewColumnDGC.FillWeight = 114.3824!
        Me.ViewColumnDGC.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ViewColumnDGC.HeaderText = "View Column"
        Me.ViewColumnDGC.Name = "ViewColumnDGC"
        '
        'ReadOnlyWarningPnl
        '
        Me.ReadOnlyWarningPnl.AutoSize = True
        Me.ReadOnlyWarningPnl.BackColor = System.Drawing.Color.AliceBlue
        Me.ReadOnlyWarningPnl.ColumnCount = 3
        Me.ReadOnlyWarningPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.ReadOnlyWarningPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ReadOnlyWarningPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ReadOnlyWarningPnl.Controls.Add(Me.Panel5, 0, 0)
        Me.ReadOnlyWarningPnl.Controls.Add(Me.FlowLayoutPanel2, 1, 0)
        Me.ReadOnlyWarningPnl.Controls.Add(Me.PictureBox2, 1, 0)
        Me.ReadOnlyWarningPnl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ReadOnlyWarningPnl.Location = New System.Drawing.Point(10, 359)
        Me.ReadOnlyWarningPnl.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.ReadOnlyWarningPnl.Name = "ReadOnlyWarningPnl"
        Me.ReadOnlyWarningPnl.RowCount = 1
        Me.ReadOnlyWarningPnl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ReadOnlyWarningPnl.Size = New System.Drawing.Size(597, 36)
        Me.ReadOnlyWarningPnl.TabIndex = 23
        Me.ReadOnlyWarningPnl.Visible = False
        '
        'Panel5
        '
        Me.Panel5.AutoSize = True
        Me.Panel5.BackColor = System.Drawing.Color.Teal
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(4, 36)
        Me.Panel5.TabIndex = 37
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.AutoSize = True
        Me.FlowLayoutPanel2.Controls.Add(Me.Label4)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(23, 0)
        Me.FlowLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Padding = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(574, 36)
        Me.FlowLayoutPanel2.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel2.SetFlowBreak(Me.Label4, True)
        Me.Label4.ForeColor = System.Drawing.Color.Teal
        Me.Label4.Location = New System.Drawing.Point(0, 5)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(567, 26)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "The View is read-only or you do not have permission to edit any columns, the upda" & _
    "te will not be performed. You may still have other permissions allowing the 'Cre" & _
    "ate Action' to run."
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.Information
        Me.PictureBox2.Location = New System.Drawing.Point(7, 3)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 31
        Me.PictureBox2.TabStop = False
        '
        'flowLayoutPanel3
        '
        Me.flowLayoutPanel3.AutoSize = True
        Me.flowLayoutPanel3.Controls.Add(Me.AutoMapBtn)
        Me.flowLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.flowLayoutPanel3.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.flowLayoutPanel3.Location = New System.Drawing.Point(10, 10)
        Me.flowLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.flowLayoutPanel3.Name = "flowLayoutPanel3"
        Me.flowLayoutPanel3.Padding = New System.Windows.Forms.Padding(0, 2, 0, 5)
        Me.flowLayoutPanel3.Size = New System.Drawing.Size(597, 30)
        Me.flowLayoutPanel3.TabIndex = 31
        '
        'AutoMapBtn
        '
        Me.AutoMapBtn.Location = New System.Drawing.Point(468, 2)
        Me.AutoMapBtn.Margin = New System.Windows.Forms.Padding(0)
        Me.AutoMapBtn.Name = "AutoMapBtn"
        Me.AutoMapBtn.Size = New System.Drawing.Size(129, 23)
        Me.AutoMapBtn.TabIndex = 6
        Me.AutoMapBtn.Text = "Auto Map Fields"
        Me.AutoMapBtn.UseVisualStyleBackColor = True
        '
        'TerminateOnMissingCBx
        '
        Me.TerminateOnMissingCBx.AutoSize = True
        Me.TerminateOnMissingCBx.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TerminateOnMissingCBx.Location = New System.Drawing.Point(10, 395)
        Me.TerminateOnMissingCBx.Margin = New System.Windows.Forms.Padding(13, 3, 3, 3)
        Me.TerminateOnMissingCBx.Name = "TerminateOnMissingCBx"
        Me.TerminateOnMissingCBx.Padding = New System.Windows.Forms.Padding(0, 10, 0, 5)
        Me.TerminateOnMissingCBx.Size = New System.Drawing.Size(597, 32)
        Me.TerminateOnMissingCBx.TabIndex = 26
        Me.TerminateOnMissingCBx.Text = "Terminate the Transfer when a Mapping is missing"
        Me.TerminateOnMissingCBx.UseVisualStyleBackColor = True
        '
        'OptionsTP
        '
        Me.OptionsTP.BackColor = System.Drawing.SystemColors.Window
        Me.OptionsTP.Controls.Add(Me.UnitWarningPnlContainer)
        Me.OptionsTP.Controls.Add(Me.UseDisplayUnitsCBx)
        Me.OptionsTP.Controls.Add(Me.InheritCbx)
        Me.OptionsTP.Location = New System.Drawing.Point(4, 22)
        Me.OptionsTP.Name = "OptionsTP"
        Me.OptionsTP.Padding = New System.Windows.Forms.Padding(10)
        Me.OptionsTP.Size = New System.Drawing.Size(617, 437)
        Me.OptionsTP.TabIndex = 3
        Me.OptionsTP.Text = "Options"
        '
        'UnitWarningPnlContainer
        '
        Me.UnitWarningPnlContainer.AutoSize = True
        Me.UnitWarningPnlContainer.BackColor = System.Drawing.Color.PapayaWhip
        Me.UnitWarningPnlContainer.ColumnCount = 3
        Me.UnitWarningPnlContainer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.UnitWarningPnlContainer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.UnitWarningPnlContainer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.UnitWarningPnlContainer.Controls.Add(Me.Panel3, 0, 0)
        Me.UnitWarningPnlContainer.Controls.Add(Me.UnitWarningDismissBtn, 1, 0)
        Me.UnitWarningPnlContainer.Controls.Add(Me.MatchWarningPnl, 2, 0)
        Me.UnitWarningPnlContainer.Dock = System.Windows.Forms.DockStyle.Top
        Me.UnitWarningPnlContainer.Location = New System.Drawing.Point(10, 59)
        Me.UnitWarningPnlContainer.Margin = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.UnitWarningPnlContainer.Name = "UnitWarningPnlContainer"
        Me.UnitWarningPnlContainer.RowCount = 1
        Me.UnitWarningPnlContainer.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.UnitWarningPnlContainer.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 49.0!))
        Me.UnitWarningPnlContainer.Size = New System.Drawing.Size(597, 49)
        Me.UnitWarningPnlContainer.TabIndex = 24
        '
        'Panel3
        '
        Me.Panel3.AutoSize = True
        Me.Panel3.BackColor = System.Drawing.Color.Orange
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(4, 49)
        Me.Panel3.TabIndex = 33
        '
        'UnitWarningDismissBtn
        '
        Me.UnitWarningDismissBtn.BackColor = System.Drawing.Color.PapayaWhip
        Me.UnitWarningDismissBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.UnitWarningDismissBtn.DisabledImage = Nothing
        Me.UnitWarningDismissBtn.FlatAppearance.BorderColor = System.Drawing.Color.PapayaWhip
        Me.UnitWarningDismissBtn.FlatAppearance.BorderSize = 0
        Me.UnitWarningDismissBtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PapayaWhip
        Me.UnitWarningDismissBtn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.PapayaWhip
        Me.UnitWarningDismissBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.UnitWarningDismissBtn.ForeColor = System.Drawing.Color.Teal
        Me.UnitWarningDismissBtn.HoverImage = My.Resources.Resources.Close_Error_Hover
        Me.UnitWarningDismissBtn.Image = My.Resources.Resources.Close_Error
        Me.UnitWarningDismissBtn.Location = New System.Drawing.Point(7, 3)
        Me.UnitWarningDismissBtn.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.UnitWarningDismissBtn.Name = "UnitWarningDismissBtn"
        Me.UnitWarningDismissBtn.Size = New System.Drawing.Size(16, 16)
        Me.UnitWarningDismissBtn.StandardImage = Nothing
        Me.UnitWarningDismissBtn.SyncFlatAppearanceBackColors = True
        Me.UnitWarningDismissBtn.TabIndex = 17
        Me.UnitWarningDismissBtn.UseVisualStyleBackColor = False
        '
        'MatchWarningPnl
        '
        Me.MatchWarningPnl.AutoSize = True
        Me.MatchWarningPnl.Controls.Add(Me.UnitsWarningaHeaderLlbl)
        Me.MatchWarningPnl.Controls.Add(Me.UnitsWarningLbl)
        Me.MatchWarningPnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.MatchWarningPnl.Location = New System.Drawing.Point(23, 0)
        Me.MatchWarningPnl.Margin = New System.Windows.Forms.Padding(0)
        Me.MatchWarningPnl.Name = "MatchWarningPnl"
        Me.MatchWarningPnl.Padding = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.MatchWarningPnl.Size = New System.Drawing.Size(574, 49)
        Me.MatchWarningPnl.TabIndex = 10
        '
        'UnitsWarningaHeaderLlbl
        '
        Me.UnitsWarningaHeaderLlbl.AutoSize = True
        Me.UnitsWarningaHeaderLlbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.MatchWarningPnl.SetFlowBreak(Me.UnitsWarningaHeaderLlbl, True)
        Me.UnitsWarningaHeaderLlbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitsWarningaHeaderLlbl.Location = New System.Drawing.Point(0, 5)
        Me.UnitsWarningaHeaderLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.UnitsWarningaHeaderLlbl.Name = "UnitsWarningaHeaderLlbl"
        Me.UnitsWarningaHeaderLlbl.Size = New System.Drawing.Size(133, 13)
        Me.UnitsWarningaHeaderLlbl.TabIndex = 2
        Me.UnitsWarningaHeaderLlbl.Text = "Units may not be valid"
        '
        'UnitsWarningLbl
        '
        Me.UnitsWarningLbl.AutoSize = True
        Me.UnitsWarningLbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.MatchWarningPnl.SetFlowBreak(Me.UnitsWarningLbl, True)
        Me.UnitsWarningLbl.Location = New System.Drawing.Point(0, 18)
        Me.UnitsWarningLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.UnitsWarningLbl.Name = "UnitsWarningLbl"
        Me.UnitsWarningLbl.Size = New System.Drawing.Size(501, 26)
        Me.UnitsWarningLbl.TabIndex = 3
        Me.UnitsWarningLbl.Text = "Detected display units are '{0}' and '{1}'. If this is not correct restart Naviswo" & _
    "rks before running the export." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "When using display units, numbers a" & _
    "re rounded to the 6th decimal"
        '
        'UseDisplayUnitsCBx
        '
        Me.UseDisplayUnitsCBx.AutoSize = True
        Me.UseDisplayUnitsCBx.Dock = System.Windows.Forms.DockStyle.Top
        Me.UseDisplayUnitsCBx.Location = New System.Drawing.Point(10, 37)
        Me.UseDisplayUnitsCBx.Name = "UseDisplayUnitsCBx"
        Me.UseDisplayUnitsCBx.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.UseDisplayUnitsCBx.Size = New System.Drawing.Size(597, 22)
        Me.UseDisplayUnitsCBx.TabIndex = 16
        Me.UseDisplayUnitsCBx.Text = "Use Display Units"
        Me.UseDisplayUnitsCBx.UseVisualStyleBackColor = True
        '
        'InheritCbx
        '
        Me.InheritCbx.AutoSize = True
        Me.InheritCbx.Dock = System.Windows.Forms.DockStyle.Top
        Me.InheritCbx.Location = New System.Drawing.Point(10, 10)
        Me.InheritCbx.Name = "InheritCbx"
        Me.InheritCbx.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.InheritCbx.Size = New System.Drawing.Size(597, 27)
        Me.InheritCbx.TabIndex = 16
        Me.InheritCbx.Text = "Inherit Properties from Ancestors (Tree Parent Nodes)"
        Me.InheritCbx.UseVisualStyleBackColor = True
        '
        'LocationTP
        '
        Me.LocationTP.BackColor = System.Drawing.SystemColors.Window
        Me.LocationTP.Controls.Add(Me.LocationML)
        Me.LocationTP.Location = New System.Drawing.Point(4, 22)
        Me.LocationTP.Name = "LocationTP"
        Me.LocationTP.Padding = New System.Windows.Forms.Padding(10)
        Me.LocationTP.Size = New System.Drawing.Size(617, 437)
        Me.LocationTP.TabIndex = 4
        Me.LocationTP.Text = "Menu Location"
        '
        'LocationML
        '
        Me.LocationML.AutoSize = True
        Me.LocationML.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.LocationML.Dock = System.Windows.Forms.DockStyle.Top
        Me.LocationML.Location = New System.Drawing.Point(10, 10)
        Me.LocationML.Name = "LocationML"
        Me.LocationML.Size = New System.Drawing.Size(597, 23)
        Me.LocationML.TabIndex = 2
        '
        'TCController
        '
        Me.TCController.BackColor = System.Drawing.SystemColors.Control
        Me.TCController.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TCController.Dock = System.Windows.Forms.DockStyle.Left
        Me.TCController.DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawAll
        Me.TCController.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.TCController.HighlightSelection = True
        Me.TCController.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TCController.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TCController.ItemHeight = 30
        Me.TCController.LinkedTabControl = Me.TablessControl1
        Me.TCController.Location = New System.Drawing.Point(0, 0)
        Me.TCController.Name = "TCController"
        Me.TCController.RightClickedColor = System.Drawing.Color.AliceBlue
        Me.TCController.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TCController.Size = New System.Drawing.Size(142, 463)
        Me.TCController.TabIndex = 27
        Me.TCController.UseExplorerTheme = True
        '
        'PropertiesToViewControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TablessControl1)
        Me.Controls.Add(Me.TCController)
        Me.Name = "PropertiesToViewControl"
        Me.Size = New System.Drawing.Size(767, 463)
        Me.TablessControl1.ResumeLayout(False)
        Me.ScopeTP.ResumeLayout(False)
        Me.ScopeTP.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CreateTP.ResumeLayout(False)
        Me.CreateTP.PerformLayout()
        Me.ActionConfigTLyt.ResumeLayout(False)
        Me.ActionConfigTLyt.PerformLayout()
        CType(Me.ActionMappingsDG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.flowLayoutPanel4.ResumeLayout(False)
        Me.flowLayoutPanel4.PerformLayout()
        Me.UpdateTP.ResumeLayout(False)
        Me.UpdateTP.PerformLayout()
        CType(Me.TransferMappingsDG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ReadOnlyWarningPnl.ResumeLayout(False)
        Me.ReadOnlyWarningPnl.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.flowLayoutPanel3.ResumeLayout(False)
        Me.OptionsTP.ResumeLayout(False)
        Me.OptionsTP.PerformLayout()
        Me.UnitWarningPnlContainer.ResumeLayout(False)
        Me.UnitWarningPnlContainer.PerformLayout()
        Me.MatchWarningPnl.ResumeLayout(False)
        Me.MatchWarningPnl.PerformLayout()
        Me.LocationTP.ResumeLayout(False)
        Me.LocationTP.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents AutoMapBtn As System.Windows.Forms.Button
    Friend WithEvents TransferMappingsDG As System.Windows.Forms.DataGridView
    Friend WithEvents CreateActionCB As DalbeTra.Api.Gui.ReactiveComboBox
    Friend WithEvents ActionMappingsDG As System.Windows.Forms.DataGridView
    Friend WithEvents SelectionOnlyCBx As System.Windows.Forms.CheckBox
    Friend WithEvents InheritCbx As System.Windows.Forms.CheckBox
    Friend WithEvents ReadOnlyWarningPnl As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents UseDisplayUnitsCBx As System.Windows.Forms.CheckBox
    Friend WithEvents UnitWarningPnlContainer As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents UnitWarningDismissBtn As DalbeTra.Api.Gui.HoverButton
    Friend WithEvents UnitsWarningaHeaderLlbl As System.Windows.Forms.Label
    Friend WithEvents MatchWarningPnl As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents UnitsWarningLbl As System.Windows.Forms.Label
    Friend WithEvents TerminateOnMissingCBx As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents IDMatchPreviewBtn As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ModelPropertyDGC As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents MissingDGC As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column1 As DalbeTra.Api.DataGridViewLabelColumn
    Friend WithEvents ViewColumnDGC As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ModelPropertyDGC2 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ActionMissingDGC As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column2 As DalbeTra.Api.DataGridViewLabelColumn
    Friend WithEvents ActionParameterDGC As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents TCController As DalbeTra.Api.Gui.TablessControlTree
    Friend WithEvents TablessControl1 As DalbeTra.Api.Gui.TablessControl
    Friend WithEvents ScopeTP As System.Windows.Forms.TabPage
    Friend WithEvents CreateTP As System.Windows.Forms.TabPage
    Friend WithEvents UpdateTP As System.Windows.Forms.TabPage
    Friend WithEvents OptionsTP As System.Windows.Forms.TabPage
    Private WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents flowLayoutPanel4 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CreateNewRecordsCBx As System.Windows.Forms.CheckBox
    Friend WithEvents AutoMap2Btn As System.Windows.Forms.Button
    Friend WithEvents TerminateOnMissing2CBx As System.Windows.Forms.CheckBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Private WithEvents flowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ActionConfigTLyt As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents EditActionBtn As System.Windows.Forms.Button
    Friend WithEvents LocationTP As System.Windows.Forms.TabPage
    Friend WithEvents LocationML As DalbeTra.Api.Gui.MenuLocationUC
End Class
