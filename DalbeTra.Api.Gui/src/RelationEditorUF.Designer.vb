Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RelationEditorUF
    Inherits DalbeTraLicensedForm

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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.View1CB = New System.Windows.Forms.ComboBox()
        Me.Column1CB = New System.Windows.Forms.ComboBox()
        Me.View2CB = New System.Windows.Forms.ComboBox()
        Me.Column2CB = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.DirectionCB = New System.Windows.Forms.ComboBox()
        Me.CascadeView2RefreshCBx = New System.Windows.Forms.CheckBox()
        Me.CascadeView1RefreshCBx = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.CancelBtn, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OKBtn, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 183)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(698, 33)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'CancelBtn
        '
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Location = New System.Drawing.Point(622, 5)
        Me.CancelBtn.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.CancelBtn.MaximumSize = New System.Drawing.Size(73, 25)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(73, 23)
        Me.CancelBtn.TabIndex = 0
        Me.CancelBtn.Text = "&Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'OKBtn
        '
        Me.OKBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBtn.Location = New System.Drawing.Point(543, 5)
        Me.OKBtn.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.OKBtn.MaximumSize = New System.Drawing.Size(73, 25)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(73, 23)
        Me.OKBtn.TabIndex = 1
        Me.OKBtn.Text = "&OK"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel2.ColumnCount = 7
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.View1CB, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Column1CB, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.View2CB, 5, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Column2CB, 5, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 5, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel3, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.CascadeView2RefreshCBx, 5, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.CascadeView1RefreshCBx, 2, 7)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 9
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(698, 183)
        Me.TableLayoutPanel2.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(53, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 27)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "View"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(53, 91)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 27)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Column"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'View1CB
        '
        Me.View1CB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.View1CB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.View1CB.FormattingEnabled = True
        Me.View1CB.Location = New System.Drawing.Point(101, 67)
        Me.View1CB.Margin = New System.Windows.Forms.Padding(3, 3, 30, 3)
        Me.View1CB.Name = "View1CB"
        Me.View1CB.Size = New System.Drawing.Size(207, 21)
        Me.View1CB.TabIndex = 4
        '
        'Column1CB
        '
        Me.Column1CB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Column1CB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Column1CB.FormattingEnabled = True
        Me.Column1CB.Location = New System.Drawing.Point(101, 94)
        Me.Column1CB.Margin = New System.Windows.Forms.Padding(3, 3, 50, 3)
        Me.Column1CB.Name = "Column1CB"
        Me.Column1CB.Size = New System.Drawing.Size(187, 21)
        Me.Column1CB.TabIndex = 4
        '
        'View2CB
        '
        Me.View2CB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.View2CB.FormattingEnabled = True
        Me.View2CB.Location = New System.Drawing.Point(411, 67)
        Me.View2CB.Margin = New System.Windows.Forms.Padding(3, 3, 30, 3)
        Me.View2CB.Name = "View2CB"
        Me.View2CB.Size = New System.Drawing.Size(207, 21)
        Me.View2CB.TabIndex = 3
        '
        'Column2CB
        '
        Me.Column2CB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Column2CB.FormattingEnabled = True
        Me.Column2CB.Location = New System.Drawing.Point(411, 94)
        Me.Column2CB.Margin = New System.Windows.Forms.Padding(3, 3, 50, 3)
        Me.Column2CB.Name = "Column2CB"
        Me.Column2CB.Size = New System.Drawing.Size(187, 21)
        Me.Column2CB.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label5, 2)
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Teal
        Me.Label5.Location = New System.Drawing.Point(408, 41)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0, 0, 3, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(102, 20)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Second View"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Teal
        Me.Label6.Location = New System.Drawing.Point(98, 41)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0, 0, 3, 3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(78, 20)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "First View"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.DirectionCB, 0, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(338, 64)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel2.SetRowSpan(Me.TableLayoutPanel3, 2)
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(54, 54)
        Me.TableLayoutPanel3.TabIndex = 6
        '
        'DirectionCB
        '
        Me.DirectionCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DirectionCB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DirectionCB.FormattingEnabled = True
        Me.DirectionCB.Location = New System.Drawing.Point(0, 16)
        Me.DirectionCB.Margin = New System.Windows.Forms.Padding(0)
        Me.DirectionCB.Name = "DirectionCB"
        Me.DirectionCB.Size = New System.Drawing.Size(54, 21)
        Me.DirectionCB.TabIndex = 0
        '
        'CascadeView2RefreshCBx
        '
        Me.CascadeView2RefreshCBx.AutoSize = True
        Me.CascadeView2RefreshCBx.Location = New System.Drawing.Point(411, 121)
        Me.CascadeView2RefreshCBx.Name = "CascadeView2RefreshCBx"
        Me.CascadeView2RefreshCBx.Size = New System.Drawing.Size(165, 17)
        Me.CascadeView2RefreshCBx.TabIndex = 7
        Me.CascadeView2RefreshCBx.Text = "Cascade Refresh to first View"
        Me.CascadeView2RefreshCBx.UseVisualStyleBackColor = True
        '
        'CascadeView1RefreshCBx
        '
        Me.CascadeView1RefreshCBx.AutoSize = True
        Me.CascadeView1RefreshCBx.Location = New System.Drawing.Point(101, 121)
        Me.CascadeView1RefreshCBx.Name = "CascadeView1RefreshCBx"
        Me.CascadeView1RefreshCBx.Size = New System.Drawing.Size(184, 17)
        Me.CascadeView1RefreshCBx.TabIndex = 7
        Me.CascadeView1RefreshCBx.Text = "Cascade Refresh to second View"
        Me.CascadeView1RefreshCBx.UseVisualStyleBackColor = True
        '
        'RelationEditorUF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(698, 216)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = My.Resources.Resources.DalbeTra
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RelationEditorUF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Relation Editor"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents View1CB As System.Windows.Forms.ComboBox
    Friend WithEvents Column1CB As System.Windows.Forms.ComboBox
    Friend WithEvents View2CB As System.Windows.Forms.ComboBox
    Friend WithEvents Column2CB As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DirectionCB As System.Windows.Forms.ComboBox
    Friend WithEvents CascadeView2RefreshCBx As System.Windows.Forms.CheckBox
    Friend WithEvents CascadeView1RefreshCBx As System.Windows.Forms.CheckBox
End Class
End Namespace
