Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ParametersConfigConfigurationUF
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ParametersConfigConfigurationUF))
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ConfigurationsDG = New System.Windows.Forms.DataGridView()
        Me.HighlightDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NameDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MoveDGC = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DeleteDGC = New System.Windows.Forms.DataGridViewImageColumn()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ParametersDG = New System.Windows.Forms.DataGridView()
        Me.ParamNameDGC = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ExpressionDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LoadTS = New System.Windows.Forms.ToolStrip()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.NameGB = New System.Windows.Forms.GroupBox()
        Me.NameTb = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ConfigCM = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DuplicateMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSplitButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.UserParametersBtn = New System.Windows.Forms.ToolStripMenuItem()
        Me.BlankParametersBtn = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProjectConfigurationsBtn = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.ConfigurationsDG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.ParametersDG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LoadTS.SuspendLayout()
        Me.NameGB.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ConfigCM.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.SystemColors.Window
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer1.Panel1.Controls.Add(Me.ConfigurationsDG)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.SystemColors.Window
        Me.SplitContainer1.Panel2.Controls.Add(Me.GroupBox2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.NameGB)
        Me.SplitContainer1.Panel2.Padding = New System.Windows.Forms.Padding(10)
        Me.SplitContainer1.Size = New System.Drawing.Size(995, 417)
        Me.SplitContainer1.SplitterDistance = 208
        Me.SplitContainer1.TabIndex = 5
        '
        'ConfigurationsDG
        '
        Me.ConfigurationsDG.AllowDrop = True
        Me.ConfigurationsDG.AllowUserToDeleteRows = False
        Me.ConfigurationsDG.AllowUserToResizeColumns = False
        Me.ConfigurationsDG.AllowUserToResizeRows = False
        Me.ConfigurationsDG.BackgroundColor = System.Drawing.SystemColors.Control
        Me.ConfigurationsDG.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ConfigurationsDG.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.ConfigurationsDG.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle25
        Me.ConfigurationsDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ConfigurationsDG.ColumnHeadersVisible = False
        Me.ConfigurationsDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.HighlightDGC, Me.NameDGC, Me.MoveDGC, Me.DeleteDGC})
        Me.ConfigurationsDG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ConfigurationsDG.GridColor = System.Drawing.Color.Gainsboro
        Me.ConfigurationsDG.Location = New System.Drawing.Point(0, 0)
        Me.ConfigurationsDG.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.ConfigurationsDG.MultiSelect = False
        Me.ConfigurationsDG.Name = "ConfigurationsDG"
        Me.ConfigurationsDG.RowHeadersVisible = False
        Me.ConfigurationsDG.RowHeadersWidth = 25
        Me.ConfigurationsDG.RowTemplate.Height = 35
        Me.ConfigurationsDG.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ConfigurationsDG.Size = New System.Drawing.Size(208, 417)
        Me.ConfigurationsDG.TabIndex = 0
        '
        'HighlightDGC
        '
        DataGridViewCellStyle26.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle26.SelectionBackColor = System.Drawing.Color.Teal
        Me.HighlightDGC.DefaultCellStyle = DataGridViewCellStyle26
        Me.HighlightDGC.HeaderText = ""
        Me.HighlightDGC.Name = "HighlightDGC"
        Me.HighlightDGC.ReadOnly = True
        Me.HighlightDGC.Width = 5
        '
        'NameDGC
        '
        Me.NameDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.NameDGC.DataPropertyName = "Name"
        DataGridViewCellStyle27.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle27.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle27.Padding = New System.Windows.Forms.Padding(10, 0, 5, 0)
        DataGridViewCellStyle27.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle27.SelectionForeColor = System.Drawing.Color.Black
        Me.NameDGC.DefaultCellStyle = DataGridViewCellStyle27
        Me.NameDGC.HeaderText = "Configuration"
        Me.NameDGC.Name = "NameDGC"
        Me.NameDGC.ReadOnly = True
        '
        'MoveDGC
        '
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle28.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle28.NullValue = CType(resources.GetObject("DataGridViewCellStyle18.NullValue"), Object)
        DataGridViewCellStyle28.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        DataGridViewCellStyle28.SelectionBackColor = System.Drawing.Color.White
        Me.MoveDGC.DefaultCellStyle = DataGridViewCellStyle28
        Me.MoveDGC.HeaderText = ""
        Me.MoveDGC.Name = "MoveDGC"
        Me.MoveDGC.ReadOnly = True
        Me.MoveDGC.Width = 21
        '
        'DeleteDGC
        '
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle29.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle29.NullValue = CType(resources.GetObject("DataGridViewCellStyle19.NullValue"), Object)
        DataGridViewCellStyle29.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        DataGridViewCellStyle29.SelectionBackColor = System.Drawing.Color.White
        Me.DeleteDGC.DefaultCellStyle = DataGridViewCellStyle29
        Me.DeleteDGC.HeaderText = ""
        Me.DeleteDGC.Name = "DeleteDGC"
        Me.DeleteDGC.ReadOnly = True
        Me.DeleteDGC.Width = 21
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ParametersDG)
        Me.GroupBox2.Controls.Add(Me.LoadTS)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(10, 73)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(10)
        Me.GroupBox2.Size = New System.Drawing.Size(763, 334)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Parameters Override"
        '
        'ParametersDG
        '
        Me.ParametersDG.BackgroundColor = System.Drawing.SystemColors.Window
        Me.ParametersDG.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.ParametersDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ParametersDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ParamNameDGC, Me.ExpressionDGC})
        Me.ParametersDG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ParametersDG.Location = New System.Drawing.Point(10, 48)
        Me.ParametersDG.Margin = New System.Windows.Forms.Padding(2)
        Me.ParametersDG.Name = "ParametersDG"
        Me.ParametersDG.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.ParametersDG.RowHeadersWidth = 25
        Me.ParametersDG.RowTemplate.Height = 25
        Me.ParametersDG.Size = New System.Drawing.Size(743, 276)
        Me.ParametersDG.TabIndex = 5
        '
        'ParamNameDGC
        '
        Me.ParamNameDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ParamNameDGC.DataPropertyName = "ParameterName"
        Me.ParamNameDGC.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.ParamNameDGC.DisplayStyleForCurrentCellOnly = True
        Me.ParamNameDGC.HeaderText = "Parameter"
        Me.ParamNameDGC.Name = "ParamNameDGC"
        Me.ParamNameDGC.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ParamNameDGC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ParamNameDGC.Width = 80
        '
        'ExpressionDGC
        '
        Me.ExpressionDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ExpressionDGC.DataPropertyName = "Expression"
        Me.ExpressionDGC.HeaderText = "Expression Override"
        Me.ExpressionDGC.MinimumWidth = 120
        Me.ExpressionDGC.Name = "ExpressionDGC"
        '
        'LoadTS
        '
        Me.LoadTS.Enabled = False
        Me.LoadTS.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.LoadTS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSplitButton1})
        Me.LoadTS.Location = New System.Drawing.Point(10, 23)
        Me.LoadTS.Name = "LoadTS"
        Me.LoadTS.Size = New System.Drawing.Size(743, 25)
        Me.LoadTS.TabIndex = 6
        Me.LoadTS.Text = "ToolStrip1"
        '
        'Panel2
        '
        Me.Panel2.AutoSize = True
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(10, 63)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.Panel2.Size = New System.Drawing.Size(763, 10)
        Me.Panel2.TabIndex = 8
        '
        'NameGB
        '
        Me.NameGB.AutoSize = True
        Me.NameGB.Controls.Add(Me.NameTb)
        Me.NameGB.Dock = System.Windows.Forms.DockStyle.Top
        Me.NameGB.Location = New System.Drawing.Point(10, 10)
        Me.NameGB.Name = "NameGB"
        Me.NameGB.Padding = New System.Windows.Forms.Padding(10)
        Me.NameGB.Size = New System.Drawing.Size(763, 53)
        Me.NameGB.TabIndex = 1
        Me.NameGB.TabStop = False
        Me.NameGB.Text = "Name"
        '
        'NameTb
        '
        Me.NameTb.Dock = System.Windows.Forms.DockStyle.Top
        Me.NameTb.Location = New System.Drawing.Point(10, 23)
        Me.NameTb.MaximumSize = New System.Drawing.Size(300, 20)
        Me.NameTb.Name = "NameTb"
        Me.NameTb.Size = New System.Drawing.Size(300, 20)
        Me.NameTb.TabIndex = 1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OKBtn, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CancelBtn, 2, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 417)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(995, 33)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'OKBtn
        '
        Me.OKBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBtn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OKBtn.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OKBtn.Location = New System.Drawing.Point(829, 5)
        Me.OKBtn.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 1
        Me.OKBtn.Text = "&OK"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'CancelBtn
        '
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CancelBtn.Location = New System.Drawing.Point(910, 5)
        Me.CancelBtn.Margin = New System.Windows.Forms.Padding(3, 5, 0, 5)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 0
        Me.CancelBtn.Text = "&Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle30.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle30.SelectionBackColor = System.Drawing.Color.Teal
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle30
        Me.DataGridViewTextBoxColumn1.HeaderText = ""
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 5
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "Name"
        DataGridViewCellStyle31.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle31.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle31.Padding = New System.Windows.Forms.Padding(10, 0, 5, 0)
        DataGridViewCellStyle31.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle31.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle31
        Me.DataGridViewTextBoxColumn2.HeaderText = "Configuration"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "Expression"
        Me.DataGridViewTextBoxColumn3.HeaderText = "Expression Override"
        Me.DataGridViewTextBoxColumn3.MinimumWidth = 120
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        '
        'ConfigCM
        '
        Me.ConfigCM.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DuplicateMI})
        Me.ConfigCM.Name = "ConfigCM"
        Me.ConfigCM.Size = New System.Drawing.Size(125, 26)
        '
        'DuplicateMI
        '
        Me.DuplicateMI.Name = "DuplicateMI"
        Me.DuplicateMI.Size = New System.Drawing.Size(124, 22)
        Me.DuplicateMI.Text = "Duplicate"
        '
        'ToolStripSplitButton1
        '
        Me.ToolStripSplitButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripSplitButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UserParametersBtn, Me.BlankParametersBtn, Me.ToolStripSeparator1, Me.ProjectConfigurationsBtn})
        Me.ToolStripSplitButton1.Image = CType(resources.GetObject("ToolStripSplitButton1.Image"), System.Drawing.Image)
        Me.ToolStripSplitButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButton1.Name = "ToolStripSplitButton1"
        Me.ToolStripSplitButton1.Size = New System.Drawing.Size(96, 22)
        Me.ToolStripSplitButton1.Text = "Import/Load..."
        Me.ToolStripSplitButton1.ToolTipText = "LoadBtn"
        '
        'UserParametersBtn
        '
        Me.UserParametersBtn.Name = "UserParametersBtn"
        Me.UserParametersBtn.Size = New System.Drawing.Size(193, 22)
        Me.UserParametersBtn.Text = "User Parameters"
        '
        'BlankParametersBtn
        '
        Me.BlankParametersBtn.Name = "BlankParametersBtn"
        Me.BlankParametersBtn.Size = New System.Drawing.Size(193, 22)
        Me.BlankParametersBtn.Text = "Blank Parameters"
        '
        'ProjectConfigurationsBtn
        '
        Me.ProjectConfigurationsBtn.Name = "ProjectConfigurationsBtn"
        Me.ProjectConfigurationsBtn.Size = New System.Drawing.Size(193, 22)
        Me.ProjectConfigurationsBtn.Text = "Project Configurations"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(190, 6)
        '
        'ParametersConfigConfigurationUF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(995, 450)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ParametersConfigConfigurationUF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Parameters Configurations"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.ConfigurationsDG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.ParametersDG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LoadTS.ResumeLayout(False)
        Me.LoadTS.PerformLayout()
        Me.NameGB.ResumeLayout(False)
        Me.NameGB.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ConfigCM.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents ConfigurationsDG As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents NameGB As System.Windows.Forms.GroupBox
    Friend WithEvents NameTb As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents ParametersDG As System.Windows.Forms.DataGridView
    Friend WithEvents HighlightDGC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NameDGC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MoveDGC As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DeleteDGC As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ParamNameDGC As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ExpressionDGC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ConfigCM As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DuplicateMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadTS As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSplitButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents UserParametersBtn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BlankParametersBtn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ProjectConfigurationsBtn As System.Windows.Forms.ToolStripMenuItem

End Class
End Namespace
