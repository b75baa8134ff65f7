Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ModifyValueUF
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
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ModifyValueUF))
        Me.ControlsPanel = New System.Windows.Forms.Panel()
        Me.PropertyNameLbl = New System.Windows.Forms.Label()
        Me.ObjNameLBL = New System.Windows.Forms.Label()
        Me.ChangeLbl = New System.Windows.Forms.Label()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.PropertyHeaderLbl = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ClearBtn = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.ControlsPanel.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ControlsPanel
        '
        Me.ControlsPanel.AutoScroll = True
        Me.ControlsPanel.AutoSize = True
        Me.ControlsPanel.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel1.SetColumnSpan(Me.ControlsPanel, 2)
        Me.ControlsPanel.Controls.Add(Me.PropertyNameLbl)
        Me.ControlsPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ControlsPanel.Location = New System.Drawing.Point(0, 57)
        Me.ControlsPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.ControlsPanel.Name = "ControlsPanel"
        Me.ControlsPanel.Padding = New System.Windows.Forms.Padding(15, 20, 15, 20)
        Me.ControlsPanel.Size = New System.Drawing.Size(282, 103)
        Me.ControlsPanel.TabIndex = 1
        '
        'PropertyNameLbl
        '
        Me.PropertyNameLbl.AutoSize = True
        Me.PropertyNameLbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.PropertyNameLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PropertyNameLbl.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.PropertyNameLbl.Location = New System.Drawing.Point(15, 20)
        Me.PropertyNameLbl.Name = "PropertyNameLbl"
        Me.PropertyNameLbl.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.PropertyNameLbl.Size = New System.Drawing.Size(62, 15)
        Me.PropertyNameLbl.TabIndex = 0
        Me.PropertyNameLbl.Text = "New Value:"
        '
        'ObjNameLBL
        '
        Me.ObjNameLBL.Dock = System.Windows.Forms.DockStyle.Top
        Me.ObjNameLBL.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ObjNameLBL.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ObjNameLBL.Location = New System.Drawing.Point(44, 26)
        Me.ObjNameLBL.MaximumSize = New System.Drawing.Size(300, 1000)
        Me.ObjNameLBL.Name = "ObjNameLBL"
        Me.ObjNameLBL.Padding = New System.Windows.Forms.Padding(0, 3, 0, 8)
        Me.ObjNameLBL.Size = New System.Drawing.Size(235, 31)
        Me.ObjNameLBL.TabIndex = 16
        Me.ObjNameLBL.Text = "ObjName"
        '
        'ChangeLbl
        '
        Me.ChangeLbl.AutoSize = True
        Me.ChangeLbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.ChangeLbl.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ChangeLbl.Location = New System.Drawing.Point(10, 0)
        Me.ChangeLbl.Margin = New System.Windows.Forms.Padding(10, 0, 3, 0)
        Me.ChangeLbl.Name = "ChangeLbl"
        Me.ChangeLbl.Padding = New System.Windows.Forms.Padding(0, 8, 0, 5)
        Me.ChangeLbl.Size = New System.Drawing.Size(28, 26)
        Me.ChangeLbl.TabIndex = 17
        Me.ChangeLbl.Text = "Edit:"
        '
        'OKBtn
        '
        Me.OKBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBtn.Dock = System.Windows.Forms.DockStyle.Right
        Me.OKBtn.Location = New System.Drawing.Point(113, 8)
        Me.OKBtn.MaximumSize = New System.Drawing.Size(75, 23)
        Me.OKBtn.MinimumSize = New System.Drawing.Size(75, 23)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 1
        Me.OKBtn.Text = "&Set"
        Me.ToolTip1.SetToolTip(Me.OKBtn, "Apply the selected value.")
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'CancelBtn
        '
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Dock = System.Windows.Forms.DockStyle.Right
        Me.CancelBtn.Location = New System.Drawing.Point(194, 8)
        Me.CancelBtn.MaximumSize = New System.Drawing.Size(75, 23)
        Me.CancelBtn.MinimumSize = New System.Drawing.Size(75, 23)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 2
        Me.CancelBtn.Text = "&Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'PropertyHeaderLbl
        '
        Me.PropertyHeaderLbl.AutoSize = True
        Me.PropertyHeaderLbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.PropertyHeaderLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PropertyHeaderLbl.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.PropertyHeaderLbl.Location = New System.Drawing.Point(44, 0)
        Me.PropertyHeaderLbl.Name = "PropertyHeaderLbl"
        Me.PropertyHeaderLbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.PropertyHeaderLbl.Size = New System.Drawing.Size(235, 25)
        Me.PropertyHeaderLbl.TabIndex = 16
        Me.PropertyHeaderLbl.Text = "PropertyName"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label2.Location = New System.Drawing.Point(17, 26)
        Me.Label2.Margin = New System.Windows.Forms.Padding(10, 0, 3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(0, 7, 0, 7)
        Me.Label2.Size = New System.Drawing.Size(21, 31)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Of:"
        '
        'ClearBtn
        '
        Me.ClearBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ClearBtn.Dock = System.Windows.Forms.DockStyle.Right
        Me.ClearBtn.Location = New System.Drawing.Point(20, 8)
        Me.ClearBtn.Margin = New System.Windows.Forms.Padding(3, 3, 15, 3)
        Me.ClearBtn.MaximumSize = New System.Drawing.Size(75, 23)
        Me.ClearBtn.MinimumSize = New System.Drawing.Size(75, 23)
        Me.ClearBtn.Name = "ClearBtn"
        Me.ClearBtn.Size = New System.Drawing.Size(75, 23)
        Me.ClearBtn.TabIndex = 3
        Me.ClearBtn.Text = "Clear"
        Me.ToolTip1.SetToolTip(Me.ClearBtn, "Clears current value for that property" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(set NULL)")
        Me.ClearBtn.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.ChangeLbl, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.PropertyHeaderLbl, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ObjNameLBL, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ControlsPanel, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 0, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(282, 199)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.FlowLayoutPanel1, 2)
        Me.FlowLayoutPanel1.Controls.Add(Me.CancelBtn)
        Me.FlowLayoutPanel1.Controls.Add(Me.OKBtn)
        Me.FlowLayoutPanel1.Controls.Add(Me.ClearBtn)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 160)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Padding = New System.Windows.Forms.Padding(5)
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(282, 39)
        Me.FlowLayoutPanel1.TabIndex = 2
        '
        'ModifyValueUF
        '
        Me.AcceptButton = Me.OKBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(282, 199)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ModifyValueUF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Property Change"
        Me.ControlsPanel.ResumeLayout(False)
        Me.ControlsPanel.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ControlsPanel As System.Windows.Forms.Panel
    Friend WithEvents ObjNameLBL As System.Windows.Forms.Label
    Friend WithEvents ChangeLbl As System.Windows.Forms.Label
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents PropertyNameLbl As System.Windows.Forms.Label
    Friend WithEvents PropertyHeaderLbl As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ClearBtn As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
End Class
End Namespace
