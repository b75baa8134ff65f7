<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.ComponentModel.ToolboxItem(False)> _
Partial Class OleDBExcelViewControl
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TestBtn = New System.Windows.Forms.Button()
        Me.IMEXCbx = New System.Windows.Forms.CheckBox()
        Me.HDRCbx = New System.Windows.Forms.CheckBox()
        Me.SelectQueryTB = New System.Windows.Forms.TextBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.OleDBQueryHelpLbl = New System.Windows.Forms.LinkLabel()
        Me.CustomQueryRBtn = New System.Windows.Forms.RadioButton()
        Me.UseSheetRBtn = New System.Windows.Forms.RadioButton()
        Me.WorksheetTb = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TestBtn, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.IMEXCbx, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.HDRCbx, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.SelectQueryTB, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.CustomQueryRBtn, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.UseSheetRBtn, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.WorksheetTb, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.TableLayoutPanel1.RowCount = 9
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(427, 369)
        Me.TableLayoutPanel1.TabIndex = 10
        '
        'TestBtn
        '
        Me.TestBtn.Dock = System.Windows.Forms.DockStyle.Right
        Me.TestBtn.Location = New System.Drawing.Point(352, 340)
        Me.TestBtn.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.TestBtn.MaximumSize = New System.Drawing.Size(75, 23)
        Me.TestBtn.MinimumSize = New System.Drawing.Size(75, 23)
        Me.TestBtn.Name = "TestBtn"
        Me.TestBtn.Size = New System.Drawing.Size(75, 23)
        Me.TestBtn.TabIndex = 15
        Me.TestBtn.Text = "&Test"
        Me.TestBtn.UseVisualStyleBackColor = True
        '
        'IMEXCbx
        '
        Me.IMEXCbx.AutoSize = True
        Me.IMEXCbx.Checked = True
        Me.IMEXCbx.CheckState = System.Windows.Forms.CheckState.Checked
        Me.IMEXCbx.Dock = System.Windows.Forms.DockStyle.Top
        Me.IMEXCbx.Location = New System.Drawing.Point(3, 274)
        Me.IMEXCbx.Name = "IMEXCbx"
        Me.IMEXCbx.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.IMEXCbx.Size = New System.Drawing.Size(421, 27)
        Me.IMEXCbx.TabIndex = 14
        Me.IMEXCbx.Text = "Columns contain mixed data types"
        Me.IMEXCbx.UseVisualStyleBackColor = True
        '
        'HDRCbx
        '
        Me.HDRCbx.AutoSize = True
        Me.HDRCbx.Checked = True
        Me.HDRCbx.CheckState = System.Windows.Forms.CheckState.Checked
        Me.HDRCbx.Dock = System.Windows.Forms.DockStyle.Top
        Me.HDRCbx.Location = New System.Drawing.Point(3, 307)
        Me.HDRCbx.Name = "HDRCbx"
        Me.HDRCbx.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.HDRCbx.Size = New System.Drawing.Size(421, 27)
        Me.HDRCbx.TabIndex = 13
        Me.HDRCbx.Text = "Data has headers"
        Me.HDRCbx.UseVisualStyleBackColor = True
        '
        'SelectQueryTB
        '
        Me.SelectQueryTB.AcceptsReturn = True
        Me.SelectQueryTB.AcceptsTab = True
        Me.SelectQueryTB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SelectQueryTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectQueryTB.Location = New System.Drawing.Point(13, 85)
        Me.SelectQueryTB.Margin = New System.Windows.Forms.Padding(13, 3, 3, 3)
        Me.SelectQueryTB.Multiline = True
        Me.SelectQueryTB.Name = "SelectQueryTB"
        Me.SelectQueryTB.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.SelectQueryTB.Size = New System.Drawing.Size(411, 128)
        Me.SelectQueryTB.TabIndex = 3
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.Controls.Add(Me.Label7)
        Me.FlowLayoutPanel1.Controls.Add(Me.OleDBQueryHelpLbl)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 216)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Padding = New System.Windows.Forms.Padding(10, 0, 0, 10)
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(427, 55)
        Me.FlowLayoutPanel1.TabIndex = 16
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label7.Location = New System.Drawing.Point(13, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(397, 26)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Query can target a custom ranges from multiple sheets, they can include JOIN and " & _
            "other standard commands."
        '
        'OleDBQueryHelpLbl
        '
        Me.OleDBQueryHelpLbl.AutoSize = True
        Me.OleDBQueryHelpLbl.LinkColor = System.Drawing.SystemColors.ControlDarkDark
        Me.OleDBQueryHelpLbl.Location = New System.Drawing.Point(13, 29)
        Me.OleDBQueryHelpLbl.Margin = New System.Windows.Forms.Padding(3)
        Me.OleDBQueryHelpLbl.Name = "OleDBQueryHelpLbl"
        Me.OleDBQueryHelpLbl.Size = New System.Drawing.Size(101, 13)
        Me.OleDBQueryHelpLbl.TabIndex = 9
        Me.OleDBQueryHelpLbl.TabStop = True
        Me.OleDBQueryHelpLbl.Text = "See some examples"
        '
        'CustomQueryRBtn
        '
        Me.CustomQueryRBtn.AutoSize = True
        Me.CustomQueryRBtn.Location = New System.Drawing.Point(3, 62)
        Me.CustomQueryRBtn.Name = "CustomQueryRBtn"
        Me.CustomQueryRBtn.Size = New System.Drawing.Size(113, 17)
        Me.CustomQueryRBtn.TabIndex = 17
        Me.CustomQueryRBtn.Text = "Use Custom Query"
        Me.CustomQueryRBtn.UseVisualStyleBackColor = True
        '
        'UseSheetRBtn
        '
        Me.UseSheetRBtn.AutoSize = True
        Me.UseSheetRBtn.Checked = True
        Me.UseSheetRBtn.Location = New System.Drawing.Point(3, 6)
        Me.UseSheetRBtn.Name = "UseSheetRBtn"
        Me.UseSheetRBtn.Size = New System.Drawing.Size(112, 17)
        Me.UseSheetRBtn.TabIndex = 18
        Me.UseSheetRBtn.TabStop = True
        Me.UseSheetRBtn.Text = "Use Sheet Named"
        Me.UseSheetRBtn.UseVisualStyleBackColor = True
        '
        'WorksheetTb
        '
        Me.WorksheetTb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WorksheetTb.Location = New System.Drawing.Point(13, 29)
        Me.WorksheetTb.Margin = New System.Windows.Forms.Padding(13, 3, 3, 10)
        Me.WorksheetTb.Name = "WorksheetTb"
        Me.WorksheetTb.Size = New System.Drawing.Size(411, 20)
        Me.WorksheetTb.TabIndex = 0
        '
        'OleDBExcelTableControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "OleDBExcelTableControl"
        Me.Size = New System.Drawing.Size(427, 369)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TestBtn As System.Windows.Forms.Button
    Friend WithEvents IMEXCbx As System.Windows.Forms.CheckBox
    Friend WithEvents HDRCbx As System.Windows.Forms.CheckBox
    Friend WithEvents WorksheetTb As System.Windows.Forms.TextBox
    Friend WithEvents SelectQueryTB As System.Windows.Forms.TextBox
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents OleDBQueryHelpLbl As System.Windows.Forms.LinkLabel
    Friend WithEvents CustomQueryRBtn As System.Windows.Forms.RadioButton
    Friend WithEvents UseSheetRBtn As System.Windows.Forms.RadioButton

End Class
