Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ParametersStoreConfigurationUF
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ParametersStoreConfigurationUF))
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.AllStoresCBx = New System.Windows.Forms.CheckBox()
        Me.ParametersDG = New System.Windows.Forms.DataGridView()
        Me.IsSystemDGC = New DalbeTra.Api.Gui.DataGridViewIconCheckboxColumn()
        Me.NameDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NullableDGC = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ExpressionDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ValueDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.StoresTvw = New DalbeTra.Api.TreeViewStyled()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ConfigurationSectionPnl = New System.Windows.Forms.TableLayoutPanel()
        Me.ConfigsTipPnl = New System.Windows.Forms.TableLayoutPanel()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ConfigurationsPnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.ParametersStatusLbl = New System.Windows.Forms.Label()
        Me.ConfigurationsCB = New DalbeTra.Api.Gui.ReactiveComboBox()
        Me.EditConfigurationsLbl = New System.Windows.Forms.LinkLabel()
        Me.ShowConfigurationsCbX = New System.Windows.Forms.CheckBox()
        Me.ImportConfigLlbl = New System.Windows.Forms.LinkLabel()
        Me.ConfigurationsLbl = New System.Windows.Forms.Label()
        Me.ExpressionTipPnl = New System.Windows.Forms.TableLayoutPanel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.ParametersDG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.ConfigurationSectionPnl.SuspendLayout()
        Me.ConfigsTipPnl.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ConfigurationsPnl.SuspendLayout()
        Me.ExpressionTipPnl.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.OKBtn, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.CancelBtn, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.AllStoresCBx, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 484)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(907, 33)
        Me.TableLayoutPanel2.TabIndex = 3
        '
        'OKBtn
        '
        Me.OKBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBtn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OKBtn.Location = New System.Drawing.Point(743, 5)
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
        Me.CancelBtn.Location = New System.Drawing.Point(824, 5)
        Me.CancelBtn.Margin = New System.Windows.Forms.Padding(3, 5, 8, 5)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 4
        Me.CancelBtn.Text = "&Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'AllStoresCBx
        '
        Me.AllStoresCBx.AutoSize = True
        Me.AllStoresCBx.Checked = My.MySettings.Default.PARAMS_SHOW_ALL_STORES
        Me.AllStoresCBx.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "PARAMS_SHOW_ALL_STORES", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.AllStoresCBx.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AllStoresCBx.Location = New System.Drawing.Point(10, 0)
        Me.AllStoresCBx.Margin = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.AllStoresCBx.Name = "AllStoresCBx"
        Me.AllStoresCBx.Size = New System.Drawing.Size(128, 33)
        Me.AllStoresCBx.TabIndex = 10
        Me.AllStoresCBx.Text = "Show Relative Stores"
        Me.AllStoresCBx.UseVisualStyleBackColor = True
        '
        'ParametersDG
        '
        Me.ParametersDG.BackgroundColor = System.Drawing.SystemColors.Window
        Me.ParametersDG.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.ParametersDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ParametersDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IsSystemDGC, Me.NameDGC, Me.NullableDGC, Me.ExpressionDGC, Me.ValueDGC})
        Me.ParametersDG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ParametersDG.Location = New System.Drawing.Point(0, 173)
        Me.ParametersDG.Margin = New System.Windows.Forms.Padding(2)
        Me.ParametersDG.Name = "ParametersDG"
        Me.ParametersDG.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.ParametersDG.RowHeadersWidth = 25
        Me.ParametersDG.RowTemplate.Height = 25
        Me.ParametersDG.Size = New System.Drawing.Size(705, 226)
        Me.ParametersDG.TabIndex = 4
        '
        'IsSystemDGC
        '
        Me.IsSystemDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.IsSystemDGC.CheckedIcon = My.Resources.Resources.Frozen
        Me.IsSystemDGC.DataPropertyName = "IsSystemParameter"
        Me.IsSystemDGC.HeaderText = ""
        Me.IsSystemDGC.Name = "IsSystemDGC"
        Me.IsSystemDGC.ReadOnly = True
        Me.IsSystemDGC.UncheckedIcon = Nothing
        Me.IsSystemDGC.Width = 26
        '
        'NameDGC
        '
        Me.NameDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.NameDGC.DataPropertyName = "Name"
        Me.NameDGC.HeaderText = "Name"
        Me.NameDGC.Name = "NameDGC"
        Me.NameDGC.Width = 60
        '
        'NullableDGC
        '
        Me.NullableDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.NullableDGC.DataPropertyName = "Nullable"
        Me.NullableDGC.HeaderText = "Nullable"
        Me.NullableDGC.Name = "NullableDGC"
        Me.NullableDGC.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.NullableDGC.Width = 51
        '
        'ExpressionDGC
        '
        Me.ExpressionDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ExpressionDGC.DataPropertyName = "DefaultExpression"
        Me.ExpressionDGC.FillWeight = 50.0!
        Me.ExpressionDGC.HeaderText = "Expression"
        Me.ExpressionDGC.MinimumWidth = 120
        Me.ExpressionDGC.Name = "ExpressionDGC"
        '
        'ValueDGC
        '
        Me.ValueDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ValueDGC.DataPropertyName = "Value"
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ValueDGC.DefaultCellStyle = DataGridViewCellStyle3
        Me.ValueDGC.HeaderText = "Value"
        Me.ValueDGC.MinimumWidth = 300
        Me.ValueDGC.Name = "ValueDGC"
        Me.ValueDGC.ReadOnly = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer1.Panel1.Controls.Add(Me.StoresTvw)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label2)
        Me.SplitContainer1.Panel1.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.ParametersDG)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ConfigurationSectionPnl)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ExpressionTipPnl)
        Me.SplitContainer1.Panel2.Padding = New System.Windows.Forms.Padding(0, 5, 8, 5)
        Me.SplitContainer1.Size = New System.Drawing.Size(907, 484)
        Me.SplitContainer1.SplitterDistance = 184
        Me.SplitContainer1.SplitterWidth = 10
        Me.SplitContainer1.TabIndex = 5
        '
        'StoresTvw
        '
        Me.StoresTvw.BackColor = System.Drawing.SystemColors.Control
        Me.StoresTvw.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.StoresTvw.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StoresTvw.DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawAll
        Me.StoresTvw.FullRowSelect = True
        Me.StoresTvw.HideSelection = False
        Me.StoresTvw.HighlightColor = System.Drawing.Color.Teal
        Me.StoresTvw.HighlightSelection = True
        Me.StoresTvw.HighlightVerticalOffset = 0
        Me.StoresTvw.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.StoresTvw.HotForeColor = System.Drawing.SystemColors.ControlText
        Me.StoresTvw.HotTracking = True
        Me.StoresTvw.Indent = 15
        Me.StoresTvw.ItemHeight = 35
        Me.StoresTvw.Location = New System.Drawing.Point(0, 33)
        Me.StoresTvw.Name = "StoresTvw"
        Me.StoresTvw.RightClickedColor = System.Drawing.Color.AliceBlue
        Me.StoresTvw.SelectionBackColor = System.Drawing.Color.White
        Me.StoresTvw.ShowLines = False
        Me.StoresTvw.Size = New System.Drawing.Size(184, 446)
        Me.StoresTvw.TabIndex = 0
        Me.StoresTvw.UseExplorerTheme = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Teal
        Me.Label2.Location = New System.Drawing.Point(0, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(5, 5, 0, 3)
        Me.Label2.Size = New System.Drawing.Size(61, 28)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Stores"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Teal
        Me.Label1.Location = New System.Drawing.Point(0, 145)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(0, 5, 0, 3)
        Me.Label1.Size = New System.Drawing.Size(91, 28)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Parameters"
        '
        'ConfigurationSectionPnl
        '
        Me.ConfigurationSectionPnl.AutoSize = True
        Me.ConfigurationSectionPnl.ColumnCount = 1
        Me.ConfigurationSectionPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ConfigurationSectionPnl.Controls.Add(Me.ConfigsTipPnl, 0, 1)
        Me.ConfigurationSectionPnl.Controls.Add(Me.ConfigurationsPnl, 0, 2)
        Me.ConfigurationSectionPnl.Controls.Add(Me.ConfigurationsLbl, 0, 0)
        Me.ConfigurationSectionPnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.ConfigurationSectionPnl.Location = New System.Drawing.Point(0, 5)
        Me.ConfigurationSectionPnl.Name = "ConfigurationSectionPnl"
        Me.ConfigurationSectionPnl.RowCount = 3
        Me.ConfigurationSectionPnl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ConfigurationSectionPnl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ConfigurationSectionPnl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ConfigurationSectionPnl.Size = New System.Drawing.Size(705, 140)
        Me.ConfigurationSectionPnl.TabIndex = 13
        '
        'ConfigsTipPnl
        '
        Me.ConfigsTipPnl.AutoSize = True
        Me.ConfigsTipPnl.BackColor = System.Drawing.Color.AliceBlue
        Me.ConfigsTipPnl.ColumnCount = 3
        Me.ConfigsTipPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.ConfigsTipPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ConfigsTipPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ConfigsTipPnl.Controls.Add(Me.FlowLayoutPanel3, 2, 0)
        Me.ConfigsTipPnl.Controls.Add(Me.PictureBox2, 1, 0)
        Me.ConfigsTipPnl.Controls.Add(Me.Panel2, 0, 0)
        Me.ConfigsTipPnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.ConfigsTipPnl.Location = New System.Drawing.Point(0, 33)
        Me.ConfigsTipPnl.Margin = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.ConfigsTipPnl.Name = "ConfigsTipPnl"
        Me.ConfigsTipPnl.RowCount = 1
        Me.ConfigsTipPnl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ConfigsTipPnl.Size = New System.Drawing.Size(705, 36)
        Me.ConfigsTipPnl.TabIndex = 12
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.AutoSize = True
        Me.FlowLayoutPanel3.Controls.Add(Me.Label4)
        Me.FlowLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(23, 0)
        Me.FlowLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Padding = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(682, 36)
        Me.FlowLayoutPanel3.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel3.SetFlowBreak(Me.Label4, True)
        Me.Label4.ForeColor = System.Drawing.Color.Teal
        Me.Label4.Location = New System.Drawing.Point(0, 5)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(607, 26)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = resources.GetString("Label4.Text")
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.Information
        Me.PictureBox2.Location = New System.Drawing.Point(7, 3)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 31
        Me.PictureBox2.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.AutoSize = True
        Me.Panel2.BackColor = System.Drawing.Color.Teal
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(4, 36)
        Me.Panel2.TabIndex = 32
        '
        'ConfigurationsPnl
        '
        Me.ConfigurationsPnl.AutoSize = True
        Me.ConfigurationsPnl.Controls.Add(Me.ParametersStatusLbl)
        Me.ConfigurationsPnl.Controls.Add(Me.ConfigurationsCB)
        Me.ConfigurationsPnl.Controls.Add(Me.EditConfigurationsLbl)
        Me.ConfigurationsPnl.Controls.Add(Me.Label5)
        Me.ConfigurationsPnl.Controls.Add(Me.ImportConfigLlbl)
        Me.ConfigurationsPnl.Controls.Add(Me.ShowConfigurationsCbX)
        Me.ConfigurationsPnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.ConfigurationsPnl.Location = New System.Drawing.Point(3, 72)
        Me.ConfigurationsPnl.Name = "ConfigurationsPnl"
        Me.ConfigurationsPnl.Padding = New System.Windows.Forms.Padding(0, 3, 0, 15)
        Me.ConfigurationsPnl.Size = New System.Drawing.Size(699, 65)
        Me.ConfigurationsPnl.TabIndex = 11
        '
        'ParametersStatusLbl
        '
        Me.ParametersStatusLbl.AutoSize = True
        Me.ParametersStatusLbl.Location = New System.Drawing.Point(3, 6)
        Me.ParametersStatusLbl.Margin = New System.Windows.Forms.Padding(3, 3, 0, 0)
        Me.ParametersStatusLbl.Name = "ParametersStatusLbl"
        Me.ParametersStatusLbl.Size = New System.Drawing.Size(126, 13)
        Me.ParametersStatusLbl.TabIndex = 0
        Me.ParametersStatusLbl.Text = "No Configuration Defined"
        '
        'ConfigurationsCB
        '
        Me.ConfigurationsCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ConfigurationsCB.FormattingEnabled = True
        Me.ConfigurationsCB.Location = New System.Drawing.Point(132, 3)
        Me.ConfigurationsCB.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.ConfigurationsCB.Name = "ConfigurationsCB"
        Me.ConfigurationsCB.Size = New System.Drawing.Size(155, 21)
        Me.ConfigurationsCB.TabIndex = 2
        '
        'EditConfigurationsLbl
        '
        Me.EditConfigurationsLbl.AutoSize = True
        Me.EditConfigurationsLbl.LinkColor = System.Drawing.Color.Teal
        Me.EditConfigurationsLbl.Location = New System.Drawing.Point(290, 6)
        Me.EditConfigurationsLbl.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.EditConfigurationsLbl.Name = "EditConfigurationsLbl"
        Me.EditConfigurationsLbl.Size = New System.Drawing.Size(38, 13)
        Me.EditConfigurationsLbl.TabIndex = 1
        Me.EditConfigurationsLbl.TabStop = True
        Me.EditConfigurationsLbl.Text = "Create"
        '
        'ShowConfigurationsCbX
        '
        Me.ShowConfigurationsCbX.AutoSize = True
        Me.ShowConfigurationsCbX.Location = New System.Drawing.Point(3, 30)
        Me.ShowConfigurationsCbX.Name = "ShowConfigurationsCbX"
        Me.ShowConfigurationsCbX.Size = New System.Drawing.Size(244, 17)
        Me.ShowConfigurationsCbX.TabIndex = 3
        Me.ShowConfigurationsCbX.Text = "Allow Users to Toggle Between Configurations"
        Me.ShowConfigurationsCbX.UseVisualStyleBackColor = True
        '
        'ImportConfigLlbl
        '
        Me.ImportConfigLlbl.AutoSize = True
        Me.ConfigurationsPnl.SetFlowBreak(Me.ImportConfigLlbl, True)
        Me.ImportConfigLlbl.LinkColor = System.Drawing.Color.Teal
        Me.ImportConfigLlbl.Location = New System.Drawing.Point(337, 6)
        Me.ImportConfigLlbl.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.ImportConfigLlbl.Name = "ImportConfigLlbl"
        Me.ImportConfigLlbl.Size = New System.Drawing.Size(36, 13)
        Me.ImportConfigLlbl.TabIndex = 4
        Me.ImportConfigLlbl.TabStop = True
        Me.ImportConfigLlbl.Text = "Import"
        '
        'ConfigurationsLbl
        '
        Me.ConfigurationsLbl.AutoSize = True
        Me.ConfigurationsLbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.ConfigurationsLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ConfigurationsLbl.ForeColor = System.Drawing.Color.Teal
        Me.ConfigurationsLbl.Location = New System.Drawing.Point(0, 0)
        Me.ConfigurationsLbl.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ConfigurationsLbl.Name = "ConfigurationsLbl"
        Me.ConfigurationsLbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 3)
        Me.ConfigurationsLbl.Size = New System.Drawing.Size(702, 28)
        Me.ConfigurationsLbl.TabIndex = 8
        Me.ConfigurationsLbl.Text = "Configurations"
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
        Me.ExpressionTipPnl.Location = New System.Drawing.Point(0, 399)
        Me.ExpressionTipPnl.Margin = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.ExpressionTipPnl.Name = "ExpressionTipPnl"
        Me.ExpressionTipPnl.RowCount = 1
        Me.ExpressionTipPnl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ExpressionTipPnl.Size = New System.Drawing.Size(705, 80)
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
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(682, 80)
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
        Me.Label7.Size = New System.Drawing.Size(399, 52)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = resources.GetString("Label7.Text")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.ForeColor = System.Drawing.Color.Teal
        Me.Label3.Location = New System.Drawing.Point(0, 57)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Label3.Size = New System.Drawing.Size(499, 18)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Consult the View, Source or Store documentation to learn more about supported synt" & _
    "ax for each of them."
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
        Me.Panel3.Size = New System.Drawing.Size(4, 80)
        Me.Panel3.TabIndex = 32
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(328, 6)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(9, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "|"
        '
        'ParametersStoreConfigurationUF
        '
        Me.AcceptButton = Me.OKBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(907, 517)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Icon = My.Resources.Resources.DalbeTra
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ParametersStoreConfigurationUF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Parameters Stores"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.ParametersDG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ConfigurationSectionPnl.ResumeLayout(False)
        Me.ConfigurationSectionPnl.PerformLayout()
        Me.ConfigsTipPnl.ResumeLayout(False)
        Me.ConfigsTipPnl.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel3.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ConfigurationsPnl.ResumeLayout(False)
        Me.ConfigurationsPnl.PerformLayout()
        Me.ExpressionTipPnl.ResumeLayout(False)
        Me.ExpressionTipPnl.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents ParametersDG As System.Windows.Forms.DataGridView
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents StoresTvw As TreeViewStyled
    Friend WithEvents ExpressionTipPnl As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label3 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents ConfigurationsLbl As Label
    Friend WithEvents ConfigurationsPnl As FlowLayoutPanel
    Friend WithEvents ParametersStatusLbl As Label
    Friend WithEvents EditConfigurationsLbl As LinkLabel
    Friend WithEvents ConfigsTipPnl As TableLayoutPanel
    Friend WithEvents FlowLayoutPanel3 As FlowLayoutPanel
    Friend WithEvents Label4 As Label
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents ConfigurationsCB As ReactiveComboBox
    Friend WithEvents ShowConfigurationsCbX As CheckBox
    Friend WithEvents IsSystemDGC As DataGridViewIconCheckboxColumn
    Friend WithEvents NameDGC As DataGridViewTextBoxColumn
    Friend WithEvents NullableDGC As DataGridViewCheckBoxColumn
    Friend WithEvents ExpressionDGC As DataGridViewTextBoxColumn
    Friend WithEvents ValueDGC As DataGridViewTextBoxColumn
    Friend WithEvents AllStoresCBx As CheckBox
    Friend WithEvents ConfigurationSectionPnl As TableLayoutPanel
    Friend WithEvents ImportConfigLlbl As LinkLabel
    Friend WithEvents Label5 As Label
End Class
End Namespace
