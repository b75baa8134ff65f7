<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SqlActionUF
    Inherits DalbeTra.Api.Gui.ICancelEditForm

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SqlActionUF))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ActionTypeCB = New System.Windows.Forms.ComboBox()
        Me.IsDefaultCBx = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CommandTb = New System.Windows.Forms.TextBox()
        Me.HelpPnl = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.BrowseStandardCommandsLlbl = New System.Windows.Forms.LinkLabel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.AlwaysExecuteInTransactionCBx = New System.Windows.Forms.CheckBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TimeoutNUD = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.AutomaticDetectinLlbl = New System.Windows.Forms.LinkLabel()
        Me.WalkthroughLlbl = New System.Windows.Forms.LinkLabel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ParametersDG = New DalbeTra.Api.Gui.DalbeTraGridView()
        Me.VisibleDGC = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ParameterNameDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataTypeDGC = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ParameterDisplayNameDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ParameterEditModeDGC = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ParameterDefaultModeDGC = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ParameterDefaultValueSOurceDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MoreInfoDGC = New System.Windows.Forms.DataGridViewLinkColumn()
        Me.SortingTS = New System.Windows.Forms.ToolStrip()
        Me.DownBtn = New System.Windows.Forms.ToolStripButton()
        Me.UpBtn = New System.Windows.Forms.ToolStripButton()
        Me.NameLbl = New DalbeTra.Api.Gui.LabelEditable()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.MainTT = New System.Windows.Forms.ToolTip(Me.components)
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ImportExportBtn = New System.Windows.Forms.ToolStripDropDownButton()
        Me.SaveBtn = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadBtn = New System.Windows.Forms.ToolStripMenuItem()
        Me.TablessControl1 = New DalbeTra.Api.TablessControl()
        Me.DefinitionTP = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel5 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CommandTP = New System.Windows.Forms.TabPage()
        Me.ParametersTP = New System.Windows.Forms.TabPage()
        Me.BehaviourTP = New System.Windows.Forms.TabPage()
        Me.ActionDisplayUC = New DalbeTra.Api.Gui.ActionDisplayConfigurationUC()
        Me.TCController = New DalbeTra.Api.TablessControlTree()
        Me.LinePnl = New System.Windows.Forms.Panel()
        Me.LineColor = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.HelpPnl.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        CType(Me.TimeoutNUD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ParametersDG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SortingTS.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.TablessControl1.SuspendLayout()
        Me.DefinitionTP.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.FlowLayoutPanel5.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CommandTP.SuspendLayout()
        Me.ParametersTP.SuspendLayout()
        Me.BehaviourTP.SuspendLayout()
        Me.LinePnl.SuspendLayout()
        Me.SuspendLayout()
        '
        'ActionTypeCB
        '
        Me.ActionTypeCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ActionTypeCB.FormattingEnabled = True
        Me.ActionTypeCB.Location = New System.Drawing.Point(70, 3)
        Me.ActionTypeCB.Name = "ActionTypeCB"
        Me.ActionTypeCB.Size = New System.Drawing.Size(190, 21)
        Me.ActionTypeCB.TabIndex = 0
        '
        'IsDefaultCBx
        '
        Me.IsDefaultCBx.AutoSize = True
        Me.IsDefaultCBx.Location = New System.Drawing.Point(70, 37)
        Me.IsDefaultCBx.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.IsDefaultCBx.Name = "IsDefaultCBx"
        Me.IsDefaultCBx.Size = New System.Drawing.Size(151, 17)
        Me.IsDefaultCBx.TabIndex = 8
        Me.IsDefaultCBx.Text = "Use as default for this type"
        Me.MainTT.SetToolTip(Me.IsDefaultCBx, "The default actions can be executed by shortcuts:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Create = Ctrl+N" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Del" &
        "ete = Del" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Other = Ctrl+E")
        Me.IsDefaultCBx.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.CommandTb, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.HelpPnl, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.AlwaysExecuteInTransactionCBx, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.FlowLayoutPanel1, 0, 3)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(10, 10)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 5
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(764, 422)
        Me.TableLayoutPanel3.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 3)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Command Text"
        '
        'CommandTb
        '
        Me.CommandTb.AcceptsReturn = True
        Me.CommandTb.AcceptsTab = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.CommandTb, 2)
        Me.CommandTb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CommandTb.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CommandTb.Location = New System.Drawing.Point(3, 22)
        Me.CommandTb.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.CommandTb.Multiline = True
        Me.CommandTb.Name = "CommandTb"
        Me.CommandTb.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.CommandTb.Size = New System.Drawing.Size(758, 292)
        Me.CommandTb.TabIndex = 2
        Me.CommandTb.Text = "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'HelpPnl
        '
        Me.HelpPnl.AutoSize = True
        Me.HelpPnl.BackColor = System.Drawing.Color.AliceBlue
        Me.HelpPnl.ColumnCount = 3
        Me.HelpPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.HelpPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.HelpPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.HelpPnl.Controls.Add(Me.Panel5, 0, 0)
        Me.HelpPnl.Controls.Add(Me.FlowLayoutPanel2, 1, 0)
        Me.HelpPnl.Controls.Add(Me.PictureBox2, 1, 0)
        Me.HelpPnl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpPnl.Location = New System.Drawing.Point(3, 314)
        Me.HelpPnl.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.HelpPnl.Name = "HelpPnl"
        Me.HelpPnl.RowCount = 1
        Me.HelpPnl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.HelpPnl.Size = New System.Drawing.Size(758, 40)
        Me.HelpPnl.TabIndex = 22
        '
        'Panel5
        '
        Me.Panel5.AutoSize = True
        Me.Panel5.BackColor = System.Drawing.Color.Teal
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(4, 40)
        Me.Panel5.TabIndex = 36
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.AutoSize = True
        Me.FlowLayoutPanel2.Controls.Add(Me.BrowseStandardCommandsLlbl)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(23, 0)
        Me.FlowLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Padding = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(735, 40)
        Me.FlowLayoutPanel2.TabIndex = 10
        '
        'BrowseStandardCommandsLlbl
        '
        Me.BrowseStandardCommandsLlbl.AutoSize = True
        Me.BrowseStandardCommandsLlbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel2.SetFlowBreak(Me.BrowseStandardCommandsLlbl, True)
        Me.BrowseStandardCommandsLlbl.LinkArea = New System.Windows.Forms.LinkArea(64, 23)
        Me.BrowseStandardCommandsLlbl.LinkColor = System.Drawing.Color.Teal
        Me.BrowseStandardCommandsLlbl.Location = New System.Drawing.Point(0, 5)
        Me.BrowseStandardCommandsLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.BrowseStandardCommandsLlbl.Name = "BrowseStandardCommandsLlbl"
        Me.BrowseStandardCommandsLlbl.Size = New System.Drawing.Size(480, 30)
        Me.BrowseStandardCommandsLlbl.TabIndex = 9
        Me.BrowseStandardCommandsLlbl.TabStop = True
        Me.BrowseStandardCommandsLlbl.Text = "The command can be any T-SQL to execute on the server." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Use the Standard A" &
    "ction Browser to automatically create simple tables insert/delete commands"
        Me.BrowseStandardCommandsLlbl.UseCompatibleTextRendering = True
        Me.BrowseStandardCommandsLlbl.VisitedLinkColor = System.Drawing.Color.Teal
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = My.Resources.Resources.Information
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2.Location = New System.Drawing.Point(7, 3)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 31
        Me.PictureBox2.TabStop = False
        '
        'AlwaysExecuteInTransactionCBx
        '
        Me.AlwaysExecuteInTransactionCBx.AutoSize = True
        Me.AlwaysExecuteInTransactionCBx.Location = New System.Drawing.Point(3, 392)
        Me.AlwaysExecuteInTransactionCBx.Name = "AlwaysExecuteInTransactionCBx"
        Me.AlwaysExecuteInTransactionCBx.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.AlwaysExecuteInTransactionCBx.Size = New System.Drawing.Size(181, 27)
        Me.AlwaysExecuteInTransactionCBx.TabIndex = 23
        Me.AlwaysExecuteInTransactionCBx.Text = "Always Execute In a Transaction"
        Me.AlwaysExecuteInTransactionCBx.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.Controls.Add(Me.Label2)
        Me.FlowLayoutPanel1.Controls.Add(Me.TimeoutNUD)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label6)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 357)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(764, 32)
        Me.FlowLayoutPanel1.TabIndex = 24
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(3, 6)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 20)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Timeout"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TimeoutNUD
        '
        Me.TimeoutNUD.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.TimeoutNUD.Location = New System.Drawing.Point(54, 6)
        Me.TimeoutNUD.Maximum = New Decimal(New Integer() {360000, 0, 0, 0})
        Me.TimeoutNUD.Name = "TimeoutNUD"
        Me.TimeoutNUD.Size = New System.Drawing.Size(63, 20)
        Me.TimeoutNUD.TabIndex = 21
        Me.TimeoutNUD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MainTT.SetToolTip(Me.TimeoutNUD, "Use 0 for unlimited wait")
        Me.TimeoutNUD.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(125, 10)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5, 7, 5, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 13)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "second(s)"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel2, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.ParametersDG, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.SortingTS, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(10, 10)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 3
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(764, 422)
        Me.TableLayoutPanel4.TabIndex = 3
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.AliceBlue
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Panel2, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel3, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.PictureBox1, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 365)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(764, 57)
        Me.TableLayoutPanel2.TabIndex = 23
        '
        'Panel2
        '
        Me.Panel2.AutoSize = True
        Me.Panel2.BackColor = System.Drawing.Color.Teal
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(4, 57)
        Me.Panel2.TabIndex = 36
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.AutoSize = True
        Me.FlowLayoutPanel3.Controls.Add(Me.AutomaticDetectinLlbl)
        Me.FlowLayoutPanel3.Controls.Add(Me.WalkthroughLlbl)
        Me.FlowLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(23, 0)
        Me.FlowLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Padding = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(741, 57)
        Me.FlowLayoutPanel3.TabIndex = 10
        '
        'AutomaticDetectinLlbl
        '
        Me.AutomaticDetectinLlbl.AutoSize = True
        Me.AutomaticDetectinLlbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel3.SetFlowBreak(Me.AutomaticDetectinLlbl, True)
        Me.AutomaticDetectinLlbl.LinkArea = New System.Windows.Forms.LinkArea(65, 17)
        Me.AutomaticDetectinLlbl.LinkColor = System.Drawing.Color.Teal
        Me.AutomaticDetectinLlbl.Location = New System.Drawing.Point(0, 5)
        Me.AutomaticDetectinLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.AutomaticDetectinLlbl.Name = "AutomaticDetectinLlbl"
        Me.AutomaticDetectinLlbl.Size = New System.Drawing.Size(546, 30)
        Me.AutomaticDetectinLlbl.TabIndex = 9
        Me.AutomaticDetectinLlbl.TabStop = True
        Me.AutomaticDetectinLlbl.Text = resources.GetString("AutomaticDetectinLlbl.Text")
        Me.AutomaticDetectinLlbl.UseCompatibleTextRendering = True
        Me.AutomaticDetectinLlbl.VisitedLinkColor = System.Drawing.Color.Teal
        '
        'WalkthroughLlbl
        '
        Me.WalkthroughLlbl.AutoSize = True
        Me.WalkthroughLlbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel3.SetFlowBreak(Me.WalkthroughLlbl, True)
        Me.WalkthroughLlbl.LinkArea = New System.Windows.Forms.LinkArea(59, 21)
        Me.WalkthroughLlbl.LinkColor = System.Drawing.Color.Teal
        Me.WalkthroughLlbl.Location = New System.Drawing.Point(0, 35)
        Me.WalkthroughLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.WalkthroughLlbl.Name = "WalkthroughLlbl"
        Me.WalkthroughLlbl.Size = New System.Drawing.Size(411, 17)
        Me.WalkthroughLlbl.TabIndex = 10
        Me.WalkthroughLlbl.TabStop = True
        Me.WalkthroughLlbl.Text = "Press F1 to check the Online Help for more information and Walkthrough tutorials"
        Me.WalkthroughLlbl.UseCompatibleTextRendering = True
        Me.WalkthroughLlbl.VisitedLinkColor = System.Drawing.Color.Teal
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.Information
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox1.Location = New System.Drawing.Point(7, 3)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 31
        Me.PictureBox1.TabStop = False
        '
        'ParametersDG
        '
        Me.ParametersDG.AllowUserToAddRows = False
        Me.ParametersDG.AllowUserToOrderColumns = True
        Me.ParametersDG.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ParametersDG.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.ParametersDG.BackgroundColor = System.Drawing.SystemColors.Window
        Me.ParametersDG.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ParametersDG.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleVertical
        Me.ParametersDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.VisibleDGC, Me.ParameterNameDGC, Me.DataTypeDGC, Me.ParameterDisplayNameDGC, Me.ParameterEditModeDGC, Me.ParameterDefaultModeDGC, Me.ParameterDefaultValueSOurceDGC, Me.MoreInfoDGC})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.Padding = New System.Windows.Forms.Padding(10, 0, 5, 0)
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ParametersDG.DefaultCellStyle = DataGridViewCellStyle2
        Me.ParametersDG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ParametersDG.GridColor = System.Drawing.Color.Gainsboro
        Me.ParametersDG.Location = New System.Drawing.Point(3, 28)
        Me.ParametersDG.ManualSort = DalbeTra.Api.Gui.DataGridViewManualSortMode.MultipleRows
        Me.ParametersDG.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.ParametersDG.Name = "ParametersDG"
        Me.ParametersDG.RaiseRestoreStateSelectionEvents = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(249, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.ControlText
        Me.ParametersDG.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.ParametersDG.RowHeadersWidth = 21
        Me.ParametersDG.RowTemplate.Height = 25
        Me.ParametersDG.Size = New System.Drawing.Size(758, 337)
        Me.ParametersDG.TabIndex = 5
        '
        'VisibleDGC
        '
        Me.VisibleDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.VisibleDGC.DataPropertyName = "Show"
        Me.VisibleDGC.FalseValue = "False"
        Me.VisibleDGC.HeaderText = "Show"
        Me.VisibleDGC.Name = "VisibleDGC"
        Me.VisibleDGC.TrueValue = "True"
        Me.VisibleDGC.Width = 55
        '
        'ParameterNameDGC
        '
        Me.ParameterNameDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.ParameterNameDGC.DataPropertyName = "Name"
        Me.ParameterNameDGC.FillWeight = 70.0!
        Me.ParameterNameDGC.HeaderText = "Parameter"
        Me.ParameterNameDGC.MinimumWidth = 80
        Me.ParameterNameDGC.Name = "ParameterNameDGC"
        Me.ParameterNameDGC.Width = 80
        '
        'DataTypeDGC
        '
        Me.DataTypeDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.DataTypeDGC.DataPropertyName = "SensType"
        Me.DataTypeDGC.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.DataTypeDGC.DisplayStyleForCurrentCellOnly = True
        Me.DataTypeDGC.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.DataTypeDGC.HeaderText = "Type"
        Me.DataTypeDGC.MinimumWidth = 60
        Me.DataTypeDGC.Name = "DataTypeDGC"
        Me.DataTypeDGC.Width = 60
        '
        'ParameterDisplayNameDGC
        '
        Me.ParameterDisplayNameDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ParameterDisplayNameDGC.DataPropertyName = "DisplayName"
        Me.ParameterDisplayNameDGC.FillWeight = 80.0!
        Me.ParameterDisplayNameDGC.HeaderText = "Display Name"
        Me.ParameterDisplayNameDGC.MinimumWidth = 100
        Me.ParameterDisplayNameDGC.Name = "ParameterDisplayNameDGC"
        '
        'ParameterEditModeDGC
        '
        Me.ParameterEditModeDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.ParameterEditModeDGC.DataPropertyName = "EditMode"
        Me.ParameterEditModeDGC.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.ParameterEditModeDGC.DisplayStyleForCurrentCellOnly = True
        Me.ParameterEditModeDGC.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ParameterEditModeDGC.HeaderText = "Editing"
        Me.ParameterEditModeDGC.MinimumWidth = 70
        Me.ParameterEditModeDGC.Name = "ParameterEditModeDGC"
        Me.ParameterEditModeDGC.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ParameterEditModeDGC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ParameterEditModeDGC.Width = 70
        '
        'ParameterDefaultModeDGC
        '
        Me.ParameterDefaultModeDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.ParameterDefaultModeDGC.DataPropertyName = "DefaultMode"
        Me.ParameterDefaultModeDGC.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.ParameterDefaultModeDGC.DisplayStyleForCurrentCellOnly = True
        Me.ParameterDefaultModeDGC.FillWeight = 80.0!
        Me.ParameterDefaultModeDGC.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ParameterDefaultModeDGC.HeaderText = "Default Mode"
        Me.ParameterDefaultModeDGC.MinimumWidth = 100
        Me.ParameterDefaultModeDGC.Name = "ParameterDefaultModeDGC"
        Me.ParameterDefaultModeDGC.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ParameterDefaultModeDGC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'ParameterDefaultValueSOurceDGC
        '
        Me.ParameterDefaultValueSOurceDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ParameterDefaultValueSOurceDGC.DataPropertyName = "DefaultValueSource"
        Me.ParameterDefaultValueSOurceDGC.HeaderText = "Default Value/Field"
        Me.ParameterDefaultValueSOurceDGC.MinimumWidth = 120
        Me.ParameterDefaultValueSOurceDGC.Name = "ParameterDefaultValueSOurceDGC"
        Me.ParameterDefaultValueSOurceDGC.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'MoreInfoDGC
        '
        Me.MoreInfoDGC.ActiveLinkColor = System.Drawing.Color.Teal
        Me.MoreInfoDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.MoreInfoDGC.HeaderText = ""
        Me.MoreInfoDGC.LinkColor = System.Drawing.Color.Teal
        Me.MoreInfoDGC.Name = "MoreInfoDGC"
        Me.MoreInfoDGC.Text = "..."
        Me.MoreInfoDGC.ToolTipText = "Set sub titles and tool tips"
        Me.MoreInfoDGC.UseColumnTextForLinkValue = True
        Me.MoreInfoDGC.Width = 5
        '
        'SortingTS
        '
        Me.SortingTS.Dock = System.Windows.Forms.DockStyle.Right
        Me.SortingTS.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.SortingTS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DownBtn, Me.UpBtn})
        Me.SortingTS.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.SortingTS.Location = New System.Drawing.Point(715, 0)
        Me.SortingTS.Name = "SortingTS"
        Me.SortingTS.Size = New System.Drawing.Size(49, 25)
        Me.SortingTS.TabIndex = 28
        Me.SortingTS.Text = "ToolStrip1"
        '
        'DownBtn
        '
        Me.DownBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DownBtn.Image = My.Resources.Resources.Down
        Me.DownBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DownBtn.Name = "DownBtn"
        Me.DownBtn.Size = New System.Drawing.Size(23, 22)
        Me.DownBtn.Text = "Down"
        '
        'UpBtn
        '
        Me.UpBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.UpBtn.Image = My.Resources.Resources.Up
        Me.UpBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.UpBtn.Name = "UpBtn"
        Me.UpBtn.Size = New System.Drawing.Size(23, 22)
        Me.UpBtn.Text = "Up"
        '
        'NameLbl
        '
        Me.NameLbl.AutoSize = True
        Me.NameLbl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.NameLbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.NameLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameLbl.ForeColor = System.Drawing.Color.Teal
        Me.NameLbl.Location = New System.Drawing.Point(10, 10)
        Me.NameLbl.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.NameLbl.MaxAutoWidth = 300
        Me.NameLbl.MinAutoWidth = 50
        Me.NameLbl.Name = "NameLbl"
        Me.NameLbl.Size = New System.Drawing.Size(894, 31)
        Me.NameLbl.TabIndex = 0
        Me.NameLbl.Text = "Action Name"
        '
        'CancelBtn
        '
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Location = New System.Drawing.Point(836, 8)
        Me.CancelBtn.Margin = New System.Windows.Forms.Padding(3, 8, 3, 8)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 1
        Me.CancelBtn.Text = "&Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'OKBtn
        '
        Me.OKBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBtn.Location = New System.Drawing.Point(755, 8)
        Me.OKBtn.Margin = New System.Windows.Forms.Padding(3, 8, 3, 8)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 0
        Me.OKBtn.Text = "&OK"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.Controls.Add(Me.NameLbl)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel1.Size = New System.Drawing.Size(914, 51)
        Me.Panel1.TabIndex = 0
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "Name"
        Me.DataGridViewTextBoxColumn1.FillWeight = 70.0!
        Me.DataGridViewTextBoxColumn1.HeaderText = "Parameter"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "DisplayName"
        Me.DataGridViewTextBoxColumn2.FillWeight = 80.0!
        Me.DataGridViewTextBoxColumn2.HeaderText = "Display Name"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "DefaultValueSource"
        Me.DataGridViewTextBoxColumn3.HeaderText = "Default Value Or Row Field"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.AutoSize = True
        Me.TableLayoutPanel5.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel5.ColumnCount = 4
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.Controls.Add(Me.CancelBtn, 3, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.OKBtn, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.ToolStrip1, 0, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(0, 520)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(914, 39)
        Me.TableLayoutPanel5.TabIndex = 7
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportExportBtn})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 0)
        Me.ToolStrip1.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.Size = New System.Drawing.Size(32, 39)
        Me.ToolStrip1.TabIndex = 5
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ImportExportBtn
        '
        Me.ImportExportBtn.AutoToolTip = False
        Me.ImportExportBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ImportExportBtn.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveBtn, Me.LoadBtn})
        Me.ImportExportBtn.Image = My.Resources.Resources.ImportExport
        Me.ImportExportBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImportExportBtn.Name = "ImportExportBtn"
        Me.ImportExportBtn.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.ImportExportBtn.Size = New System.Drawing.Size(29, 36)
        Me.ImportExportBtn.Text = "I/O"
        '
        'SaveBtn
        '
        Me.SaveBtn.Name = "SaveBtn"
        Me.SaveBtn.Size = New System.Drawing.Size(161, 22)
        Me.SaveBtn.Text = "Save Action As..."
        '
        'LoadBtn
        '
        Me.LoadBtn.Name = "LoadBtn"
        Me.LoadBtn.Size = New System.Drawing.Size(161, 22)
        Me.LoadBtn.Text = "Load Action"
        '
        'TablessControl1
        '
        Me.TablessControl1.Controls.Add(Me.DefinitionTP)
        Me.TablessControl1.Controls.Add(Me.CommandTP)
        Me.TablessControl1.Controls.Add(Me.ParametersTP)
        Me.TablessControl1.Controls.Add(Me.BehaviourTP)
        Me.TablessControl1.DesignModeHideTab = False
        Me.TablessControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TablessControl1.Location = New System.Drawing.Point(122, 52)
        Me.TablessControl1.Name = "TablessControl1"
        Me.TablessControl1.SelectedIndex = 0
        Me.TablessControl1.Size = New System.Drawing.Size(792, 468)
        Me.TablessControl1.TabIndex = 31
        '
        'DefinitionTP
        '
        Me.DefinitionTP.BackColor = System.Drawing.SystemColors.Window
        Me.DefinitionTP.Controls.Add(Me.TableLayoutPanel6)
        Me.DefinitionTP.Location = New System.Drawing.Point(4, 22)
        Me.DefinitionTP.Name = "DefinitionTP"
        Me.DefinitionTP.Padding = New System.Windows.Forms.Padding(10)
        Me.DefinitionTP.Size = New System.Drawing.Size(784, 442)
        Me.DefinitionTP.TabIndex = 0
        Me.DefinitionTP.Text = "Definition"
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.AutoSize = True
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.TableLayoutPanel7, 1, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.Label9, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.IsDefaultCBx, 1, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.ActionTypeCB, 1, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(10, 10)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 3
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(764, 93)
        Me.TableLayoutPanel6.TabIndex = 9
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.AutoSize = True
        Me.TableLayoutPanel7.BackColor = System.Drawing.Color.AliceBlue
        Me.TableLayoutPanel7.ColumnCount = 3
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.Panel3, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.FlowLayoutPanel5, 2, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.PictureBox3, 1, 0)
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(67, 57)
        Me.TableLayoutPanel7.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(409, 36)
        Me.TableLayoutPanel7.TabIndex = 20
        '
        'Panel3
        '
        Me.Panel3.AutoSize = True
        Me.Panel3.BackColor = System.Drawing.Color.Teal
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(4, 36)
        Me.Panel3.TabIndex = 33
        '
        'FlowLayoutPanel5
        '
        Me.FlowLayoutPanel5.AutoSize = True
        Me.FlowLayoutPanel5.Controls.Add(Me.Label8)
        Me.FlowLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel5.Location = New System.Drawing.Point(23, 0)
        Me.FlowLayoutPanel5.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel5.Name = "FlowLayoutPanel5"
        Me.FlowLayoutPanel5.Padding = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.FlowLayoutPanel5.Size = New System.Drawing.Size(386, 36)
        Me.FlowLayoutPanel5.TabIndex = 10
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel5.SetFlowBreak(Me.Label8, True)
        Me.Label8.Location = New System.Drawing.Point(0, 5)
        Me.Label8.Margin = New System.Windows.Forms.Padding(0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(381, 26)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "Default Action can be run using shortcuts Ctrl+N, Del and Ctrl+E" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "In some Viewers where th" &
    "ose shortcuts are already in use, Ctrl is replaced by Alt"
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = My.Resources.Resources.Information
        Me.PictureBox3.Location = New System.Drawing.Point(7, 3)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox3.TabIndex = 31
        Me.PictureBox3.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Location = New System.Drawing.Point(0, 0)
        Me.Label9.Margin = New System.Windows.Forms.Padding(0, 0, 3, 4)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 23)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "Action Type"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CommandTP
        '
        Me.CommandTP.BackColor = System.Drawing.SystemColors.Window
        Me.CommandTP.Controls.Add(Me.TableLayoutPanel3)
        Me.CommandTP.Location = New System.Drawing.Point(4, 22)
        Me.CommandTP.Name = "CommandTP"
        Me.CommandTP.Padding = New System.Windows.Forms.Padding(10)
        Me.CommandTP.Size = New System.Drawing.Size(784, 442)
        Me.CommandTP.TabIndex = 3
        Me.CommandTP.Text = "Command"
        '
        'ParametersTP
        '
        Me.ParametersTP.BackColor = System.Drawing.SystemColors.Window
        Me.ParametersTP.Controls.Add(Me.TableLayoutPanel4)
        Me.ParametersTP.Location = New System.Drawing.Point(4, 22)
        Me.ParametersTP.Name = "ParametersTP"
        Me.ParametersTP.Padding = New System.Windows.Forms.Padding(10)
        Me.ParametersTP.Size = New System.Drawing.Size(784, 442)
        Me.ParametersTP.TabIndex = 1
        Me.ParametersTP.Text = "Parameters"
        '
        'BehaviourTP
        '
        Me.BehaviourTP.AutoScroll = True
        Me.BehaviourTP.BackColor = System.Drawing.SystemColors.Window
        Me.BehaviourTP.Controls.Add(Me.ActionDisplayUC)
        Me.BehaviourTP.Location = New System.Drawing.Point(4, 22)
        Me.BehaviourTP.Name = "BehaviourTP"
        Me.BehaviourTP.Padding = New System.Windows.Forms.Padding(10)
        Me.BehaviourTP.Size = New System.Drawing.Size(784, 442)
        Me.BehaviourTP.TabIndex = 2
        Me.BehaviourTP.Text = "Behaviour"
        '
        'ActionDisplayUC
        '
        Me.ActionDisplayUC.AutoSize = True
        Me.ActionDisplayUC.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ActionDisplayUC.BackColor = System.Drawing.SystemColors.Window
        Me.ActionDisplayUC.Dock = System.Windows.Forms.DockStyle.Top
        Me.ActionDisplayUC.Location = New System.Drawing.Point(10, 10)
        Me.ActionDisplayUC.MinimumSize = New System.Drawing.Size(200, 0)
        Me.ActionDisplayUC.Name = "ActionDisplayUC"
        Me.ActionDisplayUC.Size = New System.Drawing.Size(764, 383)
        Me.ActionDisplayUC.TabIndex = 0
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
        Me.TCController.Location = New System.Drawing.Point(0, 52)
        Me.TCController.Name = "TCController"
        Me.TCController.RightClickedColor = System.Drawing.Color.AliceBlue
        Me.TCController.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TCController.Size = New System.Drawing.Size(122, 468)
        Me.TCController.TabIndex = 30
        Me.TCController.UseExplorerTheme = True
        '
        'LinePnl
        '
        Me.LinePnl.Controls.Add(Me.LineColor)
        Me.LinePnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.LinePnl.Location = New System.Drawing.Point(0, 51)
        Me.LinePnl.Name = "LinePnl"
        Me.LinePnl.Padding = New System.Windows.Forms.Padding(7, 0, 7, 0)
        Me.LinePnl.Size = New System.Drawing.Size(914, 1)
        Me.LinePnl.TabIndex = 32
        '
        'LineColor
        '
        Me.LineColor.BackColor = System.Drawing.SystemColors.ControlDark
        Me.LineColor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LineColor.Location = New System.Drawing.Point(7, 0)
        Me.LineColor.Name = "LineColor"
        Me.LineColor.Size = New System.Drawing.Size(900, 1)
        Me.LineColor.TabIndex = 1
        '
        'SqlActionUF
        '
        Me.AcceptButton = Me.OKBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(914, 559)
        Me.Controls.Add(Me.TablessControl1)
        Me.Controls.Add(Me.TCController)
        Me.Controls.Add(Me.LinePnl)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TableLayoutPanel5)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SqlActionUF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Action Configuration"
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.HelpPnl.ResumeLayout(False)
        Me.HelpPnl.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        CType(Me.TimeoutNUD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel3.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ParametersDG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SortingTS.ResumeLayout(False)
        Me.SortingTS.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TablessControl1.ResumeLayout(False)
        Me.DefinitionTP.ResumeLayout(False)
        Me.DefinitionTP.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.FlowLayoutPanel5.ResumeLayout(False)
        Me.FlowLayoutPanel5.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CommandTP.ResumeLayout(False)
        Me.ParametersTP.ResumeLayout(False)
        Me.BehaviourTP.ResumeLayout(False)
        Me.BehaviourTP.PerformLayout()
        Me.LinePnl.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NameLbl As DalbeTra.Api.Gui.LabelEditable
    Friend WithEvents Label3 As Label
    Friend WithEvents CommandTb As TextBox
    Friend WithEvents ParametersDG As DalbeTra.Api.Gui.DalbeTraGridView
    Friend WithEvents ActionTypeCB As ComboBox
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents CancelBtn As Button
    Friend WithEvents OKBtn As Button
    Friend WithEvents IsDefaultCBx As CheckBox
    Friend WithEvents MainTT As ToolTip
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents FlowLayoutPanel3 As FlowLayoutPanel
    Friend WithEvents AutomaticDetectinLlbl As LinkLabel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents WalkthroughLlbl As LinkLabel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents SortingTS As ToolStrip
    Friend WithEvents DownBtn As ToolStripButton
    Friend WithEvents UpBtn As ToolStripButton
    Friend WithEvents AlwaysExecuteInTransactionCBx As CheckBox
    Friend WithEvents HelpPnl As TableLayoutPanel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents FlowLayoutPanel2 As FlowLayoutPanel
    Friend WithEvents BrowseStandardCommandsLlbl As LinkLabel
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents VisibleDGC As DataGridViewCheckBoxColumn
    Friend WithEvents ParameterNameDGC As DataGridViewTextBoxColumn
    Friend WithEvents DataTypeDGC As DataGridViewComboBoxColumn
    Friend WithEvents ParameterDisplayNameDGC As DataGridViewTextBoxColumn
    Friend WithEvents ParameterEditModeDGC As DataGridViewComboBoxColumn
    Friend WithEvents ParameterDefaultModeDGC As DataGridViewComboBoxColumn
    Friend WithEvents ParameterDefaultValueSOurceDGC As DataGridViewTextBoxColumn
    Friend WithEvents MoreInfoDGC As DataGridViewLinkColumn
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ImportExportBtn As ToolStripDropDownButton
    Friend WithEvents SaveBtn As ToolStripMenuItem
    Friend WithEvents LoadBtn As ToolStripMenuItem
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents Label2 As Label
    Friend WithEvents TimeoutNUD As NumericUpDown
    Friend WithEvents Label6 As Label
    Friend WithEvents TablessControl1 As DalbeTra.Api.TablessControl
    Friend WithEvents DefinitionTP As TabPage
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel7 As TableLayoutPanel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents FlowLayoutPanel5 As FlowLayoutPanel
    Friend WithEvents Label8 As Label
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents Label9 As Label
    Friend WithEvents CommandTP As TabPage
    Friend WithEvents ParametersTP As TabPage
    Friend WithEvents BehaviourTP As TabPage
    Friend WithEvents ActionDisplayUC As DalbeTra.Api.Gui.ActionDisplayConfigurationUC
    Friend WithEvents TCController As DalbeTra.Api.TablessControlTree
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents LinePnl As Panel
    Friend WithEvents LineColor As Panel
End Class
