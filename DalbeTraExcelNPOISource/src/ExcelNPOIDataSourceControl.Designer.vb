<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.ComponentModel.ToolboxItem(False)> _
Partial Class ExcelNPOIDataSourceControl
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.NotifyDataChangesCBx = New System.Windows.Forms.CheckBox()
        Me.BrowseBtn = New System.Windows.Forms.Button()
        Me.BackupCbx = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TimeoutNud = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.WorkbookTB = New DalbeTra.Api.Gui.TextBoxCue()
        Me.EvaluateCbx = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.SpacerPnl = New System.Windows.Forms.Panel()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.TimeoutNud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.AutoSize = True
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(10, 7, 10, 7)
        Me.GroupBox1.Size = New System.Drawing.Size(457, 132)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "File Options"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.NotifyDataChangesCBx, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.BrowseBtn, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.BackupCbx, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TimeoutNud, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.WorkbookTB, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(10, 20)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(437, 105)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'NotifyDataChangesCBx
        '
        Me.NotifyDataChangesCBx.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.NotifyDataChangesCBx, 3)
        Me.NotifyDataChangesCBx.Location = New System.Drawing.Point(3, 57)
        Me.NotifyDataChangesCBx.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.NotifyDataChangesCBx.Name = "NotifyDataChangesCBx"
        Me.NotifyDataChangesCBx.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.NotifyDataChangesCBx.Size = New System.Drawing.Size(195, 22)
        Me.NotifyDataChangesCBx.TabIndex = 4
        Me.NotifyDataChangesCBx.Text = "Notify of external changes to the file"
        Me.NotifyDataChangesCBx.UseVisualStyleBackColor = True
        '
        'BrowseBtn
        '
        Me.BrowseBtn.Location = New System.Drawing.Point(407, 3)
        Me.BrowseBtn.MaximumSize = New System.Drawing.Size(27, 23)
        Me.BrowseBtn.Name = "BrowseBtn"
        Me.BrowseBtn.Size = New System.Drawing.Size(27, 23)
        Me.BrowseBtn.TabIndex = 1
        Me.BrowseBtn.Text = "..."
        Me.BrowseBtn.UseVisualStyleBackColor = True
        '
        'BackupCbx
        '
        Me.BackupCbx.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.BackupCbx, 3)
        Me.BackupCbx.Location = New System.Drawing.Point(3, 29)
        Me.BackupCbx.Margin = New System.Windows.Forms.Padding(3, 0, 3, 8)
        Me.BackupCbx.Name = "BackupCbx"
        Me.BackupCbx.Size = New System.Drawing.Size(191, 17)
        Me.BackupCbx.TabIndex = 2
        Me.BackupCbx.Text = "Create a Backup file before Saving"
        Me.BackupCbx.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 86)
        Me.Label1.Margin = New System.Windows.Forms.Padding(20, 7, 3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(135, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Wait for file to be available:"
        '
        'TimeoutNud
        '
        Me.TimeoutNud.Location = New System.Drawing.Point(161, 82)
        Me.TimeoutNud.Maximum = New Decimal(New Integer() {240, 0, 0, 0})
        Me.TimeoutNud.Name = "TimeoutNud"
        Me.TimeoutNud.Size = New System.Drawing.Size(62, 20)
        Me.TimeoutNud.TabIndex = 6
        Me.TimeoutNud.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TimeoutNud.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(229, 86)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "seconds"
        '
        'WorkbookTB
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.WorkbookTB, 3)
        Me.WorkbookTB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WorkbookTB.Location = New System.Drawing.Point(3, 4)
        Me.WorkbookTB.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.WorkbookTB.Name = "WorkbookTB"
        Me.WorkbookTB.PlaceHolder = "Workbook file path..."
        Me.WorkbookTB.Size = New System.Drawing.Size(398, 20)
        Me.WorkbookTB.TabIndex = 0
        '
        'EvaluateCbx
        '
        Me.EvaluateCbx.AutoSize = True
        Me.EvaluateCbx.Dock = System.Windows.Forms.DockStyle.Top
        Me.EvaluateCbx.Location = New System.Drawing.Point(10, 20)
        Me.EvaluateCbx.Name = "EvaluateCbx"
        Me.EvaluateCbx.Padding = New System.Windows.Forms.Padding(3, 5, 0, 5)
        Me.EvaluateCbx.Size = New System.Drawing.Size(437, 27)
        Me.EvaluateCbx.TabIndex = 0
        Me.EvaluateCbx.Text = "Evaluate Formulas"
        Me.EvaluateCbx.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.AutoSize = True
        Me.GroupBox2.Controls.Add(Me.EvaluateCbx)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox2.Location = New System.Drawing.Point(0, 142)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(10, 7, 10, 7)
        Me.GroupBox2.Size = New System.Drawing.Size(457, 54)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Workbook Options"
        '
        'SpacerPnl
        '
        Me.SpacerPnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.SpacerPnl.Location = New System.Drawing.Point(0, 132)
        Me.SpacerPnl.Name = "SpacerPnl"
        Me.SpacerPnl.Size = New System.Drawing.Size(457, 10)
        Me.SpacerPnl.TabIndex = 2
        '
        'ExcelNPOIDataSourceControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.SpacerPnl)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "ExcelNPOIDataSourceControl"
        Me.Size = New System.Drawing.Size(457, 296)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.TimeoutNud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents BrowseBtn As System.Windows.Forms.Button
    Friend WithEvents BackupCbx As System.Windows.Forms.CheckBox
    Friend WithEvents EvaluateCbx As System.Windows.Forms.CheckBox
    Friend WithEvents NotifyDataChangesCBx As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TimeoutNud As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents WorkbookTB As DalbeTra.Api.Gui.TextBoxCue
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents SpacerPnl As System.Windows.Forms.Panel
End Class
