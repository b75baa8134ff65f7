<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ViewToSetsControl
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ViewToSetsControl))
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TablessControl1 = New DalbeTra.Api.Gui.TablessControl()
        Me.ConfigTP = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.HonorFIltersCBx = New System.Windows.Forms.CheckBox()
        Me.NamingFieldCB = New System.Windows.Forms.ComboBox()
        Me.RootNameTB = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupingFieldsDG = New System.Windows.Forms.DataGridView()
        Me.FieldDGC = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.MoveDGC = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DeleteDGC = New System.Windows.Forms.DataGridViewImageColumn()
        Me.GroupbyCBx = New System.Windows.Forms.CheckBox()
        Me.PrefixTB = New System.Windows.Forms.TextBox()
        Me.SuffixTB = New System.Windows.Forms.MaskedTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LocationTP = New System.Windows.Forms.TabPage()
        Me.LocationML = New DalbeTra.Api.Gui.MenuLocationUC()
        Me.MainTCT = New DalbeTra.Api.Gui.TablessControlTree()
        Me.TablessControl1.SuspendLayout()
        Me.ConfigTP.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.GroupingFieldsDG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LocationTP.SuspendLayout()
        Me.SuspendLayout()
        '
        'TablessControl1
        '
        Me.TablessControl1.Controls.Add(Me.ConfigTP)
        Me.TablessControl1.Controls.Add(Me.LocationTP)
        Me.TablessControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TablessControl1.Location = New System.Drawing.Point(145, 0)
        Me.TablessControl1.Name = "TablessControl1"
        Me.TablessControl1.SelectedIndex = 0
        Me.TablessControl1.Size = New System.Drawing.Size(540, 494)
        Me.TablessControl1.TabIndex = 1
        '
        'ConfigTP
        '
        Me.ConfigTP.BackColor = System.Drawing.SystemColors.Window
        Me.ConfigTP.Controls.Add(Me.TableLayoutPanel1)
        Me.ConfigTP.Location = New System.Drawing.Point(0, 0)
        Me.ConfigTP.Name = "ConfigTP"
        Me.ConfigTP.Padding = New System.Windows.Forms.Padding(10)
        Me.ConfigTP.Size = New System.Drawing.Size(540, 494)
        Me.ConfigTP.TabIndex = 0
        Me.ConfigTP.Text = "Configuration"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 73.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.HonorFIltersCBx, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.NamingFieldCB, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.RootNameTB, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupingFieldsDG, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupbyCBx, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.PrefixTB, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.SuffixTB, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(10, 10)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(520, 474)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'HonorFIltersCBx
        '
        Me.HonorFIltersCBx.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.HonorFIltersCBx, 3)
        Me.HonorFIltersCBx.Location = New System.Drawing.Point(3, 447)
        Me.HonorFIltersCBx.Margin = New System.Windows.Forms.Padding(3, 10, 3, 10)
        Me.HonorFIltersCBx.Name = "HonorFIltersCBx"
        Me.HonorFIltersCBx.Size = New System.Drawing.Size(179, 17)
        Me.HonorFIltersCBx.TabIndex = 18
        Me.HonorFIltersCBx.Text = "Export only data currently filtered"
        Me.HonorFIltersCBx.UseVisualStyleBackColor = True
        '
        'NamingFieldCB
        '
        Me.NamingFieldCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NamingFieldCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.NamingFieldCB.FormattingEnabled = True
        Me.NamingFieldCB.Location = New System.Drawing.Point(149, 69)
        Me.NamingFieldCB.Name = "NamingFieldCB"
        Me.NamingFieldCB.Size = New System.Drawing.Size(292, 21)
        Me.NamingFieldCB.TabIndex = 15
        '
        'RootNameTB
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.RootNameTB, 3)
        Me.RootNameTB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RootNameTB.Location = New System.Drawing.Point(76, 3)
        Me.RootNameTB.MaximumSize = New System.Drawing.Size(200, 50)
        Me.RootNameTB.Name = "RootNameTB"
        Me.RootNameTB.Size = New System.Drawing.Size(200, 20)
        Me.RootNameTB.TabIndex = 13
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 26)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Folder Name"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label4.Location = New System.Drawing.Point(447, 54)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Suffix"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label5.Location = New System.Drawing.Point(149, 54)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(25, 12)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Field"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label3.Location = New System.Drawing.Point(76, 54)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Prefix"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(15, 66)
        Me.Label2.Margin = New System.Windows.Forms.Padding(15, 0, 3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 27)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Naming"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupingFieldsDG
        '
        Me.GroupingFieldsDG.AllowDrop = True
        Me.GroupingFieldsDG.AllowUserToResizeColumns = False
        Me.GroupingFieldsDG.AllowUserToResizeRows = False
        Me.GroupingFieldsDG.BackgroundColor = System.Drawing.SystemColors.Window
        Me.GroupingFieldsDG.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.GroupingFieldsDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GroupingFieldsDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FieldDGC, Me.MoveDGC, Me.DeleteDGC})
        Me.TableLayoutPanel1.SetColumnSpan(Me.GroupingFieldsDG, 4)
        Me.GroupingFieldsDG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupingFieldsDG.Location = New System.Drawing.Point(18, 131)
        Me.GroupingFieldsDG.Margin = New System.Windows.Forms.Padding(18, 3, 3, 3)
        Me.GroupingFieldsDG.Name = "GroupingFieldsDG"
        Me.GroupingFieldsDG.RowHeadersVisible = False
        Me.GroupingFieldsDG.RowHeadersWidth = 25
        Me.GroupingFieldsDG.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GroupingFieldsDG.Size = New System.Drawing.Size(499, 303)
        Me.GroupingFieldsDG.TabIndex = 17
        Me.GroupingFieldsDG.Visible = False
        '
        'FieldDGC
        '
        Me.FieldDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.FieldDGC.DataPropertyName = "NamingField"
        Me.FieldDGC.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.FieldDGC.DisplayStyleForCurrentCellOnly = True
        Me.FieldDGC.HeaderText = "Field"
        Me.FieldDGC.Name = "FieldDGC"
        '
        'MoveDGC
        '
        Me.MoveDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.NullValue = CType(resources.GetObject("DataGridViewCellStyle1.NullValue"), Object)
        DataGridViewCellStyle1.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.MoveDGC.DefaultCellStyle = DataGridViewCellStyle1
        Me.MoveDGC.HeaderText = ""
        Me.MoveDGC.Name = "MoveDGC"
        Me.MoveDGC.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.MoveDGC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.MoveDGC.Width = 21
        '
        'DeleteDGC
        '
        Me.DeleteDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.NullValue = CType(resources.GetObject("DataGridViewCellStyle2.NullValue"), Object)
        DataGridViewCellStyle2.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.DeleteDGC.DefaultCellStyle = DataGridViewCellStyle2
        Me.DeleteDGC.HeaderText = ""
        Me.DeleteDGC.Name = "DeleteDGC"
        Me.DeleteDGC.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DeleteDGC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DeleteDGC.Width = 21
        '
        'GroupbyCBx
        '
        Me.GroupbyCBx.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.GroupbyCBx, 2)
        Me.GroupbyCBx.Location = New System.Drawing.Point(18, 108)
        Me.GroupbyCBx.Margin = New System.Windows.Forms.Padding(18, 15, 3, 3)
        Me.GroupbyCBx.Name = "GroupbyCBx"
        Me.GroupbyCBx.Size = New System.Drawing.Size(79, 17)
        Me.GroupbyCBx.TabIndex = 16
        Me.GroupbyCBx.Text = "Group Sets"
        Me.GroupbyCBx.UseVisualStyleBackColor = True
        '
        'PrefixTB
        '
        Me.PrefixTB.Location = New System.Drawing.Point(76, 69)
        Me.PrefixTB.Name = "PrefixTB"
        Me.PrefixTB.Size = New System.Drawing.Size(67, 20)
        Me.PrefixTB.TabIndex = 18
        '
        'SuffixTB
        '
        Me.SuffixTB.Location = New System.Drawing.Point(447, 69)
        Me.SuffixTB.Name = "SuffixTB"
        Me.SuffixTB.Size = New System.Drawing.Size(70, 20)
        Me.SuffixTB.TabIndex = 19
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(3, 36)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3, 10, 3, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 13)
        Me.Label6.TabIndex = 20
        Me.Label6.Text = "Sets"
        '
        'LocationTP
        '
        Me.LocationTP.BackColor = System.Drawing.SystemColors.Window
        Me.LocationTP.Controls.Add(Me.LocationML)
        Me.LocationTP.Location = New System.Drawing.Point(0, 0)
        Me.LocationTP.Name = "LocationTP"
        Me.LocationTP.Padding = New System.Windows.Forms.Padding(10)
        Me.LocationTP.Size = New System.Drawing.Size(540, 494)
        Me.LocationTP.TabIndex = 1
        Me.LocationTP.Text = "Menu Location"
        '
        'LocationML
        '
        Me.LocationML.AutoSize = True
        Me.LocationML.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.LocationML.Dock = System.Windows.Forms.DockStyle.Top
        Me.LocationML.Location = New System.Drawing.Point(10, 10)
        Me.LocationML.Name = "LocationML"
        Me.LocationML.Size = New System.Drawing.Size(520, 23)
        Me.LocationML.TabIndex = 5
        '
        'MainTCT
        '
        Me.MainTCT.BackColor = System.Drawing.SystemColors.Control
        Me.MainTCT.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.MainTCT.Dock = System.Windows.Forms.DockStyle.Left
        Me.MainTCT.DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawAll
        Me.MainTCT.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.MainTCT.HighlightSelection = True
        Me.MainTCT.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MainTCT.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.MainTCT.ItemHeight = 30
        Me.MainTCT.LinkedTabControl = Me.TablessControl1
        Me.MainTCT.Location = New System.Drawing.Point(0, 0)
        Me.MainTCT.Name = "MainTCT"
        Me.MainTCT.RightClickedColor = System.Drawing.Color.AliceBlue
        Me.MainTCT.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MainTCT.Size = New System.Drawing.Size(145, 494)
        Me.MainTCT.TabIndex = 12
        Me.MainTCT.UseExplorerTheme = True
        '
        'ViewToSetsControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TablessControl1)
        Me.Controls.Add(Me.MainTCT)
        Me.Name = "ViewToSetsControl"
        Me.Size = New System.Drawing.Size(685, 494)
        Me.TablessControl1.ResumeLayout(False)
        Me.ConfigTP.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.GroupingFieldsDG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LocationTP.ResumeLayout(False)
        Me.LocationTP.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents RootNameTB As TextBox
    Friend WithEvents NamingFieldCB As ComboBox
    Friend WithEvents GroupingFieldsDG As DataGridView
    Friend WithEvents GroupbyCBx As CheckBox
    Friend WithEvents FieldDGC As DataGridViewComboBoxColumn
    Friend WithEvents MoveDGC As DataGridViewImageColumn
    Friend WithEvents DeleteDGC As DataGridViewImageColumn
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents PrefixTB As TextBox
    Friend WithEvents SuffixTB As MaskedTextBox
    Friend WithEvents HonorFIltersCBx As CheckBox
    Friend WithEvents Label6 As Label
    Friend WithEvents TablessControl1 As DalbeTra.Api.Gui.TablessControl
    Friend WithEvents ConfigTP As TabPage
    Friend WithEvents LocationTP As TabPage
    Friend WithEvents MainTCT As DalbeTra.Api.Gui.TablessControlTree
    Friend WithEvents LocationML As DalbeTra.Api.Gui.MenuLocationUC
End Class
