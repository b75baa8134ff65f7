Namespace DalbeTra.Api
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FileDataExportControl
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
        Me.MainTLC = New DalbeTra.Api.TablessControl()
        Me.FileTP = New System.Windows.Forms.TabPage()
        Me.MainPnl = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BrowseBtn = New System.Windows.Forms.Button()
        Me.FilePathTB = New System.Windows.Forms.TextBox()
        Me.AlwaysPromptCBx = New System.Windows.Forms.CheckBox()
        Me.FormattingTP = New System.Windows.Forms.TabPage()
        Me.OptionsPnl = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.IDMatchPreviewBtn = New System.Windows.Forms.LinkLabel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ElementCreationLbl = New System.Windows.Forms.Label()
        Me.UpdateMappingsDG = New System.Windows.Forms.DataGridView()
        Me.ViewColumnDGC = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.FormatDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.EncodingCB = New DalbeTra.Api.ReactiveComboBox()
        Me.IncludeBOMCbx = New System.Windows.Forms.CheckBox()
        Me.FilteringTP = New System.Windows.Forms.TabPage()
        Me.HonorFIltersCBx = New System.Windows.Forms.CheckBox()
        Me.TCController = New DalbeTra.Api.TablessControlTree()
        Me.MainTLC.SuspendLayout()
        Me.FileTP.SuspendLayout()
        Me.MainPnl.SuspendLayout()
        Me.FormattingTP.SuspendLayout()
        Me.OptionsPnl.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UpdateMappingsDG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FilteringTP.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainTLC
        '
        Me.MainTLC.Controls.Add(Me.FileTP)
        Me.MainTLC.Controls.Add(Me.FormattingTP)
        Me.MainTLC.Controls.Add(Me.FilteringTP)
        Me.MainTLC.DesignModeHideTab = False
        Me.MainTLC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainTLC.Location = New System.Drawing.Point(142, 0)
        Me.MainTLC.Name = "MainTLC"
        Me.MainTLC.SelectedIndex = 0
        Me.MainTLC.Size = New System.Drawing.Size(554, 403)
        Me.MainTLC.TabIndex = 29
        '
        'FileTP
        '
        Me.FileTP.BackColor = System.Drawing.SystemColors.Window
        Me.FileTP.Controls.Add(Me.MainPnl)
        Me.FileTP.Location = New System.Drawing.Point(4, 22)
        Me.FileTP.Name = "FileTP"
        Me.FileTP.Padding = New System.Windows.Forms.Padding(10)
        Me.FileTP.Size = New System.Drawing.Size(546, 377)
        Me.FileTP.TabIndex = 0
        Me.FileTP.Text = "File"
        '
        'MainPnl
        '
        Me.MainPnl.AutoSize = True
        Me.MainPnl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.MainPnl.ColumnCount = 2
        Me.MainPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.MainPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.MainPnl.Controls.Add(Me.Label3, 0, 0)
        Me.MainPnl.Controls.Add(Me.BrowseBtn, 1, 1)
        Me.MainPnl.Controls.Add(Me.FilePathTB, 0, 1)
        Me.MainPnl.Controls.Add(Me.AlwaysPromptCBx, 0, 2)
        Me.MainPnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.MainPnl.Location = New System.Drawing.Point(10, 10)
        Me.MainPnl.Name = "MainPnl"
        Me.MainPnl.RowCount = 3
        Me.MainPnl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainPnl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainPnl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainPnl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.MainPnl.Size = New System.Drawing.Size(526, 77)
        Me.MainPnl.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.MainPnl.SetColumnSpan(Me.Label3, 2)
        Me.Label3.Location = New System.Drawing.Point(0, 5)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0, 5, 3, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Save Path"
        '
        'BrowseBtn
        '
        Me.BrowseBtn.Location = New System.Drawing.Point(498, 24)
        Me.BrowseBtn.Name = "BrowseBtn"
        Me.BrowseBtn.Size = New System.Drawing.Size(25, 23)
        Me.BrowseBtn.TabIndex = 2
        Me.BrowseBtn.Text = "..."
        Me.BrowseBtn.UseVisualStyleBackColor = True
        '
        'FilePathTB
        '
        Me.FilePathTB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FilePathTB.Location = New System.Drawing.Point(3, 26)
        Me.FilePathTB.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.FilePathTB.Name = "FilePathTB"
        Me.FilePathTB.Size = New System.Drawing.Size(489, 20)
        Me.FilePathTB.TabIndex = 1
        '
        'AlwaysPromptCBx
        '
        Me.AlwaysPromptCBx.AutoSize = True
        Me.MainPnl.SetColumnSpan(Me.AlwaysPromptCBx, 2)
        Me.AlwaysPromptCBx.Location = New System.Drawing.Point(3, 60)
        Me.AlwaysPromptCBx.Margin = New System.Windows.Forms.Padding(3, 10, 0, 0)
        Me.AlwaysPromptCBx.Name = "AlwaysPromptCBx"
        Me.AlwaysPromptCBx.Size = New System.Drawing.Size(224, 17)
        Me.AlwaysPromptCBx.TabIndex = 16
        Me.AlwaysPromptCBx.Text = "Prompt for a new Save Path for each Run"
        Me.AlwaysPromptCBx.UseVisualStyleBackColor = True
        '
        'FormattingTP
        '
        Me.FormattingTP.BackColor = System.Drawing.SystemColors.Window
        Me.FormattingTP.Controls.Add(Me.OptionsPnl)
        Me.FormattingTP.Location = New System.Drawing.Point(4, 22)
        Me.FormattingTP.Margin = New System.Windows.Forms.Padding(0)
        Me.FormattingTP.Name = "FormattingTP"
        Me.FormattingTP.Padding = New System.Windows.Forms.Padding(10)
        Me.FormattingTP.Size = New System.Drawing.Size(546, 377)
        Me.FormattingTP.TabIndex = 1
        Me.FormattingTP.Text = "Formatting"
        '
        'OptionsPnl
        '
        Me.OptionsPnl.ColumnCount = 1
        Me.OptionsPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.OptionsPnl.Controls.Add(Me.TableLayoutPanel1, 0, 2)
        Me.OptionsPnl.Controls.Add(Me.ElementCreationLbl, 0, 0)
        Me.OptionsPnl.Controls.Add(Me.UpdateMappingsDG, 0, 1)
        Me.OptionsPnl.Controls.Add(Me.Label2, 0, 3)
        Me.OptionsPnl.Controls.Add(Me.EncodingCB, 0, 4)
        Me.OptionsPnl.Controls.Add(Me.IncludeBOMCbx, 0, 5)
        Me.OptionsPnl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OptionsPnl.Location = New System.Drawing.Point(10, 10)
        Me.OptionsPnl.Name = "OptionsPnl"
        Me.OptionsPnl.RowCount = 6
        Me.OptionsPnl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptionsPnl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.OptionsPnl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptionsPnl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptionsPnl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptionsPnl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptionsPnl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.OptionsPnl.Size = New System.Drawing.Size(526, 357)
        Me.OptionsPnl.TabIndex = 2
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.AliceBlue
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel2, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox1, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(5, 242)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(521, 40)
        Me.TableLayoutPanel1.TabIndex = 25
        '
        'Panel2
        '
        Me.Panel2.AutoSize = True
        Me.Panel2.BackColor = System.Drawing.Color.Teal
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(4, 40)
        Me.Panel2.TabIndex = 37
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.AutoSize = True
        Me.FlowLayoutPanel2.Controls.Add(Me.IDMatchPreviewBtn)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(23, 0)
        Me.FlowLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Padding = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(498, 40)
        Me.FlowLayoutPanel2.TabIndex = 10
        '
        'IDMatchPreviewBtn
        '
        Me.IDMatchPreviewBtn.AutoSize = True
        Me.IDMatchPreviewBtn.ForeColor = System.Drawing.Color.Teal
        Me.IDMatchPreviewBtn.LinkArea = New System.Windows.Forms.LinkArea(37, 13)
        Me.IDMatchPreviewBtn.Location = New System.Drawing.Point(3, 5)
        Me.IDMatchPreviewBtn.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.IDMatchPreviewBtn.Name = "IDMatchPreviewBtn"
        Me.IDMatchPreviewBtn.Size = New System.Drawing.Size(398, 30)
        Me.IDMatchPreviewBtn.TabIndex = 10
        Me.IDMatchPreviewBtn.TabStop = True
        Me.IDMatchPreviewBtn.Text = "Select the columns to export and the custom format to apply." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "When no column is selec" & _
    "ted, all columns are exported with default formatting." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.IDMatchPreviewBtn.UseCompatibleTextRendering = True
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
        'ElementCreationLbl
        '
        Me.ElementCreationLbl.AutoSize = True
        Me.ElementCreationLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ElementCreationLbl.Location = New System.Drawing.Point(0, 0)
        Me.ElementCreationLbl.Margin = New System.Windows.Forms.Padding(0, 0, 3, 3)
        Me.ElementCreationLbl.Name = "ElementCreationLbl"
        Me.ElementCreationLbl.Size = New System.Drawing.Size(96, 13)
        Me.ElementCreationLbl.TabIndex = 15
        Me.ElementCreationLbl.Text = "Columns Format"
        '
        'UpdateMappingsDG
        '
        Me.UpdateMappingsDG.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.UpdateMappingsDG.BackgroundColor = System.Drawing.SystemColors.Window
        Me.UpdateMappingsDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.UpdateMappingsDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ViewColumnDGC, Me.FormatDGC})
        Me.UpdateMappingsDG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UpdateMappingsDG.Location = New System.Drawing.Point(5, 19)
        Me.UpdateMappingsDG.Margin = New System.Windows.Forms.Padding(5, 3, 0, 0)
        Me.UpdateMappingsDG.Name = "UpdateMappingsDG"
        Me.UpdateMappingsDG.RowHeadersWidth = 24
        Me.UpdateMappingsDG.Size = New System.Drawing.Size(521, 223)
        Me.UpdateMappingsDG.TabIndex = 7
        '
        'ViewColumnDGC
        '
        Me.ViewColumnDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ViewColumnDGC.DataPropertyName = "ColumnName"
        Me.ViewColumnDGC.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.ViewColumnDGC.DisplayStyleForCurrentCellOnly = True
        Me.ViewColumnDGC.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ViewColumnDGC.HeaderText = "Column"
        Me.ViewColumnDGC.Name = "ViewColumnDGC"
        Me.ViewColumnDGC.Width = 48
        '
        'FormatDGC
        '
        Me.FormatDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.FormatDGC.DataPropertyName = "Format"
        Me.FormatDGC.HeaderText = "Format"
        Me.FormatDGC.Name = "FormatDGC"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(0, 289)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0, 7, 3, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Encoding"
        '
        'EncodingCB
        '
        Me.EncodingCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EncodingCB.FormattingEnabled = True
        Me.EncodingCB.Items.AddRange(New Object() {",", ";"})
        Me.EncodingCB.Location = New System.Drawing.Point(5, 310)
        Me.EncodingCB.Margin = New System.Windows.Forms.Padding(5, 3, 3, 3)
        Me.EncodingCB.Name = "EncodingCB"
        Me.EncodingCB.Size = New System.Drawing.Size(193, 21)
        Me.EncodingCB.TabIndex = 2
        '
        'IncludeBOMCbx
        '
        Me.IncludeBOMCbx.AutoSize = True
        Me.IncludeBOMCbx.Location = New System.Drawing.Point(5, 337)
        Me.IncludeBOMCbx.Margin = New System.Windows.Forms.Padding(5, 3, 3, 3)
        Me.IncludeBOMCbx.Name = "IncludeBOMCbx"
        Me.IncludeBOMCbx.Size = New System.Drawing.Size(174, 17)
        Me.IncludeBOMCbx.TabIndex = 19
        Me.IncludeBOMCbx.Text = "Include Byte Order Mark (BOM)"
        Me.IncludeBOMCbx.UseVisualStyleBackColor = True
        '
        'FilteringTP
        '
        Me.FilteringTP.BackColor = System.Drawing.SystemColors.Window
        Me.FilteringTP.Controls.Add(Me.HonorFIltersCBx)
        Me.FilteringTP.Location = New System.Drawing.Point(4, 22)
        Me.FilteringTP.Name = "FilteringTP"
        Me.FilteringTP.Padding = New System.Windows.Forms.Padding(10)
        Me.FilteringTP.Size = New System.Drawing.Size(546, 377)
        Me.FilteringTP.TabIndex = 2
        Me.FilteringTP.Text = "Filtering"
        '
        'HonorFIltersCBx
        '
        Me.HonorFIltersCBx.AutoSize = True
        Me.HonorFIltersCBx.Dock = System.Windows.Forms.DockStyle.Top
        Me.HonorFIltersCBx.Location = New System.Drawing.Point(10, 10)
        Me.HonorFIltersCBx.Margin = New System.Windows.Forms.Padding(0)
        Me.HonorFIltersCBx.Name = "HonorFIltersCBx"
        Me.HonorFIltersCBx.Size = New System.Drawing.Size(526, 17)
        Me.HonorFIltersCBx.TabIndex = 18
        Me.HonorFIltersCBx.Text = "Export only the filtered data"
        Me.HonorFIltersCBx.UseVisualStyleBackColor = True
        '
        'TCController
        '
        Me.TCController.BackColor = System.Drawing.SystemColors.Control
        Me.TCController.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TCController.Dock = System.Windows.Forms.DockStyle.Left
        Me.TCController.DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawAll
        Me.TCController.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.TCController.HighlightSelection = True
        Me.TCController.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TCController.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TCController.ItemHeight = 30
        Me.TCController.LinkedTabControl = Me.MainTLC
        Me.TCController.Location = New System.Drawing.Point(0, 0)
        Me.TCController.Name = "TCController"
        Me.TCController.RightClickedColor = System.Drawing.Color.AliceBlue
        Me.TCController.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TCController.Size = New System.Drawing.Size(142, 403)
        Me.TCController.TabIndex = 28
        Me.TCController.UseExplorerTheme = True
        '
        'FileDataExportControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.MainTLC)
        Me.Controls.Add(Me.TCController)
        Me.Name = "FileDataExportControl"
        Me.Size = New System.Drawing.Size(696, 403)
        Me.MainTLC.ResumeLayout(False)
        Me.FileTP.ResumeLayout(False)
        Me.FileTP.PerformLayout()
        Me.MainPnl.ResumeLayout(False)
        Me.MainPnl.PerformLayout()
        Me.FormattingTP.ResumeLayout(False)
        Me.OptionsPnl.ResumeLayout(False)
        Me.OptionsPnl.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpdateMappingsDG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FilteringTP.ResumeLayout(False)
        Me.FilteringTP.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OptionsPnl As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ElementCreationLbl As System.Windows.Forms.Label
    Friend WithEvents UpdateMappingsDG As System.Windows.Forms.DataGridView
    Friend WithEvents ViewColumnDGC As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents FormatDGC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents EncodingCB As DalbeTra.Api.ReactiveComboBox
    Friend WithEvents AlwaysPromptCBx As System.Windows.Forms.CheckBox
    Friend WithEvents IncludeBOMCbx As System.Windows.Forms.CheckBox
    Friend WithEvents MainPnl As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents BrowseBtn As System.Windows.Forms.Button
    Friend WithEvents FilePathTB As System.Windows.Forms.TextBox
    Friend WithEvents TCController As DalbeTra.Api.TablessControlTree
    Friend WithEvents MainTLC As DalbeTra.Api.TablessControl
    Friend WithEvents FileTP As System.Windows.Forms.TabPage
    Friend WithEvents FormattingTP As System.Windows.Forms.TabPage
    Friend WithEvents FilteringTP As System.Windows.Forms.TabPage
    Friend WithEvents HonorFIltersCBx As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents IDMatchPreviewBtn As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
End Namespace
