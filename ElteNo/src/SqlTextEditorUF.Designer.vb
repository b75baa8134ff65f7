<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SqlTextEditorUF
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim Tables As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Tables")
        Dim Views As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Views")
        Dim Procedures As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Procedures")
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SqlTextEditorUF))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.HelpPnl = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.ObjectsTree = New DalbeTra.Api.TreeViewStyled()
        Me.TreeCM = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ExpandAllMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.CollapseAllMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectAllMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectListMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.tss1 = New System.Windows.Forms.ToolStripSeparator()
        Me.InsertIntoMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.tss2 = New System.Windows.Forms.ToolStripSeparator()
        Me.JoinMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.LeftJoinMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.RightJoinMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.FullJoinMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.FilterTb = New DalbeTra.Api.Gui.SearchBoxCue()
        Me.RefreshBtn = New System.Windows.Forms.Button()
        Me.SchemaCB = New System.Windows.Forms.ComboBox()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.MainTT = New System.Windows.Forms.ToolTip(Me.components)
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.SyntaxTB = New DalbeTra.Api.Gui.SyntaxTextBox()
        Me.BrowseParametersBtn = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.HelpPnl.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TreeCM.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.SyntaxTB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.HelpPnl, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ObjectsTree, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.FilterTb, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.RefreshBtn, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.SchemaCB, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(10, 10, 5, 10)
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(271, 577)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'HelpPnl
        '
        Me.HelpPnl.AutoSize = True
        Me.HelpPnl.BackColor = System.Drawing.Color.AliceBlue
        Me.HelpPnl.ColumnCount = 3
        Me.TableLayoutPanel1.SetColumnSpan(Me.HelpPnl, 3)
        Me.HelpPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.HelpPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.HelpPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.HelpPnl.Controls.Add(Me.Panel5, 0, 0)
        Me.HelpPnl.Controls.Add(Me.FlowLayoutPanel2, 1, 0)
        Me.HelpPnl.Controls.Add(Me.PictureBox2, 1, 0)
        Me.HelpPnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.HelpPnl.Location = New System.Drawing.Point(10, 487)
        Me.HelpPnl.Margin = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.HelpPnl.Name = "HelpPnl"
        Me.HelpPnl.RowCount = 1
        Me.HelpPnl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.HelpPnl.Size = New System.Drawing.Size(256, 49)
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
        Me.Panel5.Size = New System.Drawing.Size(4, 49)
        Me.Panel5.TabIndex = 36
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
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(233, 49)
        Me.FlowLayoutPanel2.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel2.SetFlowBreak(Me.Label4, True)
        Me.Label4.Location = New System.Drawing.Point(5, 5)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(168, 39)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Double Click to insert object name" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Right Click for snipets" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Shift for query vertical layout"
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
        'ObjectsTree
        '
        Me.ObjectsTree.ContextMenuStrip = Me.TreeCM
        Me.ObjectsTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ObjectsTree.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ObjectsTree.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ObjectsTree.HighlightSelection = True
        Me.ObjectsTree.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ObjectsTree.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ObjectsTree.HotTracking = True
        Me.ObjectsTree.ItemHeight = 25
        Me.ObjectsTree.Location = New System.Drawing.Point(10, 63)
        Me.ObjectsTree.Margin = New System.Windows.Forms.Padding(0)
        Me.ObjectsTree.Name = "ObjectsTree"
        Tables.Name = "Tables"
        Tables.Text = "Tables"
        Views.Name = "Views"
        Views.Text = "Views"
        Procedures.Name = "Procedures"
        Procedures.Text = "Procedures"
        Me.ObjectsTree.Nodes.AddRange(New System.Windows.Forms.TreeNode() {Tables, Views, Procedures})
        Me.ObjectsTree.RightClickedColor = System.Drawing.Color.AliceBlue
        Me.ObjectsTree.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ObjectsTree.ShowLines = False
        Me.ObjectsTree.Size = New System.Drawing.Size(256, 424)
        Me.ObjectsTree.TabIndex = 2
        Me.ObjectsTree.UseExplorerTheme = True
        '
        'TreeCM
        '
        Me.TreeCM.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExpandAllMI, Me.CollapseAllMI, Me.SelectAllMI, Me.SelectListMI, Me.tss1, Me.InsertIntoMI, Me.DeleteMI, Me.tss2, Me.JoinMI, Me.LeftJoinMI, Me.RightJoinMI, Me.FullJoinMI})
        Me.TreeCM.Name = "ContextMenuStrip1"
        Me.TreeCM.Size = New System.Drawing.Size(145, 236)
        '
        'ExpandAllMI
        '
        Me.ExpandAllMI.Name = "ExpandAllMI"
        Me.ExpandAllMI.Size = New System.Drawing.Size(144, 22)
        Me.ExpandAllMI.Text = "&Expand All"
        '
        'CollapseAllMI
        '
        Me.CollapseAllMI.Name = "CollapseAllMI"
        Me.CollapseAllMI.Size = New System.Drawing.Size(144, 22)
        Me.CollapseAllMI.Text = "&Collapse All"
        '
        'SelectAllMI
        '
        Me.SelectAllMI.Name = "SelectAllMI"
        Me.SelectAllMI.Size = New System.Drawing.Size(144, 22)
        Me.SelectAllMI.Text = "&Select *"
        '
        'SelectListMI
        '
        Me.SelectListMI.Name = "SelectListMI"
        Me.SelectListMI.Size = New System.Drawing.Size(144, 22)
        Me.SelectListMI.Text = "Select &List"
        '
        'tss1
        '
        Me.tss1.Name = "tss1"
        Me.tss1.Size = New System.Drawing.Size(141, 6)
        '
        'InsertIntoMI
        '
        Me.InsertIntoMI.Name = "InsertIntoMI"
        Me.InsertIntoMI.Size = New System.Drawing.Size(144, 22)
        Me.InsertIntoMI.Text = "&Insert Into"
        '
        'DeleteMI
        '
        Me.DeleteMI.Name = "DeleteMI"
        Me.DeleteMI.Size = New System.Drawing.Size(144, 22)
        Me.DeleteMI.Text = "&Delete Where"
        '
        'tss2
        '
        Me.tss2.Name = "tss2"
        Me.tss2.Size = New System.Drawing.Size(141, 6)
        '
        'JoinMI
        '
        Me.JoinMI.Name = "JoinMI"
        Me.JoinMI.Size = New System.Drawing.Size(144, 22)
        Me.JoinMI.Text = "&Join"
        '
        'LeftJoinMI
        '
        Me.LeftJoinMI.Name = "LeftJoinMI"
        Me.LeftJoinMI.Size = New System.Drawing.Size(144, 22)
        Me.LeftJoinMI.Text = "&Left Join"
        '
        'RightJoinMI
        '
        Me.RightJoinMI.Name = "RightJoinMI"
        Me.RightJoinMI.Size = New System.Drawing.Size(144, 22)
        Me.RightJoinMI.Text = "&Right Join"
        '
        'FullJoinMI
        '
        Me.FullJoinMI.Name = "FullJoinMI"
        Me.FullJoinMI.Size = New System.Drawing.Size(144, 22)
        Me.FullJoinMI.Text = "F&ull Join"
        '
        'FilterTb
        '
        Me.FilterTb.ClearTextButtonImage = CType(resources.GetObject("FilterTb.ClearTextButtonImage"), System.Drawing.Bitmap)
        Me.FilterTb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FilterTb.Location = New System.Drawing.Point(10, 35)
        Me.FilterTb.Margin = New System.Windows.Forms.Padding(0, 0, 0, 8)
        Me.FilterTb.Name = "FilterTb"
        Me.FilterTb.PlaceHolder = "Search Names..."
        Me.FilterTb.Size = New System.Drawing.Size(256, 20)
        Me.FilterTb.TabIndex = 1
        Me.MainTT.SetToolTip(Me.FilterTb, resources.GetString("FilterTb.ToolTip"))
        '
        'RefreshBtn
        '
        Me.RefreshBtn.Location = New System.Drawing.Point(10, 544)
        Me.RefreshBtn.Margin = New System.Windows.Forms.Padding(0, 3, 3, 0)
        Me.RefreshBtn.Name = "RefreshBtn"
        Me.RefreshBtn.Size = New System.Drawing.Size(75, 23)
        Me.RefreshBtn.TabIndex = 7
        Me.RefreshBtn.Text = "&Refresh"
        Me.RefreshBtn.UseVisualStyleBackColor = True
        '
        'SchemaCB
        '
        Me.SchemaCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SchemaCB.FormattingEnabled = True
        Me.SchemaCB.Location = New System.Drawing.Point(10, 10)
        Me.SchemaCB.Margin = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.SchemaCB.Name = "SchemaCB"
        Me.SchemaCB.Size = New System.Drawing.Size(208, 21)
        Me.SchemaCB.TabIndex = 23
        '
        'CancelBtn
        '
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Location = New System.Drawing.Point(955, 8)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 5
        Me.CancelBtn.Text = "&Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.OKBtn, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.CancelBtn, 2, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 577)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.Padding = New System.Windows.Forms.Padding(5)
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1038, 39)
        Me.TableLayoutPanel2.TabIndex = 7
        '
        'OKBtn
        '
        Me.OKBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBtn.Location = New System.Drawing.Point(874, 8)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 5
        Me.OKBtn.Text = "&OK"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.SystemColors.Window
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TableLayoutPanel3)
        Me.SplitContainer1.Panel2.Padding = New System.Windows.Forms.Padding(5, 10, 10, 10)
        Me.SplitContainer1.Size = New System.Drawing.Size(1038, 577)
        Me.SplitContainer1.SplitterDistance = 271
        Me.SplitContainer1.TabIndex = 8
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.SyntaxTB, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.BrowseParametersBtn, 0, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(5, 10)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(748, 557)
        Me.TableLayoutPanel3.TabIndex = 2
        '
        'SyntaxTB
        '
        Me.SyntaxTB.AutoCompleteBracketsList = New Char() {Global.Microsoft.VisualBasic.ChrW(40), Global.Microsoft.VisualBasic.ChrW(41), Global.Microsoft.VisualBasic.ChrW(123), Global.Microsoft.VisualBasic.ChrW(125), Global.Microsoft.VisualBasic.ChrW(91), Global.Microsoft.VisualBasic.ChrW(93), Global.Microsoft.VisualBasic.ChrW(34), Global.Microsoft.VisualBasic.ChrW(34), Global.Microsoft.VisualBasic.ChrW(39), Global.Microsoft.VisualBasic.ChrW(39)}
        Me.SyntaxTB.AutoIndentCharsPatterns = ""
        Me.SyntaxTB.AutoScrollMinSize = New System.Drawing.Size(27, 14)
        Me.SyntaxTB.BackBrush = Nothing
        Me.SyntaxTB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SyntaxTB.CharHeight = 14
        Me.SyntaxTB.CharWidth = 8
        Me.SyntaxTB.CommentPrefix = "--"
        Me.SyntaxTB.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SyntaxTB.DisabledColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.SyntaxTB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SyntaxTB.IsReplaceMode = False
        Me.SyntaxTB.Language = FastColoredTextBoxNS.Language.SQL
        Me.SyntaxTB.LeftBracket = Global.Microsoft.VisualBasic.ChrW(40)
        Me.SyntaxTB.Location = New System.Drawing.Point(0, 0)
        Me.SyntaxTB.Margin = New System.Windows.Forms.Padding(0)
        Me.SyntaxTB.Name = "SyntaxTB"
        Me.SyntaxTB.Paddings = New System.Windows.Forms.Padding(0)
        Me.SyntaxTB.RightBracket = Global.Microsoft.VisualBasic.ChrW(41)
        Me.SyntaxTB.SelectionColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.SyntaxTB.ServiceColors = CType(resources.GetObject("SyntaxTB.ServiceColors"), FastColoredTextBoxNS.ServiceColors)
        Me.SyntaxTB.Size = New System.Drawing.Size(748, 531)
        Me.SyntaxTB.StyleParameters = True
        Me.SyntaxTB.TabIndex = 1
        Me.SyntaxTB.Zoom = 100
        '
        'BrowseParametersBtn
        '
        Me.BrowseParametersBtn.Location = New System.Drawing.Point(0, 534)
        Me.BrowseParametersBtn.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.BrowseParametersBtn.Name = "BrowseParametersBtn"
        Me.BrowseParametersBtn.Size = New System.Drawing.Size(127, 23)
        Me.BrowseParametersBtn.TabIndex = 23
        Me.BrowseParametersBtn.Text = "{X} Parameters"
        Me.BrowseParametersBtn.UseVisualStyleBackColor = True
        '
        'SqlTextEditorUF
        '
        Me.AcceptButton = Me.OKBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(1038, 616)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "SqlTextEditorUF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SQL Editor"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.HelpPnl.ResumeLayout(False)
        Me.HelpPnl.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TreeCM.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        CType(Me.SyntaxTB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents ObjectsTree As DalbeTra.Api.TreeViewStyled
    Friend WithEvents CancelBtn As Button
    Friend WithEvents FilterTb As DalbeTra.Api.Gui.SearchBoxCue
    Friend WithEvents TreeCM As ContextMenuStrip
    Friend WithEvents ExpandAllMI As ToolStripMenuItem
    Friend WithEvents CollapseAllMI As ToolStripMenuItem
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents RefreshBtn As Button
    Friend WithEvents MainTT As ToolTip
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents OKBtn As Button
    Friend WithEvents SyntaxTB As DalbeTra.Api.Gui.SyntaxTextBox
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Private WithEvents BrowseParametersBtn As Button
    Friend WithEvents SelectAllMI As ToolStripMenuItem
    Friend WithEvents InsertIntoMI As ToolStripMenuItem
    Friend WithEvents DeleteMI As ToolStripMenuItem
    Friend WithEvents SelectListMI As ToolStripMenuItem
    Friend WithEvents tss1 As ToolStripSeparator
    Friend WithEvents tss2 As ToolStripSeparator
    Friend WithEvents JoinMI As ToolStripMenuItem
    Friend WithEvents LeftJoinMI As ToolStripMenuItem
    Friend WithEvents RightJoinMI As ToolStripMenuItem
    Friend WithEvents FullJoinMI As ToolStripMenuItem
    Friend WithEvents HelpPnl As TableLayoutPanel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents FlowLayoutPanel2 As FlowLayoutPanel
    Friend WithEvents Label4 As Label
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents SchemaCB As ComboBox
End Class
