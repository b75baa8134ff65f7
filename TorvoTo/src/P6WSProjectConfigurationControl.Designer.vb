<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.ComponentModel.ToolboxItem(False)> _
Partial Class P6WSProjectConfigurationControl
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
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.AvailableFieldsTree = New System.Windows.Forms.TreeView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RefreshFieldsBtn = New System.Windows.Forms.Button()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.WarningPnl = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.DownBtn = New System.Windows.Forms.Button()
        Me.SelectedFieldsListbox = New System.Windows.Forms.ListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.UpBtn = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ProjectTb = New System.Windows.Forms.TextBox()
        Me.ProjectInternalIdLbl = New System.Windows.Forms.Label()
        Me.ProjectIdLbl = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.BrowseBtn = New System.Windows.Forms.Button()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.WarningPnl.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 89)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel2)
        Me.SplitContainer1.Panel1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TableLayoutPanel3)
        Me.SplitContainer1.Panel2.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.SplitContainer1.Size = New System.Drawing.Size(454, 309)
        Me.SplitContainer1.SplitterDistance = 224
        Me.SplitContainer1.TabIndex = 11
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.AvailableFieldsTree, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.RefreshFieldsBtn, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(224, 306)
        Me.TableLayoutPanel2.TabIndex = 5
        '
        'AvailableFieldsTree
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.AvailableFieldsTree, 2)
        Me.AvailableFieldsTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AvailableFieldsTree.FullRowSelect = True
        Me.AvailableFieldsTree.HideSelection = False
        Me.AvailableFieldsTree.Location = New System.Drawing.Point(3, 26)
        Me.AvailableFieldsTree.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.AvailableFieldsTree.Name = "AvailableFieldsTree"
        Me.AvailableFieldsTree.Size = New System.Drawing.Size(221, 277)
        Me.AvailableFieldsTree.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.Label1.Size = New System.Drawing.Size(195, 23)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Available fields"
        '
        'RefreshFieldsBtn
        '
        Me.RefreshFieldsBtn.BackgroundImage = Global.TorvoTo.My.Resources.Resources.Refresh
        Me.RefreshFieldsBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.RefreshFieldsBtn.Location = New System.Drawing.Point(201, 0)
        Me.RefreshFieldsBtn.Margin = New System.Windows.Forms.Padding(0)
        Me.RefreshFieldsBtn.Name = "RefreshFieldsBtn"
        Me.RefreshFieldsBtn.Size = New System.Drawing.Size(23, 23)
        Me.RefreshFieldsBtn.TabIndex = 5
        Me.RefreshFieldsBtn.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.WarningPnl, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.DownBtn, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.SelectedFieldsListbox, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.UpBtn, 2, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(226, 306)
        Me.TableLayoutPanel3.TabIndex = 6
        '
        'WarningPnl
        '
        Me.WarningPnl.AutoSize = True
        Me.WarningPnl.BackColor = System.Drawing.Color.AliceBlue
        Me.WarningPnl.ColumnCount = 3
        Me.TableLayoutPanel3.SetColumnSpan(Me.WarningPnl, 3)
        Me.WarningPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.WarningPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.WarningPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.WarningPnl.Controls.Add(Me.Panel5, 0, 0)
        Me.WarningPnl.Controls.Add(Me.FlowLayoutPanel2, 1, 0)
        Me.WarningPnl.Controls.Add(Me.PictureBox2, 1, 0)
        Me.WarningPnl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WarningPnl.Location = New System.Drawing.Point(0, 257)
        Me.WarningPnl.Margin = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.WarningPnl.Name = "WarningPnl"
        Me.WarningPnl.RowCount = 1
        Me.WarningPnl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.WarningPnl.Size = New System.Drawing.Size(226, 49)
        Me.WarningPnl.TabIndex = 22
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
        Me.Panel5.TabIndex = 35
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
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(203, 49)
        Me.FlowLayoutPanel2.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel2.SetFlowBreak(Me.Label4, True)
        Me.Label4.Location = New System.Drawing.Point(0, 5)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(198, 39)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "User Defined Fields or Activity Codes can considerably slow down the loading of D" & _
    "ata." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = Global.TorvoTo.My.Resources.Resources.Information
        Me.PictureBox2.Location = New System.Drawing.Point(7, 3)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 31
        Me.PictureBox2.TabStop = False
        '
        'DownBtn
        '
        Me.DownBtn.BackgroundImage = Global.TorvoTo.My.Resources.Resources.Down
        Me.DownBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.DownBtn.Enabled = False
        Me.DownBtn.Location = New System.Drawing.Point(180, 0)
        Me.DownBtn.Margin = New System.Windows.Forms.Padding(0)
        Me.DownBtn.Name = "DownBtn"
        Me.DownBtn.Size = New System.Drawing.Size(23, 23)
        Me.DownBtn.TabIndex = 6
        Me.DownBtn.UseVisualStyleBackColor = True
        '
        'SelectedFieldsListbox
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.SelectedFieldsListbox, 3)
        Me.SelectedFieldsListbox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SelectedFieldsListbox.FormattingEnabled = True
        Me.SelectedFieldsListbox.IntegralHeight = False
        Me.SelectedFieldsListbox.Location = New System.Drawing.Point(0, 26)
        Me.SelectedFieldsListbox.Margin = New System.Windows.Forms.Padding(0, 3, 3, 0)
        Me.SelectedFieldsListbox.Name = "SelectedFieldsListbox"
        Me.SelectedFieldsListbox.Size = New System.Drawing.Size(223, 226)
        Me.SelectedFieldsListbox.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Location = New System.Drawing.Point(3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.Label2.Size = New System.Drawing.Size(174, 23)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Selected Fields"
        '
        'UpBtn
        '
        Me.UpBtn.BackgroundImage = Global.TorvoTo.My.Resources.Resources.Up
        Me.UpBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.UpBtn.Enabled = False
        Me.UpBtn.Location = New System.Drawing.Point(203, 0)
        Me.UpBtn.Margin = New System.Windows.Forms.Padding(0)
        Me.UpBtn.Name = "UpBtn"
        Me.UpBtn.Size = New System.Drawing.Size(23, 23)
        Me.UpBtn.TabIndex = 6
        Me.UpBtn.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.ProjectTb, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ProjectInternalIdLbl, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ProjectIdLbl, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label12, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.BrowseBtn, 2, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(454, 89)
        Me.TableLayoutPanel1.TabIndex = 10
        '
        'ProjectTb
        '
        Me.ProjectTb.BackColor = System.Drawing.SystemColors.Window
        Me.ProjectTb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProjectTb.Location = New System.Drawing.Point(80, 3)
        Me.ProjectTb.Name = "ProjectTb"
        Me.ProjectTb.ReadOnly = True
        Me.ProjectTb.Size = New System.Drawing.Size(339, 20)
        Me.ProjectTb.TabIndex = 1
        Me.ProjectTb.TabStop = False
        '
        'ProjectInternalIdLbl
        '
        Me.ProjectInternalIdLbl.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.ProjectInternalIdLbl, 2)
        Me.ProjectInternalIdLbl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProjectInternalIdLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProjectInternalIdLbl.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ProjectInternalIdLbl.Location = New System.Drawing.Point(80, 54)
        Me.ProjectInternalIdLbl.Name = "ProjectInternalIdLbl"
        Me.ProjectInternalIdLbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.ProjectInternalIdLbl.Size = New System.Drawing.Size(371, 25)
        Me.ProjectInternalIdLbl.TabIndex = 8
        Me.ProjectInternalIdLbl.Text = "Internal Id"
        '
        'ProjectIdLbl
        '
        Me.ProjectIdLbl.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.ProjectIdLbl, 2)
        Me.ProjectIdLbl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProjectIdLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProjectIdLbl.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ProjectIdLbl.Location = New System.Drawing.Point(80, 29)
        Me.ProjectIdLbl.Name = "ProjectIdLbl"
        Me.ProjectIdLbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.ProjectIdLbl.Size = New System.Drawing.Size(371, 25)
        Me.ProjectIdLbl.TabIndex = 8
        Me.ProjectIdLbl.Text = "Id"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(0, 5, 0, 7)
        Me.Label3.Size = New System.Drawing.Size(71, 25)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Project Name"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 29)
        Me.Label6.Name = "Label6"
        Me.Label6.Padding = New System.Windows.Forms.Padding(0, 5, 0, 7)
        Me.Label6.Size = New System.Drawing.Size(52, 25)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Project Id"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(3, 54)
        Me.Label12.Name = "Label12"
        Me.Label12.Padding = New System.Windows.Forms.Padding(0, 5, 0, 7)
        Me.Label12.Size = New System.Drawing.Size(54, 25)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "Internal Id"
        '
        'BrowseBtn
        '
        Me.BrowseBtn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BrowseBtn.Location = New System.Drawing.Point(425, 3)
        Me.BrowseBtn.MaximumSize = New System.Drawing.Size(26, 23)
        Me.BrowseBtn.MinimumSize = New System.Drawing.Size(26, 23)
        Me.BrowseBtn.Name = "BrowseBtn"
        Me.BrowseBtn.Size = New System.Drawing.Size(26, 23)
        Me.BrowseBtn.TabIndex = 2
        Me.BrowseBtn.Text = "..."
        Me.BrowseBtn.UseVisualStyleBackColor = True
        '
        'P6WSProjectConfigurationControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "P6WSProjectConfigurationControl"
        Me.Size = New System.Drawing.Size(454, 398)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.WarningPnl.ResumeLayout(False)
        Me.WarningPnl.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents AvailableFieldsTree As System.Windows.Forms.TreeView
    Friend WithEvents SelectedFieldsListbox As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ProjectTb As System.Windows.Forms.TextBox
    Friend WithEvents ProjectInternalIdLbl As System.Windows.Forms.Label
    Friend WithEvents ProjectIdLbl As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents BrowseBtn As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents RefreshFieldsBtn As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DownBtn As System.Windows.Forms.Button
    Friend WithEvents UpBtn As System.Windows.Forms.Button
    Friend WithEvents WarningPnl As TableLayoutPanel
    Friend WithEvents FlowLayoutPanel2 As FlowLayoutPanel
    Friend WithEvents Label4 As Label
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Panel5 As Panel
End Class
