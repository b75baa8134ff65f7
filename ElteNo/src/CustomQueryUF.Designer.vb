<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomQueryUF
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CustomQueryUF))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.CommandTb = New System.Windows.Forms.TextBox()
        Me.HelpPnl = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.BrowseStandardCommandsLlbl = New System.Windows.Forms.LinkLabel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.HelpPnl.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.CommandTb, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.HelpPnl, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(30, 15, 30, 15)
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(591, 352)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'CommandTb
        '
        Me.CommandTb.AcceptsReturn = True
        Me.CommandTb.AcceptsTab = True
        Me.CommandTb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CommandTb.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CommandTb.Location = New System.Drawing.Point(33, 18)
        Me.CommandTb.Margin = New System.Windows.Forms.Padding(3, 3, 3, 5)
        Me.CommandTb.Multiline = True
        Me.CommandTb.Name = "CommandTb"
        Me.CommandTb.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.CommandTb.Size = New System.Drawing.Size(525, 234)
        Me.CommandTb.TabIndex = 23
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
        Me.HelpPnl.Location = New System.Drawing.Point(33, 257)
        Me.HelpPnl.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.HelpPnl.Name = "HelpPnl"
        Me.HelpPnl.RowCount = 1
        Me.HelpPnl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.HelpPnl.Size = New System.Drawing.Size(525, 77)
        Me.HelpPnl.TabIndex = 24
        '
        'Panel5
        '
        Me.Panel5.AutoSize = True
        Me.Panel5.BackColor = System.Drawing.Color.Teal
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(4, 77)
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
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(502, 77)
        Me.FlowLayoutPanel2.TabIndex = 10
        '
        'BrowseStandardCommandsLlbl
        '
        Me.BrowseStandardCommandsLlbl.AutoSize = True
        Me.BrowseStandardCommandsLlbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel2.SetFlowBreak(Me.BrowseStandardCommandsLlbl, True)
        Me.BrowseStandardCommandsLlbl.LinkArea = New System.Windows.Forms.LinkArea(64, 11)
        Me.BrowseStandardCommandsLlbl.LinkColor = System.Drawing.Color.Teal
        Me.BrowseStandardCommandsLlbl.Location = New System.Drawing.Point(0, 5)
        Me.BrowseStandardCommandsLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.BrowseStandardCommandsLlbl.Name = "BrowseStandardCommandsLlbl"
        Me.BrowseStandardCommandsLlbl.Size = New System.Drawing.Size(491, 67)
        Me.BrowseStandardCommandsLlbl.TabIndex = 9
        Me.BrowseStandardCommandsLlbl.TabStop = True
        Me.BrowseStandardCommandsLlbl.Text = resources.GetString("BrowseStandardCommandsLlbl.Text")
        Me.BrowseStandardCommandsLlbl.UseCompatibleTextRendering = True
        Me.BrowseStandardCommandsLlbl.VisitedLinkColor = System.Drawing.Color.Teal
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = Global.ElteNo.My.Resources.Resources.Information
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2.Location = New System.Drawing.Point(7, 3)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 31
        Me.PictureBox2.TabStop = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.CancelBtn, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.OKBtn, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 352)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.Padding = New System.Windows.Forms.Padding(5, 5, 30, 5)
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(591, 39)
        Me.TableLayoutPanel2.TabIndex = 3
        '
        'CancelBtn
        '
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Dock = System.Windows.Forms.DockStyle.Left
        Me.CancelBtn.Location = New System.Drawing.Point(486, 8)
        Me.CancelBtn.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 1
        Me.CancelBtn.Text = "&Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'OKBtn
        '
        Me.OKBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBtn.Dock = System.Windows.Forms.DockStyle.Right
        Me.OKBtn.Location = New System.Drawing.Point(405, 8)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 0
        Me.OKBtn.Text = "&OK"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'CustomQueryUF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(591, 391)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CustomQueryUF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Custom Update Query"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.HelpPnl.ResumeLayout(False)
        Me.HelpPnl.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents CancelBtn As Button
    Friend WithEvents OKBtn As Button
    Friend WithEvents CommandTb As TextBox
    Friend WithEvents HelpPnl As TableLayoutPanel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents FlowLayoutPanel2 As FlowLayoutPanel
    Friend WithEvents BrowseStandardCommandsLlbl As LinkLabel
    Friend WithEvents PictureBox2 As PictureBox
End Class
