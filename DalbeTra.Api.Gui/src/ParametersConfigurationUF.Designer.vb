Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ParametersConfigurationUF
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
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.ParametersDG = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.StoresTvw = New DalbeTra.Api.TreeViewStyled()
        Me.ExpressionTipPnl = New System.Windows.Forms.TableLayoutPanel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.NameDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ExpressionDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ValueDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.ParametersDG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.ExpressionTipPnl.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.OKBtn, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.CancelBtn, 2, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 326)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(739, 33)
        Me.TableLayoutPanel2.TabIndex = 3
        '
        'OKBtn
        '
        Me.OKBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBtn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OKBtn.Location = New System.Drawing.Point(580, 5)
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
        Me.CancelBtn.Location = New System.Drawing.Point(661, 5)
        Me.CancelBtn.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 4
        Me.CancelBtn.Text = "&Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'ParametersDG
        '
        Me.ParametersDG.BackgroundColor = System.Drawing.SystemColors.Window
        Me.ParametersDG.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.ParametersDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ParametersDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NameDGC, Me.ExpressionDGC, Me.ValueDGC})
        Me.ParametersDG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ParametersDG.Location = New System.Drawing.Point(0, 0)
        Me.ParametersDG.Margin = New System.Windows.Forms.Padding(2)
        Me.ParametersDG.Name = "ParametersDG"
        Me.ParametersDG.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.ParametersDG.RowHeadersWidth = 25
        Me.ParametersDG.RowTemplate.Height = 25
        Me.ParametersDG.Size = New System.Drawing.Size(535, 256)
        Me.ParametersDG.TabIndex = 4
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.SplitContainer1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(8)
        Me.Panel1.Size = New System.Drawing.Size(739, 326)
        Me.Panel1.TabIndex = 5
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(8, 8)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.StoresTvw)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.ParametersDG)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ExpressionTipPnl)
        Me.SplitContainer1.Size = New System.Drawing.Size(723, 310)
        Me.SplitContainer1.SplitterDistance = 184
        Me.SplitContainer1.TabIndex = 5
        '
        'StoresTvw
        '
        Me.StoresTvw.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.StoresTvw.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StoresTvw.FullRowSelect = True
        Me.StoresTvw.HideSelection = False
        Me.StoresTvw.HighlightColor = System.Drawing.Color.Teal
        Me.StoresTvw.HighlightSelection = True
        Me.StoresTvw.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.StoresTvw.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.StoresTvw.HotTracking = True
        Me.StoresTvw.Indent = 15
        Me.StoresTvw.ItemHeight = 35
        Me.StoresTvw.Location = New System.Drawing.Point(0, 0)
        Me.StoresTvw.Name = "StoresTvw"
        Me.StoresTvw.RightClickedColor = System.Drawing.Color.AliceBlue
        Me.StoresTvw.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.StoresTvw.ShowLines = False
        Me.StoresTvw.Size = New System.Drawing.Size(184, 310)
        Me.StoresTvw.TabIndex = 0
        Me.StoresTvw.UseExplorerTheme = True
        '
        'ExpressionTipPnl
        '
        Me.ExpressionTipPnl.AutoSize = True
        Me.ExpressionTipPnl.BackColor = System.Drawing.Color.AliceBlue
        Me.ExpressionTipPnl.ColumnCount = 3
        Me.ExpressionTipPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.ExpressionTipPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ExpressionTipPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ExpressionTipPnl.Controls.Add(Me.FlowLayoutPanel1, 2, 0)
        Me.ExpressionTipPnl.Controls.Add(Me.PictureBox1, 1, 0)
        Me.ExpressionTipPnl.Controls.Add(Me.Panel3, 0, 0)
        Me.ExpressionTipPnl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ExpressionTipPnl.Location = New System.Drawing.Point(0, 256)
        Me.ExpressionTipPnl.Margin = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.ExpressionTipPnl.Name = "ExpressionTipPnl"
        Me.ExpressionTipPnl.RowCount = 1
        Me.ExpressionTipPnl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ExpressionTipPnl.Size = New System.Drawing.Size(535, 54)
        Me.ExpressionTipPnl.TabIndex = 6
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.Controls.Add(Me.Label7)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label3)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(23, 0)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Padding = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(512, 54)
        Me.FlowLayoutPanel1.TabIndex = 10
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel1.SetFlowBreak(Me.Label7, True)
        Me.Label7.ForeColor = System.Drawing.Color.Teal
        Me.Label7.Location = New System.Drawing.Point(0, 5)
        Me.Label7.Margin = New System.Windows.Forms.Padding(0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(507, 26)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Start an Expression with '=' to make it a dynamic value evaluated by the Store, e" & _
    ".g. an Excel cell reference =Sheet1!A1, or a Navisworks model property =Element." & _
    "Id"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.ForeColor = System.Drawing.Color.Teal
        Me.Label3.Location = New System.Drawing.Point(0, 31)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Label3.Size = New System.Drawing.Size(499, 18)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Consult the View, Source or Store documentation to learn more about supported syn" & _
    "tax for each of them."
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
        'Panel3
        '
        Me.Panel3.AutoSize = True
        Me.Panel3.BackColor = System.Drawing.Color.Teal
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(4, 54)
        Me.Panel3.TabIndex = 32
        '
        'NameDGC
        '
        Me.NameDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.NameDGC.DataPropertyName = "Name"
        Me.NameDGC.HeaderText = "Name"
        Me.NameDGC.Name = "NameDGC"
        Me.NameDGC.Width = 60
        '
        'ExpressionDGC
        '
        Me.ExpressionDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ExpressionDGC.DataPropertyName = "Expression"
        Me.ExpressionDGC.HeaderText = "Expression"
        Me.ExpressionDGC.MinimumWidth = 120
        Me.ExpressionDGC.Name = "ExpressionDGC"
        '
        'ValueDGC
        '
        Me.ValueDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ValueDGC.DataPropertyName = "Value"
        Me.ValueDGC.HeaderText = "Value"
        Me.ValueDGC.Name = "ValueDGC"
        Me.ValueDGC.ReadOnly = True
        Me.ValueDGC.Width = 59
        '
        'ParametersConfigurationUF
        '
        Me.AcceptButton = Me.OKBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(739, 359)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Icon = My.Resources.Resources.DalbeTra
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ParametersConfigurationUF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Parameters Stores"
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.ParametersDG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ExpressionTipPnl.ResumeLayout(False)
        Me.ExpressionTipPnl.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents OKBtn As Button
    Friend WithEvents CancelBtn As Button
    Friend WithEvents ParametersDG As DataGridView
    Friend WithEvents Panel1 As Panel
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents StoresTvw As TreeViewStyled
    Friend WithEvents ExpressionTipPnl As TableLayoutPanel
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents Label7 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Panel3 As Panel
    Friend WithEvents NameDGC As DataGridViewTextBoxColumn
    Friend WithEvents ExpressionDGC As DataGridViewTextBoxColumn
    Friend WithEvents ValueDGC As DataGridViewTextBoxColumn
End Class
End Namespace
