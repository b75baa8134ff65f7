<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SqlObjectsBrowserUF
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
        Me.components = New System.ComponentModel.Container()
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Tables")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Views")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Procedures")
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.ActivateNodelockPnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ObjectsTree = New System.Windows.Forms.TreeView()
        Me.TreeCM = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ExpandAllMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.CollapseAllMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.SchemaCbx = New System.Windows.Forms.CheckBox()
        Me.ParentNameCbx = New System.Windows.Forms.CheckBox()
        Me.BracketsCBx = New System.Windows.Forms.CheckBox()
        Me.UseBtn = New System.Windows.Forms.Button()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.RefreshBtn = New System.Windows.Forms.Button()
        Me.MainTT = New System.Windows.Forms.ToolTip(Me.components)
        Me.FilterTb = New DalbeTra.Api.Gui.TextBoxCue()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.ActivateNodelockPnl.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TreeCM.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 375.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ObjectsTree, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.FilterTb, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(10)
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(395, 453)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.BackColor = System.Drawing.Color.AliceBlue
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Panel5, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.ActivateNodelockPnl, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.PictureBox1, 1, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(10, 358)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(375, 85)
        Me.TableLayoutPanel3.TabIndex = 15
        '
        'Panel5
        '
        Me.Panel5.AutoSize = True
        Me.Panel5.BackColor = System.Drawing.Color.Teal
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(4, 85)
        Me.Panel5.TabIndex = 35
        '
        'ActivateNodelockPnl
        '
        Me.ActivateNodelockPnl.AutoSize = True
        Me.ActivateNodelockPnl.Controls.Add(Me.Label1)
        Me.ActivateNodelockPnl.Controls.Add(Me.Label24)
        Me.ActivateNodelockPnl.Controls.Add(Me.Label2)
        Me.ActivateNodelockPnl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ActivateNodelockPnl.Location = New System.Drawing.Point(26, 0)
        Me.ActivateNodelockPnl.Margin = New System.Windows.Forms.Padding(0)
        Me.ActivateNodelockPnl.Name = "ActivateNodelockPnl"
        Me.ActivateNodelockPnl.Padding = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.ActivateNodelockPnl.Size = New System.Drawing.Size(349, 85)
        Me.ActivateNodelockPnl.TabIndex = 15
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.ActivateNodelockPnl.SetFlowBreak(Me.Label1, True)
        Me.Label1.Location = New System.Drawing.Point(0, 5)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(217, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Double click an item to insert it in your query." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.ActivateNodelockPnl.SetFlowBreak(Me.Label24, True)
        Me.Label24.Location = New System.Drawing.Point(0, 18)
        Me.Label24.Margin = New System.Windows.Forms.Padding(0)
        Me.Label24.Name = "Label24"
        Me.Label24.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Label24.Size = New System.Drawing.Size(309, 18)
        Me.Label24.TabIndex = 13
        Me.Label24.Text = "To insert multiple items, tick the boxes and click Insert Checked." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label2.Location = New System.Drawing.Point(0, 36)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Label2.Size = New System.Drawing.Size(336, 44)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "TIPS: if you double click a view or table with an empty query, it automatically c" & _
    "reates the select statement to get all the data from that object" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBox1.Image = Global.ElteNo.My.Resources.Resources.Information
        Me.PictureBox1.Location = New System.Drawing.Point(7, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 16
        Me.PictureBox1.TabStop = False
        '
        'ObjectsTree
        '
        Me.ObjectsTree.CheckBoxes = True
        Me.ObjectsTree.ContextMenuStrip = Me.TreeCM
        Me.ObjectsTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ObjectsTree.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ObjectsTree.ItemHeight = 25
        Me.ObjectsTree.Location = New System.Drawing.Point(10, 39)
        Me.ObjectsTree.Margin = New System.Windows.Forms.Padding(0)
        Me.ObjectsTree.Name = "ObjectsTree"
        TreeNode1.Name = "Tables"
        TreeNode1.Text = "Tables"
        TreeNode2.Name = "Views"
        TreeNode2.Text = "Views"
        TreeNode3.Name = "Procedures"
        TreeNode3.Text = "Procedures"
        Me.ObjectsTree.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3})
        Me.ObjectsTree.Size = New System.Drawing.Size(375, 286)
        Me.ObjectsTree.TabIndex = 2
        '
        'TreeCM
        '
        Me.TreeCM.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExpandAllMI, Me.CollapseAllMI})
        Me.TreeCM.Name = "ContextMenuStrip1"
        Me.TreeCM.Size = New System.Drawing.Size(137, 48)
        '
        'ExpandAllMI
        '
        Me.ExpandAllMI.Name = "ExpandAllMI"
        Me.ExpandAllMI.Size = New System.Drawing.Size(136, 22)
        Me.ExpandAllMI.Text = "&Expand All"
        '
        'CollapseAllMI
        '
        Me.CollapseAllMI.Name = "CollapseAllMI"
        Me.CollapseAllMI.Size = New System.Drawing.Size(136, 22)
        Me.CollapseAllMI.Text = "&Collapse All"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.Controls.Add(Me.SchemaCbx)
        Me.FlowLayoutPanel1.Controls.Add(Me.ParentNameCbx)
        Me.FlowLayoutPanel1.Controls.Add(Me.BracketsCBx)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(10, 325)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(375, 23)
        Me.FlowLayoutPanel1.TabIndex = 16
        '
        'SchemaCbx
        '
        Me.SchemaCbx.AutoSize = True
        Me.SchemaCbx.Checked = True
        Me.SchemaCbx.CheckState = System.Windows.Forms.CheckState.Checked
        Me.SchemaCbx.Location = New System.Drawing.Point(3, 3)
        Me.SchemaCbx.Name = "SchemaCbx"
        Me.SchemaCbx.Size = New System.Drawing.Size(115, 17)
        Me.SchemaCbx.TabIndex = 3
        Me.SchemaCbx.Text = "Inc. Schema Prefix"
        Me.SchemaCbx.UseVisualStyleBackColor = True
        '
        'ParentNameCbx
        '
        Me.ParentNameCbx.AutoSize = True
        Me.ParentNameCbx.Checked = True
        Me.ParentNameCbx.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ParentNameCbx.Location = New System.Drawing.Point(124, 3)
        Me.ParentNameCbx.Name = "ParentNameCbx"
        Me.ParentNameCbx.Size = New System.Drawing.Size(107, 17)
        Me.ParentNameCbx.TabIndex = 5
        Me.ParentNameCbx.Text = "Inc. Parent Prefix"
        Me.ParentNameCbx.UseVisualStyleBackColor = True
        '
        'BracketsCBx
        '
        Me.BracketsCBx.AutoSize = True
        Me.BracketsCBx.Checked = True
        Me.BracketsCBx.CheckState = System.Windows.Forms.CheckState.Checked
        Me.BracketsCBx.Location = New System.Drawing.Point(237, 3)
        Me.BracketsCBx.Name = "BracketsCBx"
        Me.BracketsCBx.Size = New System.Drawing.Size(90, 17)
        Me.BracketsCBx.TabIndex = 4
        Me.BracketsCBx.Text = "Use Brackets"
        Me.MainTT.SetToolTip(Me.BracketsCBx, "Enclose names in brackets to support special characters" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "i.e. [Table].[Column]")
        Me.BracketsCBx.UseVisualStyleBackColor = True
        '
        'UseBtn
        '
        Me.UseBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.UseBtn.Enabled = False
        Me.UseBtn.Location = New System.Drawing.Point(179, 8)
        Me.UseBtn.Name = "UseBtn"
        Me.UseBtn.Size = New System.Drawing.Size(127, 23)
        Me.UseBtn.TabIndex = 6
        Me.UseBtn.Text = "&Insert Checked"
        Me.UseBtn.UseVisualStyleBackColor = True
        '
        'CancelBtn
        '
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Location = New System.Drawing.Point(312, 8)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 5
        Me.CancelBtn.Text = "&Close"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.UseBtn, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.CancelBtn, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.RefreshBtn, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 453)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.Padding = New System.Windows.Forms.Padding(5)
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(395, 39)
        Me.TableLayoutPanel2.TabIndex = 7
        '
        'RefreshBtn
        '
        Me.RefreshBtn.Location = New System.Drawing.Point(8, 8)
        Me.RefreshBtn.Name = "RefreshBtn"
        Me.RefreshBtn.Size = New System.Drawing.Size(75, 23)
        Me.RefreshBtn.TabIndex = 7
        Me.RefreshBtn.Text = "&Refresh"
        Me.RefreshBtn.UseVisualStyleBackColor = True
        '
        'FilterTb
        '
        Me.FilterTb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FilterTb.Location = New System.Drawing.Point(10, 15)
        Me.FilterTb.Margin = New System.Windows.Forms.Padding(0, 5, 100, 4)
        Me.FilterTb.Name = "FilterTb"
        Me.FilterTb.PlaceHolder = "Search Names..."
        Me.FilterTb.Size = New System.Drawing.Size(275, 20)
        Me.FilterTb.TabIndex = 1
        '
        'SqlObjectsBrowserUF
        '
        Me.AcceptButton = Me.UseBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(395, 492)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = Global.ElteNo.My.Resources.Resources.DalbeTra
        Me.Name = "SqlObjectsBrowserUF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Database Objects Browser"
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ActivateNodelockPnl.ResumeLayout(False)
        Me.ActivateNodelockPnl.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TreeCM.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ObjectsTree As System.Windows.Forms.TreeView
    Friend WithEvents UseBtn As System.Windows.Forms.Button
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents SchemaCbx As System.Windows.Forms.CheckBox
    Friend WithEvents BracketsCBx As System.Windows.Forms.CheckBox
    Friend WithEvents FilterTb As DalbeTra.Api.Gui.TextBoxCue
    Friend WithEvents TreeCM As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ExpandAllMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CollapseAllMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents RefreshBtn As System.Windows.Forms.Button
    Friend WithEvents MainTT As System.Windows.Forms.ToolTip
    Friend WithEvents ActivateNodelockPnl As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ParentNameCbx As System.Windows.Forms.CheckBox
End Class
