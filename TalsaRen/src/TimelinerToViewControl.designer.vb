<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TimelinerToViewControl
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TablessControl1 = New DalbeTra.Api.Gui.TablessControl()
        Me.MainTP = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TransferDG = New System.Windows.Forms.DataGridView()
        Me.TimelinerFieldDGC = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DatasourcePropertyDGC = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.RootsCB = New System.Windows.Forms.ComboBox()
        Me.LocationTP = New System.Windows.Forms.TabPage()
        Me.LocationML = New DalbeTra.Api.Gui.MenuLocationUC()
        Me.TCController = New DalbeTra.Api.Gui.TablessControlTree()
        Me.TablessControl1.SuspendLayout()
        Me.MainTP.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.TransferDG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LocationTP.SuspendLayout()
        Me.SuspendLayout()
        '
        'TablessControl1
        '
        Me.TablessControl1.Controls.Add(Me.MainTP)
        Me.TablessControl1.Controls.Add(Me.LocationTP)
        Me.TablessControl1.DesignModeHideTab = False
        Me.TablessControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TablessControl1.Location = New System.Drawing.Point(157, 0)
        Me.TablessControl1.Name = "TablessControl1"
        Me.TablessControl1.SelectedIndex = 0
        Me.TablessControl1.Size = New System.Drawing.Size(433, 456)
        Me.TablessControl1.TabIndex = 13
        '
        'MainTP
        '
        Me.MainTP.BackColor = System.Drawing.SystemColors.Window
        Me.MainTP.Controls.Add(Me.TableLayoutPanel1)
        Me.MainTP.Location = New System.Drawing.Point(4, 22)
        Me.MainTP.Name = "MainTP"
        Me.MainTP.Padding = New System.Windows.Forms.Padding(10)
        Me.MainTP.Size = New System.Drawing.Size(425, 430)
        Me.MainTP.TabIndex = 0
        Me.MainTP.Text = "Configuration"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label13, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TransferDG, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.RootsCB, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(10, 10)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(405, 410)
        Me.TableLayoutPanel1.TabIndex = 12
        '
        'TransferDG
        '
        Me.TransferDG.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
        Or System.Windows.Forms.AnchorStyles.Left) _
        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TransferDG.BackgroundColor = System.Drawing.SystemColors.Window
        Me.TransferDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TransferDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.TimelinerFieldDGC, Me.DatasourcePropertyDGC})
        Me.TableLayoutPanel1.SetColumnSpan(Me.TransferDG, 2)
        Me.TransferDG.Location = New System.Drawing.Point(3, 37)
        Me.TransferDG.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.TransferDG.Name = "TransferDG"
        Me.TransferDG.RowHeadersWidth = 25
        Me.TransferDG.Size = New System.Drawing.Size(399, 370)
        Me.TransferDG.TabIndex = 9
        '
        'TimelinerFieldDGC
        '
        Me.TimelinerFieldDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.TimelinerFieldDGC.DataPropertyName = "TimelinerField"
        DataGridViewCellStyle3.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.TimelinerFieldDGC.DefaultCellStyle = DataGridViewCellStyle3
        Me.TimelinerFieldDGC.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.TimelinerFieldDGC.DisplayStyleForCurrentCellOnly = True
        Me.TimelinerFieldDGC.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.TimelinerFieldDGC.HeaderText = "Timeliner Field"
        Me.TimelinerFieldDGC.Name = "TimelinerFieldDGC"
        '
        'DatasourcePropertyDGC
        '
        Me.DatasourcePropertyDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DatasourcePropertyDGC.DataPropertyName = "DataSourceProperty"
        DataGridViewCellStyle4.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.DatasourcePropertyDGC.DefaultCellStyle = DataGridViewCellStyle4
        Me.DatasourcePropertyDGC.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.DatasourcePropertyDGC.DisplayStyleForCurrentCellOnly = True
        Me.DatasourcePropertyDGC.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.DatasourcePropertyDGC.HeaderText = "View Property"
        Me.DatasourcePropertyDGC.Name = "DatasourcePropertyDGC"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(3, 8)
        Me.Label13.Margin = New System.Windows.Forms.Padding(3, 8, 3, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(108, 13)
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "Using Timeliner Root:"
        '
        'RootsCB
        '
        Me.RootsCB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RootsCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RootsCB.FormattingEnabled = True
        Me.RootsCB.Location = New System.Drawing.Point(120, 3)
        Me.RootsCB.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.RootsCB.Name = "RootsCB"
        Me.RootsCB.Size = New System.Drawing.Size(279, 21)
        Me.RootsCB.TabIndex = 11
        '
        'LocationTP
        '
        Me.LocationTP.BackColor = System.Drawing.SystemColors.Window
        Me.LocationTP.Controls.Add(Me.LocationML)
        Me.LocationTP.Location = New System.Drawing.Point(4, 22)
        Me.LocationTP.Name = "LocationTP"
        Me.LocationTP.Padding = New System.Windows.Forms.Padding(10)
        Me.LocationTP.Size = New System.Drawing.Size(425, 430)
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
        Me.LocationML.Size = New System.Drawing.Size(405, 23)
        Me.LocationML.TabIndex = 3
        '
        'TCController
        '
        Me.TCController.BackColor = System.Drawing.SystemColors.Control
        Me.TCController.Dock = System.Windows.Forms.DockStyle.Left
        Me.TCController.DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawAll
        Me.TCController.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.TCController.HighlightSelection = True
        Me.TCController.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TCController.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TCController.ItemHeight = 30
        Me.TCController.LinkedTabControl = Me.TablessControl1
        Me.TCController.Location = New System.Drawing.Point(0, 0)
        Me.TCController.Name = "TablessControlTree1"
        Me.TCController.RightClickedColor = System.Drawing.Color.AliceBlue
        Me.TCController.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TCController.Size = New System.Drawing.Size(157, 456)
        Me.TCController.TabIndex = 14
        Me.TCController.UseExplorerTheme = True
        '
        'TimelinerToViewControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TablessControl1)
        Me.Controls.Add(Me.TCController)
        Me.Name = "TimelinerToViewControl"
        Me.Size = New System.Drawing.Size(590, 456)
        Me.TablessControl1.ResumeLayout(False)
        Me.MainTP.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.TransferDG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LocationTP.ResumeLayout(False)
        Me.LocationTP.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RootsCB As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TransferDG As System.Windows.Forms.DataGridView
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TimelinerFieldDGC As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DatasourcePropertyDGC As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents TablessControl1 As DalbeTra.Api.Gui.TablessControl
    Friend WithEvents MainTP As System.Windows.Forms.TabPage
    Friend WithEvents LocationTP As System.Windows.Forms.TabPage
    Friend WithEvents TCController As DalbeTra.Api.Gui.TablessControlTree
    Friend WithEvents LocationML As DalbeTra.Api.Gui.MenuLocationUC
End Class
