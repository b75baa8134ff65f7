<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AsiteDataViewControl
    Inherits System.Windows.Forms.UserControl

    'AsiteDataViewControl overrides dispose to clean up the component list.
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.RecursiveCBx = New System.Windows.Forms.CheckBox()
        Me.WorskpaceTb = New System.Windows.Forms.TextBox()
        Me.FolderTb = New System.Windows.Forms.TextBox()
        Me.BrowseWorkspaceBtn = New System.Windows.Forms.Button()
        Me.BrowseFolderBtn = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.UseDefaultRBtn = New System.Windows.Forms.RadioButton()
        Me.UseCustomRBtn = New System.Windows.Forms.RadioButton()
        Me.DownloadPathTB = New System.Windows.Forms.TextBox()
        Me.BrowseDownloadLocBtn = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.RecursiveCBx, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.WorskpaceTb, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.FolderTb, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.BrowseWorkspaceBtn, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.BrowseFolderBtn, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.DownloadPathTB, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.BrowseDownloadLocBtn, 2, 6)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 8
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(428, 200)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 29)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Workspace"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(3, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 29)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Folder"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RecursiveCBx
        '
        Me.RecursiveCBx.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.RecursiveCBx, 2)
        Me.RecursiveCBx.Location = New System.Drawing.Point(71, 61)
        Me.RecursiveCBx.Name = "RecursiveCBx"
        Me.RecursiveCBx.Size = New System.Drawing.Size(120, 17)
        Me.RecursiveCBx.TabIndex = 1
        Me.RecursiveCBx.Text = "Include Sub Folders"
        Me.RecursiveCBx.UseVisualStyleBackColor = True
        '
        'WorskpaceTb
        '
        Me.WorskpaceTb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WorskpaceTb.Location = New System.Drawing.Point(71, 5)
        Me.WorskpaceTb.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.WorskpaceTb.Name = "WorskpaceTb"
        Me.WorskpaceTb.Size = New System.Drawing.Size(323, 20)
        Me.WorskpaceTb.TabIndex = 2
        '
        'FolderTb
        '
        Me.FolderTb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FolderTb.Location = New System.Drawing.Point(71, 34)
        Me.FolderTb.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.FolderTb.Name = "FolderTb"
        Me.FolderTb.Size = New System.Drawing.Size(323, 20)
        Me.FolderTb.TabIndex = 2
        '
        'BrowseWorkspaceBtn
        '
        Me.BrowseWorkspaceBtn.Location = New System.Drawing.Point(400, 3)
        Me.BrowseWorkspaceBtn.Name = "BrowseWorkspaceBtn"
        Me.BrowseWorkspaceBtn.Size = New System.Drawing.Size(25, 23)
        Me.BrowseWorkspaceBtn.TabIndex = 3
        Me.BrowseWorkspaceBtn.Text = "..."
        Me.BrowseWorkspaceBtn.UseVisualStyleBackColor = True
        '
        'BrowseFolderBtn
        '
        Me.BrowseFolderBtn.Location = New System.Drawing.Point(400, 32)
        Me.BrowseFolderBtn.Name = "BrowseFolderBtn"
        Me.BrowseFolderBtn.Size = New System.Drawing.Size(25, 23)
        Me.BrowseFolderBtn.TabIndex = 3
        Me.BrowseFolderBtn.Text = "..."
        Me.BrowseFolderBtn.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label3, 2)
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(3, 101)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(391, 20)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "When downloading documents, download into:"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.Controls.Add(Me.UseDefaultRBtn)
        Me.FlowLayoutPanel1.Controls.Add(Me.UseCustomRBtn)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(68, 121)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(329, 44)
        Me.FlowLayoutPanel1.TabIndex = 5
        '
        'UseDefaultRBtn
        '
        Me.UseDefaultRBtn.AutoSize = True
        Me.UseDefaultRBtn.Checked = True
        Me.FlowLayoutPanel1.SetFlowBreak(Me.UseDefaultRBtn, True)
        Me.UseDefaultRBtn.Location = New System.Drawing.Point(10, 3)
        Me.UseDefaultRBtn.Margin = New System.Windows.Forms.Padding(10, 3, 3, 0)
        Me.UseDefaultRBtn.Name = "UseDefaultRBtn"
        Me.UseDefaultRBtn.Size = New System.Drawing.Size(104, 17)
        Me.UseDefaultRBtn.TabIndex = 0
        Me.UseDefaultRBtn.TabStop = True
        Me.UseDefaultRBtn.Text = "the default folder"
        Me.UseDefaultRBtn.UseVisualStyleBackColor = True
        '
        'UseCustomRBtn
        '
        Me.UseCustomRBtn.AutoSize = True
        Me.UseCustomRBtn.Location = New System.Drawing.Point(10, 24)
        Me.UseCustomRBtn.Margin = New System.Windows.Forms.Padding(10, 2, 3, 3)
        Me.UseCustomRBtn.Name = "UseCustomRBtn"
        Me.UseCustomRBtn.Size = New System.Drawing.Size(98, 17)
        Me.UseCustomRBtn.TabIndex = 1
        Me.UseCustomRBtn.Text = "A custom folder"
        Me.UseCustomRBtn.UseVisualStyleBackColor = True
        '
        'DownloadPathTB
        '
        Me.DownloadPathTB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DownloadPathTB.Location = New System.Drawing.Point(83, 170)
        Me.DownloadPathTB.Margin = New System.Windows.Forms.Padding(15, 5, 3, 3)
        Me.DownloadPathTB.Name = "DownloadPathTB"
        Me.DownloadPathTB.Size = New System.Drawing.Size(311, 20)
        Me.DownloadPathTB.TabIndex = 6
        '
        'BrowseDownloadLocBtn
        '
        Me.BrowseDownloadLocBtn.Location = New System.Drawing.Point(400, 168)
        Me.BrowseDownloadLocBtn.Name = "BrowseDownloadLocBtn"
        Me.BrowseDownloadLocBtn.Size = New System.Drawing.Size(25, 23)
        Me.BrowseDownloadLocBtn.TabIndex = 7
        Me.BrowseDownloadLocBtn.Text = "..."
        Me.BrowseDownloadLocBtn.UseVisualStyleBackColor = True
        '
        'AsiteDataViewControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "AsiteDataViewControl"
        Me.Size = New System.Drawing.Size(428, 200)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents RecursiveCBx As System.Windows.Forms.CheckBox
    Friend WithEvents WorskpaceTb As System.Windows.Forms.TextBox
    Friend WithEvents FolderTb As System.Windows.Forms.TextBox
    Friend WithEvents BrowseWorkspaceBtn As System.Windows.Forms.Button
    Friend WithEvents BrowseFolderBtn As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents UseDefaultRBtn As System.Windows.Forms.RadioButton
    Friend WithEvents UseCustomRBtn As System.Windows.Forms.RadioButton
    Friend WithEvents DownloadPathTB As System.Windows.Forms.TextBox
    Friend WithEvents BrowseDownloadLocBtn As System.Windows.Forms.Button

End Class
