Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LayoutColorFilterPickerUF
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LayoutColorFilterPickerUF))
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.OKBtn = New System.Windows.Forms.Button
        Me.CancelBtn = New System.Windows.Forms.Button
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.FilterColumnWarningPnl = New System.Windows.Forms.TableLayoutPanel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel
        Me.WarningLbl = New System.Windows.Forms.Label
        Me.UseLocalValuesCBx = New System.Windows.Forms.CheckBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ColorFiltersCB = New System.Windows.Forms.ComboBox
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.EditFilterBtn = New System.Windows.Forms.LinkLabel
        Me.Label2 = New System.Windows.Forms.Label
        Me.ClearBtn = New System.Windows.Forms.LinkLabel
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FilterColumnWarningPnl.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel2.Controls.Add(Me.OKBtn, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.CancelBtn, 2, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 172)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(431, 33)
        Me.TableLayoutPanel2.TabIndex = 7
        '
        'OKBtn
        '
        Me.OKBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBtn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OKBtn.Location = New System.Drawing.Point(260, 5)
        Me.OKBtn.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 0
        Me.OKBtn.Text = "&OK"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'CancelBtn
        '
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Location = New System.Drawing.Point(341, 5)
        Me.CancelBtn.Margin = New System.Windows.Forms.Padding(3, 5, 15, 5)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 4
        Me.CancelBtn.Text = "&Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.FilterColumnWarningPnl, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ColorFiltersCB, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 2, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(431, 172)
        Me.TableLayoutPanel1.TabIndex = 8
        '
        'FilterColumnWarningPnl
        '
        Me.FilterColumnWarningPnl.AutoSize = True
        Me.FilterColumnWarningPnl.BackColor = System.Drawing.Color.AliceBlue
        Me.FilterColumnWarningPnl.ColumnCount = 3
        Me.FilterColumnWarningPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.FilterColumnWarningPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.FilterColumnWarningPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FilterColumnWarningPnl.Controls.Add(Me.Panel4, 0, 0)
        Me.FilterColumnWarningPnl.Controls.Add(Me.FlowLayoutPanel2, 2, 0)
        Me.FilterColumnWarningPnl.Controls.Add(Me.PictureBox1, 1, 0)
        Me.FilterColumnWarningPnl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FilterColumnWarningPnl.Location = New System.Drawing.Point(90, 54)
        Me.FilterColumnWarningPnl.Margin = New System.Windows.Forms.Padding(0)
        Me.FilterColumnWarningPnl.Name = "FilterColumnWarningPnl"
        Me.FilterColumnWarningPnl.RowCount = 1
        Me.FilterColumnWarningPnl.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FilterColumnWarningPnl.Size = New System.Drawing.Size(291, 71)
        Me.FilterColumnWarningPnl.TabIndex = 19
        Me.FilterColumnWarningPnl.Visible = False
        '
        'Panel4
        '
        Me.Panel4.AutoSize = True
        Me.Panel4.BackColor = System.Drawing.Color.Teal
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(4, 71)
        Me.Panel4.TabIndex = 33
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.AutoSize = True
        Me.FlowLayoutPanel2.Controls.Add(Me.WarningLbl)
        Me.FlowLayoutPanel2.Controls.Add(Me.UseLocalValuesCBx)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(23, 0)
        Me.FlowLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Padding = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(268, 71)
        Me.FlowLayoutPanel2.TabIndex = 10
        '
        'WarningLbl
        '
        Me.WarningLbl.AutoSize = True
        Me.WarningLbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel2.SetFlowBreak(Me.WarningLbl, True)
        Me.WarningLbl.Location = New System.Drawing.Point(0, 5)
        Me.WarningLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.WarningLbl.Name = "WarningLbl"
        Me.WarningLbl.Size = New System.Drawing.Size(263, 39)
        Me.WarningLbl.TabIndex = 9
        Me.WarningLbl.Text = "The selected filter applies to values in another column ({Name}), if this is not " & _
            "the desired behaviour it can be overriden to look at values in this column instea" & _
            "d."
        '
        'UseLocalValuesCBx
        '
        Me.UseLocalValuesCBx.AutoSize = True
        Me.UseLocalValuesCBx.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UseLocalValuesCBx.Location = New System.Drawing.Point(3, 49)
        Me.UseLocalValuesCBx.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.UseLocalValuesCBx.Name = "UseLocalValuesCBx"
        Me.UseLocalValuesCBx.Size = New System.Drawing.Size(195, 17)
        Me.UseLocalValuesCBx.TabIndex = 10
        Me.UseLocalValuesCBx.Text = "Apply to the Column(s) Values"
        Me.UseLocalValuesCBx.UseVisualStyleBackColor = True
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
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(53, 31)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Filters"
        '
        'ColorFiltersCB
        '
        Me.ColorFiltersCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ColorFiltersCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ColorFiltersCB.FormattingEnabled = True
        Me.ColorFiltersCB.Location = New System.Drawing.Point(90, 28)
        Me.ColorFiltersCB.Margin = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.ColorFiltersCB.Name = "ColorFiltersCB"
        Me.ColorFiltersCB.Size = New System.Drawing.Size(291, 21)
        Me.ColorFiltersCB.TabIndex = 1
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.Controls.Add(Me.EditFilterBtn)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label2)
        Me.FlowLayoutPanel1.Controls.Add(Me.ClearBtn)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(90, 130)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(291, 13)
        Me.FlowLayoutPanel1.TabIndex = 4
        '
        'EditFilterBtn
        '
        Me.EditFilterBtn.AutoSize = True
        Me.EditFilterBtn.LinkColor = System.Drawing.Color.Teal
        Me.EditFilterBtn.Location = New System.Drawing.Point(3, 0)
        Me.EditFilterBtn.Name = "EditFilterBtn"
        Me.EditFilterBtn.Size = New System.Drawing.Size(55, 13)
        Me.EditFilterBtn.TabIndex = 2
        Me.EditFilterBtn.TabStop = True
        Me.EditFilterBtn.Text = "Edit Filters"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(61, 0)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(9, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "|"
        '
        'ClearBtn
        '
        Me.ClearBtn.AutoSize = True
        Me.ClearBtn.LinkColor = System.Drawing.Color.Teal
        Me.ClearBtn.Location = New System.Drawing.Point(73, 0)
        Me.ClearBtn.Name = "ClearBtn"
        Me.ClearBtn.Size = New System.Drawing.Size(31, 13)
        Me.ClearBtn.TabIndex = 3
        Me.ClearBtn.TabStop = True
        Me.ClearBtn.Text = "Clear"
        '
        'LayoutColorFilterPickerUF
        '
        Me.AcceptButton = Me.OKBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(431, 205)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "LayoutColorFilterPickerUF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Conditional Formatting"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.FilterColumnWarningPnl.ResumeLayout(False)
        Me.FilterColumnWarningPnl.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ColorFiltersCB As System.Windows.Forms.ComboBox
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents EditFilterBtn As System.Windows.Forms.LinkLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ClearBtn As System.Windows.Forms.LinkLabel
    Friend WithEvents FilterColumnWarningPnl As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents WarningLbl As System.Windows.Forms.Label
    Friend WithEvents UseLocalValuesCBx As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
End Namespace
