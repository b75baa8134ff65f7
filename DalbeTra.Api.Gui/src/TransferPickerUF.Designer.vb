Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class TransferPickerUF
    Inherits ICancelEditForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#Region "IDisposable Support"

    Protected Overrides Sub Dispose(disposing As Boolean)
        Try
            If (disposing) Then

                If components IsNot Nothing Then
                    components.Dispose()
                End If

                Dim tabList = Me.Tabs.ToList()
                tabList.ForEach(Sub(t)
                                    t?.Dispose()
                                End Sub)

            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TransferPickerUF))
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.FiltersPnl = New System.Windows.Forms.Panel()
        Me.TransfersDG = New DalbeTra.Api.Gui.DalbeTraGridView()
        Me.NameDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TypeDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DirectionDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TransferStatuslbl = New System.Windows.Forms.Label()
        Me.CommandsTS = New System.Windows.Forms.ToolStrip()
        Me.NewBtn = New System.Windows.Forms.ToolStripButton()
        Me.EditBtn = New System.Windows.Forms.ToolStripButton()
        Me.DeleteBtn = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.UpBtn = New System.Windows.Forms.ToolStripButton()
        Me.DownBtn = New System.Windows.Forms.ToolStripButton()
        Me.TemplateSep = New System.Windows.Forms.ToolStripSeparator()
        Me.TemplateBtn = New System.Windows.Forms.ToolStripButton()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabMenuDG = New System.Windows.Forms.DataGridView()
        Me.HighlightDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ReportIconDGC = New System.Windows.Forms.DataGridViewImageColumn()
        Me.ReportTypeDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CountDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.RunBtn = New System.Windows.Forms.Button()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.PreviewBtn = New System.Windows.Forms.Button()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FiltersPnl.SuspendLayout()
        CType(Me.TransfersDG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CommandsTS.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.TabMenuDG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FiltersPnl
        '
        Me.FiltersPnl.AutoScroll = True
        Me.FiltersPnl.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel2.SetColumnSpan(Me.FiltersPnl, 5)
        Me.FiltersPnl.Controls.Add(Me.TransfersDG)
        Me.FiltersPnl.Controls.Add(Me.TransferStatuslbl)
        Me.FiltersPnl.Controls.Add(Me.CommandsTS)
        Me.FiltersPnl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FiltersPnl.Location = New System.Drawing.Point(181, 0)
        Me.FiltersPnl.Margin = New System.Windows.Forms.Padding(0)
        Me.FiltersPnl.Name = "FiltersPnl"
        Me.FiltersPnl.Padding = New System.Windows.Forms.Padding(10)
        Me.TableLayoutPanel2.SetRowSpan(Me.FiltersPnl, 2)
        Me.FiltersPnl.Size = New System.Drawing.Size(515, 382)
        Me.FiltersPnl.TabIndex = 5
        '
        'TransfersDG
        '
        Me.TransfersDG.AllowUserToAddRows = False
        Me.TransfersDG.AllowUserToDeleteRows = False
        Me.TransfersDG.AllowUserToResizeRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.TransfersDG.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.TransfersDG.BackgroundColor = System.Drawing.SystemColors.Window
        Me.TransfersDG.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TransfersDG.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleVertical
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TransfersDG.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.TransfersDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TransfersDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NameDGC, Me.TypeDGC, Me.DirectionDGC})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.Padding = New System.Windows.Forms.Padding(10, 0, 5, 0)
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TransfersDG.DefaultCellStyle = DataGridViewCellStyle5
        Me.TransfersDG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TransfersDG.EnableHeadersVisualStyles = False
        Me.TransfersDG.GridColor = System.Drawing.Color.Gainsboro
        Me.TransfersDG.Location = New System.Drawing.Point(10, 35)
        Me.TransfersDG.ManualSort = DataGridViewManualSortMode.MultipleRows
        Me.TransfersDG.Name = "TransfersDG"
        Me.TransfersDG.RaiseRestoreStateSelectionEvents = False
        Me.TransfersDG.RowHeadersVisible = False
        Me.TransfersDG.RowHeadersWidth = 25
        Me.TransfersDG.RowTemplate.Height = 35
        Me.TransfersDG.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.TransfersDG.Size = New System.Drawing.Size(495, 337)
        Me.TransfersDG.TabIndex = 18
        '
        'NameDGC
        '
        Me.NameDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.NameDGC.DataPropertyName = "TransferName"
        DataGridViewCellStyle6.Padding = New System.Windows.Forms.Padding(10, 3, 10, 3)
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.NameDGC.DefaultCellStyle = DataGridViewCellStyle6
        Me.NameDGC.HeaderText = "Name"
        Me.NameDGC.Name = "NameDGC"
        '
        'TypeDGC
        '
        Me.TypeDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.TypeDGC.DataPropertyName = "DefaultName"
        DataGridViewCellStyle7.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.TypeDGC.DefaultCellStyle = DataGridViewCellStyle7
        Me.TypeDGC.HeaderText = "Type"
        Me.TypeDGC.Name = "TypeDGC"
        Me.TypeDGC.Width = 56
        '
        'DirectionDGC
        '
        Me.DirectionDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DirectionDGC.DataPropertyName = "Direction"
        DataGridViewCellStyle8.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.DirectionDGC.DefaultCellStyle = DataGridViewCellStyle8
        Me.DirectionDGC.HeaderText = "Direction"
        Me.DirectionDGC.Name = "DirectionDGC"
        Me.DirectionDGC.ReadOnly = True
        Me.DirectionDGC.Width = 74
        '
        'TransferStatuslbl
        '
        Me.TransferStatuslbl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TransferStatuslbl.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.TransferStatuslbl.Location = New System.Drawing.Point(10, 35)
        Me.TransferStatuslbl.Name = "TransferStatuslbl"
        Me.TransferStatuslbl.Size = New System.Drawing.Size(495, 337)
        Me.TransferStatuslbl.TabIndex = 19
        Me.TransferStatuslbl.Text = "No Transfer Status"
        Me.TransferStatuslbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TransferStatuslbl.Visible = False
        '
        'CommandsTS
        '
        Me.CommandsTS.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.CommandsTS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewBtn, Me.EditBtn, Me.DeleteBtn, Me.ToolStripSeparator1, Me.UpBtn, Me.DownBtn, Me.TemplateSep, Me.TemplateBtn})
        Me.CommandsTS.Location = New System.Drawing.Point(10, 10)
        Me.CommandsTS.Name = "CommandsTS"
        Me.CommandsTS.Size = New System.Drawing.Size(495, 25)
        Me.CommandsTS.TabIndex = 17
        '
        'NewBtn
        '
        Me.NewBtn.Image = My.Resources.Resources.Add
        Me.NewBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NewBtn.Name = "NewBtn"
        Me.NewBtn.Size = New System.Drawing.Size(95, 22)
        Me.NewBtn.Text = "New Transfer"
        '
        'EditBtn
        '
        Me.EditBtn.Enabled = False
        Me.EditBtn.Image = My.Resources.Resources.Edit
        Me.EditBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EditBtn.Name = "EditBtn"
        Me.EditBtn.Size = New System.Drawing.Size(47, 22)
        Me.EditBtn.Text = "Edit"
        '
        'DeleteBtn
        '
        Me.DeleteBtn.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.DeleteBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DeleteBtn.Enabled = False
        Me.DeleteBtn.Image = My.Resources.Resources.Delete_Hot
        Me.DeleteBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DeleteBtn.Name = "DeleteBtn"
        Me.DeleteBtn.Size = New System.Drawing.Size(23, 22)
        Me.DeleteBtn.Text = "Delete"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'UpBtn
        '
        Me.UpBtn.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.UpBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.UpBtn.Enabled = False
        Me.UpBtn.Image = My.Resources.Resources.Up
        Me.UpBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.UpBtn.Name = "UpBtn"
        Me.UpBtn.Size = New System.Drawing.Size(23, 22)
        Me.UpBtn.Text = "Move Up"
        '
        'DownBtn
        '
        Me.DownBtn.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.DownBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DownBtn.Enabled = False
        Me.DownBtn.Image = My.Resources.Resources.Down
        Me.DownBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DownBtn.Name = "DownBtn"
        Me.DownBtn.Size = New System.Drawing.Size(23, 22)
        Me.DownBtn.Text = "Move Down"
        '
        'TemplateSep
        '
        Me.TemplateSep.Name = "TemplateSep"
        Me.TemplateSep.Size = New System.Drawing.Size(6, 25)
        Me.TemplateSep.Visible = False
        '
        'TemplateBtn
        '
        Me.TemplateBtn.Enabled = False
        Me.TemplateBtn.Image = My.Resources.Resources.FileDownload
        Me.TemplateBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TemplateBtn.Name = "TemplateBtn"
        Me.TemplateBtn.Size = New System.Drawing.Size(132, 22)
        Me.TemplateBtn.Text = "Download Template"
        Me.TemplateBtn.Visible = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel2.ColumnCount = 6
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 181.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.TabMenuDG, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.FiltersPnl, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.OKBtn, 4, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.RunBtn, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.CancelBtn, 5, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.PreviewBtn, 2, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(696, 415)
        Me.TableLayoutPanel2.TabIndex = 20
        '
        'TabMenuDG
        '
        Me.TabMenuDG.AllowUserToAddRows = False
        Me.TabMenuDG.AllowUserToDeleteRows = False
        Me.TabMenuDG.AllowUserToResizeColumns = False
        Me.TabMenuDG.AllowUserToResizeRows = False
        Me.TabMenuDG.BackgroundColor = System.Drawing.SystemColors.Control
        Me.TabMenuDG.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TabMenuDG.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.TabMenuDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TabMenuDG.ColumnHeadersVisible = False
        Me.TabMenuDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.HighlightDGC, Me.ReportIconDGC, Me.ReportTypeDGC, Me.CountDGC})
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TabMenuDG.DefaultCellStyle = DataGridViewCellStyle9
        Me.TabMenuDG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabMenuDG.Location = New System.Drawing.Point(0, 39)
        Me.TabMenuDG.Margin = New System.Windows.Forms.Padding(0)
        Me.TabMenuDG.Name = "TabMenuDG"
        Me.TabMenuDG.RowHeadersVisible = False
        Me.TabMenuDG.RowTemplate.Height = 40
        Me.TabMenuDG.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.TabMenuDG.Size = New System.Drawing.Size(181, 343)
        Me.TabMenuDG.TabIndex = 4
        '
        'HighlightDGC
        '
        Me.HighlightDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.Teal
        Me.HighlightDGC.DefaultCellStyle = DataGridViewCellStyle4
        Me.HighlightDGC.HeaderText = ""
        Me.HighlightDGC.MinimumWidth = 4
        Me.HighlightDGC.Name = "HighlightDGC"
        Me.HighlightDGC.Width = 4
        '
        'ReportIconDGC
        '
        Me.ReportIconDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.ReportIconDGC.DataPropertyName = "Image"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.NullValue = resources.GetObject("DataGridViewCellStyle2.NullValue")
        DataGridViewCellStyle2.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.ReportIconDGC.DefaultCellStyle = DataGridViewCellStyle2
        Me.ReportIconDGC.HeaderText = ""
        Me.ReportIconDGC.Name = "ReportIconDGC"
        Me.ReportIconDGC.Width = 21
        '
        'ReportTypeDGC
        '
        Me.ReportTypeDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ReportTypeDGC.DataPropertyName = "Name"
        DataGridViewCellStyle10.Padding = New System.Windows.Forms.Padding(5, 0, 10, 0)
        Me.ReportTypeDGC.DefaultCellStyle = DataGridViewCellStyle10
        Me.ReportTypeDGC.HeaderText = "ReportType"
        Me.ReportTypeDGC.Name = "ReportTypeDGC"
        Me.ReportTypeDGC.ReadOnly = True
        '
        'CountDGC
        '
        Me.CountDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.CountDGC.DataPropertyName = "Count"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.Gray
        DataGridViewCellStyle12.Format = "0;0;#"
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.Color.Gray
        Me.CountDGC.DefaultCellStyle = DataGridViewCellStyle12
        Me.CountDGC.HeaderText = "Count"
        Me.CountDGC.Name = "CountDGC"
        Me.CountDGC.ReadOnly = True
        Me.CountDGC.Width = 5
        '
        'OKBtn
        '
        Me.OKBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBtn.Location = New System.Drawing.Point(537, 387)
        Me.OKBtn.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 1
        Me.OKBtn.Text = "&OK"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'RunBtn
        '
        Me.RunBtn.Enabled = False
        Me.RunBtn.Location = New System.Drawing.Point(439, 387)
        Me.RunBtn.Margin = New System.Windows.Forms.Padding(3, 5, 20, 5)
        Me.RunBtn.Name = "RunBtn"
        Me.RunBtn.Size = New System.Drawing.Size(75, 23)
        Me.RunBtn.TabIndex = 2
        Me.RunBtn.Text = "&Run"
        Me.RunBtn.UseVisualStyleBackColor = True
        '
        'CancelBtn
        '
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Location = New System.Drawing.Point(618, 387)
        Me.CancelBtn.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 0
        Me.CancelBtn.Text = "&Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'PreviewBtn
        '
        Me.PreviewBtn.Enabled = False
        Me.PreviewBtn.Location = New System.Drawing.Point(358, 387)
        Me.PreviewBtn.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.PreviewBtn.Name = "PreviewBtn"
        Me.PreviewBtn.Size = New System.Drawing.Size(75, 23)
        Me.PreviewBtn.TabIndex = 3
        Me.PreviewBtn.Text = "&Preview"
        Me.PreviewBtn.UseVisualStyleBackColor = True
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "Name"
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.WindowText
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridViewTextBoxColumn1.HeaderText = "ReportType"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "Count"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridViewTextBoxColumn2.HeaderText = "Count"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 20
        '
        'TransferPickerUF
        '
        Me.AcceptButton = Me.OKBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(696, 415)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Icon = My.Resources.Resources.DalbeTra
        Me.Name = "TransferPickerUF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Data Transfers"
        Me.FiltersPnl.ResumeLayout(False)
        Me.FiltersPnl.PerformLayout()
        CType(Me.TransfersDG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CommandsTS.ResumeLayout(False)
        Me.CommandsTS.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.TabMenuDG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FiltersPnl As System.Windows.Forms.Panel
    Friend WithEvents TransfersDG As DalbeTra.Api.Gui.DalbeTraGridView
    Friend WithEvents CommandsTS As System.Windows.Forms.ToolStrip
    Friend WithEvents NewBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents EditBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents DeleteBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents UpBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents DownBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents RunBtn As System.Windows.Forms.Button
    Friend WithEvents TabMenuDG As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NameDGC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TypeDGC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DirectionDGC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents TransferStatuslbl As System.Windows.Forms.Label
    Friend WithEvents PreviewBtn As Button
    Friend WithEvents TemplateSep As ToolStripSeparator
    Friend WithEvents TemplateBtn As ToolStripButton
    Friend WithEvents HighlightDGC As DataGridViewTextBoxColumn
    Friend WithEvents ReportIconDGC As DataGridViewImageColumn
    Friend WithEvents ReportTypeDGC As DataGridViewTextBoxColumn
    Friend WithEvents CountDGC As DataGridViewTextBoxColumn
End Class
End Namespace
