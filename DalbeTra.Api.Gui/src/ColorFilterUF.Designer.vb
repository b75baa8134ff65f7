Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ColorFilterUF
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.HeaderTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.NameLbl = New System.Windows.Forms.Label()
        Me.NameTB = New System.Windows.Forms.TextBox()
        Me.PropertyLbl = New System.Windows.Forms.Label()
        Me.PropertyCB = New System.Windows.Forms.ComboBox()
        Me.ValuesDGV = New System.Windows.Forms.DataGridView()
        Me.ShowDGC = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ValueDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColorDGC = New DalbeTra.Api.Gui.DataGridViewColorColumn()
        Me.ShowInKeyDGC = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.KeyAliasDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OptionsPnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.AllValuesBtn = New System.Windows.Forms.Button()
        Me.HueColorsBtn = New System.Windows.Forms.Button()
        Me.RandomColorsBtn = New System.Windows.Forms.Button()
        Me.RestCbx = New System.Windows.Forms.CheckBox()
        Me.RestColorBtn = New DalbeTra.Api.Gui.ColorButton()
        Me.NewValuesCbx = New System.Windows.Forms.CheckBox()
        Me.RandomNewCbx = New System.Windows.Forms.CheckBox()
        Me.GradientCbx = New System.Windows.Forms.CheckBox()
        Me.ButtonsPnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.ApplyBtn = New System.Windows.Forms.Button()
        Me.HeaderTLP.SuspendLayout()
        CType(Me.ValuesDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OptionsPnl.SuspendLayout()
        Me.ButtonsPnl.SuspendLayout()
        Me.SuspendLayout()
        '
        'HeaderTLP
        '
        Me.HeaderTLP.AutoSize = True
        Me.HeaderTLP.ColumnCount = 2
        Me.HeaderTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.HeaderTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.HeaderTLP.Controls.Add(Me.NameLbl, 0, 0)
        Me.HeaderTLP.Controls.Add(Me.NameTB, 1, 0)
        Me.HeaderTLP.Controls.Add(Me.PropertyLbl, 0, 1)
        Me.HeaderTLP.Controls.Add(Me.PropertyCB, 1, 1)
        Me.HeaderTLP.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeaderTLP.Name = "HeaderTLP"
        Me.HeaderTLP.Padding = New System.Windows.Forms.Padding(5)
        Me.HeaderTLP.RowCount = 2
        Me.HeaderTLP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.HeaderTLP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        '
        'NameLbl
        '
        Me.NameLbl.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.NameLbl.AutoSize = True
        Me.NameLbl.Name = "NameLbl"
        Me.NameLbl.Text = "Name:"
        '
        'NameTB
        '
        Me.NameTB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NameTB.Name = "NameTB"
        Me.NameTB.TabIndex = 0
        '
        'PropertyLbl
        '
        Me.PropertyLbl.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PropertyLbl.AutoSize = True
        Me.PropertyLbl.Name = "PropertyLbl"
        Me.PropertyLbl.Text = "Coloured column:"
        '
        'PropertyCB
        '
        Me.PropertyCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertyCB.Name = "PropertyCB"
        Me.PropertyCB.TabIndex = 1
        '
        'ValuesDGV
        '
        Me.ValuesDGV.AllowUserToAddRows = False
        Me.ValuesDGV.AutoGenerateColumns = False
        Me.ValuesDGV.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.ValuesDGV.BackgroundColor = System.Drawing.SystemColors.Window
        Me.ValuesDGV.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ShowDGC, Me.ValueDGC, Me.ColorDGC, Me.ShowInKeyDGC, Me.KeyAliasDGC})
        Me.ValuesDGV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ValuesDGV.Name = "ValuesDGV"
        Me.ValuesDGV.RowHeadersWidth = 20
        Me.ValuesDGV.TabIndex = 2
        '
        'ShowDGC
        '
        Me.ShowDGC.DataPropertyName = "Show"
        Me.ShowDGC.FillWeight = 30.0!
        Me.ShowDGC.HeaderText = "Show"
        Me.ShowDGC.Name = "ShowDGC"
        '
        'ValueDGC
        '
        Me.ValueDGC.DataPropertyName = "StringValue"
        Me.ValueDGC.HeaderText = "Value"
        Me.ValueDGC.Name = "ValueDGC"
        Me.ValueDGC.ReadOnly = True
        '
        'ColorDGC
        '
        Me.ColorDGC.DataPropertyName = "Color"
        Me.ColorDGC.HeaderText = "Colour (double-click)"
        Me.ColorDGC.Name = "ColorDGC"
        Me.ColorDGC.ReadOnly = True
        '
        'ShowInKeyDGC
        '
        Me.ShowInKeyDGC.DataPropertyName = "ShowInKey"
        Me.ShowInKeyDGC.FillWeight = 30.0!
        Me.ShowInKeyDGC.HeaderText = "In key"
        Me.ShowInKeyDGC.Name = "ShowInKeyDGC"
        '
        'KeyAliasDGC
        '
        Me.KeyAliasDGC.DataPropertyName = "KeyAlias"
        Me.KeyAliasDGC.HeaderText = "Key text"
        Me.KeyAliasDGC.Name = "KeyAliasDGC"
        '
        'OptionsPnl
        '
        Me.OptionsPnl.AutoSize = True
        Me.OptionsPnl.Controls.Add(Me.AllValuesBtn)
        Me.OptionsPnl.Controls.Add(Me.HueColorsBtn)
        Me.OptionsPnl.Controls.Add(Me.RandomColorsBtn)
        Me.OptionsPnl.Controls.Add(Me.RestCbx)
        Me.OptionsPnl.Controls.Add(Me.RestColorBtn)
        Me.OptionsPnl.Controls.Add(Me.NewValuesCbx)
        Me.OptionsPnl.Controls.Add(Me.RandomNewCbx)
        Me.OptionsPnl.Controls.Add(Me.GradientCbx)
        Me.OptionsPnl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.OptionsPnl.Name = "OptionsPnl"
        '
        'AllValuesBtn
        '
        Me.AllValuesBtn.AutoSize = True
        Me.AllValuesBtn.Name = "AllValuesBtn"
        Me.AllValuesBtn.TabIndex = 3
        Me.AllValuesBtn.Text = "Add all values"
        '
        'HueColorsBtn
        '
        Me.HueColorsBtn.AutoSize = True
        Me.HueColorsBtn.Name = "HueColorsBtn"
        Me.HueColorsBtn.TabIndex = 4
        Me.HueColorsBtn.Text = "Spread colours"
        '
        'RandomColorsBtn
        '
        Me.RandomColorsBtn.AutoSize = True
        Me.RandomColorsBtn.Name = "RandomColorsBtn"
        Me.RandomColorsBtn.TabIndex = 5
        Me.RandomColorsBtn.Text = "Random colours"
        '
        'RestCbx
        '
        Me.RestCbx.AutoSize = True
        Me.RestCbx.Margin = New System.Windows.Forms.Padding(3, 7, 0, 3)
        Me.RestCbx.Name = "RestCbx"
        Me.RestCbx.TabIndex = 6
        Me.RestCbx.Text = "Colour the rest:"
        '
        'RestColorBtn
        '
        Me.RestColorBtn.Name = "RestColorBtn"
        Me.RestColorBtn.Size = New System.Drawing.Size(40, 23)
        Me.RestColorBtn.TabIndex = 7
        '
        'NewValuesCbx
        '
        Me.NewValuesCbx.AutoSize = True
        Me.NewValuesCbx.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.NewValuesCbx.Name = "NewValuesCbx"
        Me.NewValuesCbx.TabIndex = 8
        Me.NewValuesCbx.Text = "Colour new values"
        '
        'RandomNewCbx
        '
        Me.RandomNewCbx.AutoSize = True
        Me.RandomNewCbx.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.RandomNewCbx.Name = "RandomNewCbx"
        Me.RandomNewCbx.TabIndex = 9
        Me.RandomNewCbx.Text = "each with its own colour"
        '
        'GradientCbx
        '
        Me.GradientCbx.AutoSize = True
        Me.GradientCbx.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.GradientCbx.Name = "GradientCbx"
        Me.GradientCbx.TabIndex = 10
        Me.GradientCbx.Text = "Gradient between values"
        '
        'ButtonsPnl
        '
        Me.ButtonsPnl.AutoSize = True
        Me.ButtonsPnl.Controls.Add(Me.CancelBtn)
        Me.ButtonsPnl.Controls.Add(Me.OKBtn)
        Me.ButtonsPnl.Controls.Add(Me.ApplyBtn)
        Me.ButtonsPnl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonsPnl.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.ButtonsPnl.Name = "ButtonsPnl"
        '
        'CancelBtn
        '
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 13
        Me.CancelBtn.Text = "&Cancel"
        '
        'OKBtn
        '
        Me.OKBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 12
        Me.OKBtn.Text = "&OK"
        '
        'ApplyBtn
        '
        Me.ApplyBtn.AutoSize = True
        Me.ApplyBtn.Name = "ApplyBtn"
        Me.ApplyBtn.TabIndex = 11
        Me.ApplyBtn.Text = "&Apply to the model"
        '
        'ColorFilterUF
        '
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(584, 461)
        Me.Controls.Add(Me.ValuesDGV)
        Me.Controls.Add(Me.HeaderTLP)
        Me.Controls.Add(Me.OptionsPnl)
        Me.Controls.Add(Me.ButtonsPnl)
        Me.Icon = My.Resources.Resources.DalbeTra
        Me.MinimizeBox = False
        Me.Name = "ColorFilterUF"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Colour filter"
        Me.HeaderTLP.ResumeLayout(False)
        Me.HeaderTLP.PerformLayout()
        CType(Me.ValuesDGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OptionsPnl.ResumeLayout(False)
        Me.OptionsPnl.PerformLayout()
        Me.ButtonsPnl.ResumeLayout(False)
        Me.ButtonsPnl.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents HeaderTLP As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents NameLbl As System.Windows.Forms.Label
    Friend WithEvents NameTB As System.Windows.Forms.TextBox
    Friend WithEvents PropertyLbl As System.Windows.Forms.Label
    Friend WithEvents PropertyCB As System.Windows.Forms.ComboBox
    Friend WithEvents ValuesDGV As System.Windows.Forms.DataGridView
    Friend WithEvents ShowDGC As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ValueDGC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColorDGC As DalbeTra.Api.Gui.DataGridViewColorColumn
    Friend WithEvents ShowInKeyDGC As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents KeyAliasDGC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OptionsPnl As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents AllValuesBtn As System.Windows.Forms.Button
    Friend WithEvents HueColorsBtn As System.Windows.Forms.Button
    Friend WithEvents RandomColorsBtn As System.Windows.Forms.Button
    Friend WithEvents RestCbx As System.Windows.Forms.CheckBox
    Friend WithEvents RestColorBtn As DalbeTra.Api.Gui.ColorButton
    Friend WithEvents NewValuesCbx As System.Windows.Forms.CheckBox
    Friend WithEvents RandomNewCbx As System.Windows.Forms.CheckBox
    Friend WithEvents GradientCbx As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonsPnl As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents ApplyBtn As System.Windows.Forms.Button
End Class
End Namespace
