Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class EditSequenceUF
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.ControlsPanel = New System.Windows.Forms.Panel()
        Me.MainSC = New System.Windows.Forms.SplitContainer()
        Me.SequenceDG = New DalbeTra.Api.Gui.DalbeTraGridView()
        Me.RecordDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RefValueDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SummaryDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ValueDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MainTS = New DalbeTra.Api.Gui.ToolStripQuickAccess()
        Me.RemoveBtn = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BottomBtn = New System.Windows.Forms.ToolStripButton()
        Me.DownBtn = New System.Windows.Forms.ToolStripButton()
        Me.UpBtn = New System.Windows.Forms.ToolStripButton()
        Me.TopBtn = New System.Windows.Forms.ToolStripButton()
        Me.EditSequenceBtn = New System.Windows.Forms.ToolStripButton()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.SummaryMethodHeaderLbl = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.SummaryValueTb = New System.Windows.Forms.Label()
        Me.SummaryTLyt = New System.Windows.Forms.TableLayoutPanel()
        Me.RefPropertyCb = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.SummaryPropertyCb = New System.Windows.Forms.ComboBox()
        Me.SummaryMethodCb = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ValueTb = New System.Windows.Forms.TextBox()
        Me.NumberingCb = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PositionCb = New System.Windows.Forms.ComboBox()
        Me.DigitsNud = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.SeparatorTb = New System.Windows.Forms.TextBox()
        Me.StartNud = New System.Windows.Forms.NumericUpDown()
        Me.SpacerPnl = New System.Windows.Forms.Panel()
        Me.PivotEditWarningPnlContainer = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PivotEditWarningPnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PivotWarningTerminateBtn = New System.Windows.Forms.LinkLabel()
        Me.ClosePanelBtn = New DalbeTra.Api.Gui.HoverButton()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.SelectionTipPnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PropertyHeaderLbl = New System.Windows.Forms.Label()
        Me.EditInfoPnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.ControlsPanel.SuspendLayout()
        CType(Me.MainSC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainSC.Panel1.SuspendLayout()
        Me.MainSC.Panel2.SuspendLayout()
        Me.MainSC.SuspendLayout()
        CType(Me.SequenceDG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainTS.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.SummaryTLyt.SuspendLayout()
        CType(Me.DigitsNud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StartNud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PivotEditWarningPnlContainer.SuspendLayout()
        Me.PivotEditWarningPnl.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SelectionTipPnl.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.EditInfoPnl.SuspendLayout()
        Me.SuspendLayout()
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.Controls.Add(Me.CancelBtn)
        Me.FlowLayoutPanel1.Controls.Add(Me.OKBtn)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 442)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(602, 29)
        Me.FlowLayoutPanel1.TabIndex = 22
        '
        'CancelBtn
        '
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Dock = System.Windows.Forms.DockStyle.Right
        Me.CancelBtn.Location = New System.Drawing.Point(524, 3)
        Me.CancelBtn.MaximumSize = New System.Drawing.Size(75, 23)
        Me.CancelBtn.MinimumSize = New System.Drawing.Size(75, 23)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 2
        Me.CancelBtn.Text = "&Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'OKBtn
        '
        Me.OKBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBtn.Dock = System.Windows.Forms.DockStyle.Right
        Me.OKBtn.Location = New System.Drawing.Point(443, 3)
        Me.OKBtn.MaximumSize = New System.Drawing.Size(75, 23)
        Me.OKBtn.MinimumSize = New System.Drawing.Size(75, 23)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 0
        Me.OKBtn.Text = "&Set"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'ControlsPanel
        '
        Me.ControlsPanel.AutoScroll = True
        Me.ControlsPanel.AutoSize = True
        Me.ControlsPanel.BackColor = System.Drawing.SystemColors.Window
        Me.ControlsPanel.Controls.Add(Me.MainSC)
        Me.ControlsPanel.Controls.Add(Me.SpacerPnl)
        Me.ControlsPanel.Controls.Add(Me.PivotEditWarningPnlContainer)
        Me.ControlsPanel.Controls.Add(Me.TableLayoutPanel1)
        Me.ControlsPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ControlsPanel.Location = New System.Drawing.Point(0, 51)
        Me.ControlsPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.ControlsPanel.Name = "ControlsPanel"
        Me.ControlsPanel.Padding = New System.Windows.Forms.Padding(10)
        Me.ControlsPanel.Size = New System.Drawing.Size(602, 391)
        Me.ControlsPanel.TabIndex = 21
        '
        'MainSC
        '
        Me.MainSC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainSC.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.MainSC.Location = New System.Drawing.Point(10, 10)
        Me.MainSC.Margin = New System.Windows.Forms.Padding(0)
        Me.MainSC.Name = "MainSC"
        '
        'MainSC.Panel1
        '
        Me.MainSC.Panel1.Controls.Add(Me.SequenceDG)
        Me.MainSC.Panel1.Controls.Add(Me.MainTS)
        Me.MainSC.Panel1.Controls.Add(Me.FlowLayoutPanel2)
        '
        'MainSC.Panel2
        '
        Me.MainSC.Panel2.Controls.Add(Me.SummaryTLyt)
        Me.MainSC.Size = New System.Drawing.Size(582, 284)
        Me.MainSC.SplitterDistance = 357
        Me.MainSC.TabIndex = 9
        '
        'SequenceDG
        '
        Me.SequenceDG.AllowUserToAddRows = False
        Me.SequenceDG.AllowUserToOrderColumns = True
        Me.SequenceDG.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.SequenceDG.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.SequenceDG.BackgroundColor = System.Drawing.SystemColors.Window
        Me.SequenceDG.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SequenceDG.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleVertical
        Me.SequenceDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.SequenceDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.RecordDGC, Me.RefValueDGC, Me.SummaryDGC, Me.ValueDGC})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.Padding = New System.Windows.Forms.Padding(10, 0, 5, 0)
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SequenceDG.DefaultCellStyle = DataGridViewCellStyle2
        Me.SequenceDG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SequenceDG.GridColor = System.Drawing.Color.Gainsboro
        Me.SequenceDG.Location = New System.Drawing.Point(0, 25)
        Me.SequenceDG.ManualSort = DataGridViewManualSortMode.MultipleRows
        Me.SequenceDG.Name = "SequenceDG"
        Me.SequenceDG.RaiseRestoreStateSelectionEvents = False
        Me.SequenceDG.ReadOnly = True
        Me.SequenceDG.RowHeadersVisible = False
        Me.SequenceDG.RowHeadersWidth = 25
        DataGridViewCellStyle3.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.SequenceDG.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.SequenceDG.RowTemplate.Height = 30
        Me.SequenceDG.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.SequenceDG.Size = New System.Drawing.Size(357, 238)
        Me.SequenceDG.TabIndex = 4
        '
        'RecordDGC
        '
        Me.RecordDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.RecordDGC.DataPropertyName = "RowId"
        Me.RecordDGC.HeaderText = "Record Id"
        Me.RecordDGC.Name = "RecordDGC"
        Me.RecordDGC.ReadOnly = True
        Me.RecordDGC.Width = 88
        '
        'RefValueDGC
        '
        Me.RefValueDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.RefValueDGC.DataPropertyName = "ReferenceValue"
        Me.RefValueDGC.HeaderText = "Reference"
        Me.RefValueDGC.Name = "RefValueDGC"
        Me.RefValueDGC.ReadOnly = True
        Me.RefValueDGC.Visible = False
        '
        'SummaryDGC
        '
        Me.SummaryDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.SummaryDGC.DataPropertyName = "InfoValue"
        Me.SummaryDGC.HeaderText = "Summary"
        Me.SummaryDGC.Name = "SummaryDGC"
        Me.SummaryDGC.ReadOnly = True
        Me.SummaryDGC.Visible = False
        '
        'ValueDGC
        '
        Me.ValueDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ValueDGC.DataPropertyName = "NewValue"
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValueDGC.DefaultCellStyle = DataGridViewCellStyle4
        Me.ValueDGC.HeaderText = "Sequence Value"
        Me.ValueDGC.Name = "ValueDGC"
        Me.ValueDGC.ReadOnly = True
        '
        'MainTS
        '
        Me.MainTS.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.MainTS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RemoveBtn, Me.ToolStripSeparator1, Me.BottomBtn, Me.DownBtn, Me.UpBtn, Me.TopBtn, Me.EditSequenceBtn})
        Me.MainTS.Location = New System.Drawing.Point(0, 0)
        Me.MainTS.Name = "MainTS"
        Me.MainTS.Size = New System.Drawing.Size(357, 25)
        Me.MainTS.TabIndex = 5
        Me.MainTS.Text = "ToolStrip1"
        '
        'RemoveBtn
        '
        Me.RemoveBtn.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.RemoveBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RemoveBtn.Image = Global.My.Resources.Resources.Delete_Hot
        Me.RemoveBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RemoveBtn.Name = "RemoveBtn"
        Me.RemoveBtn.Size = New System.Drawing.Size(23, 22)
        Me.RemoveBtn.Text = "Remove"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'BottomBtn
        '
        Me.BottomBtn.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BottomBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BottomBtn.Image = Global.My.Resources.Resources.Bottom
        Me.BottomBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BottomBtn.Name = "BottomBtn"
        Me.BottomBtn.Size = New System.Drawing.Size(23, 22)
        Me.BottomBtn.Text = "Bottom"
        '
        'DownBtn
        '
        Me.DownBtn.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.DownBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DownBtn.Image = Global.My.Resources.Resources.Down
        Me.DownBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DownBtn.Name = "DownBtn"
        Me.DownBtn.Size = New System.Drawing.Size(23, 22)
        Me.DownBtn.Text = "Down"
        '
        'UpBtn
        '
        Me.UpBtn.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.UpBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.UpBtn.Image = Global.My.Resources.Resources.Up
        Me.UpBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.UpBtn.Name = "UpBtn"
        Me.UpBtn.Size = New System.Drawing.Size(23, 22)
        Me.UpBtn.Text = "Up"
        '
        'TopBtn
        '
        Me.TopBtn.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TopBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TopBtn.Image = Global.My.Resources.Resources.Top
        Me.TopBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TopBtn.Name = "TopBtn"
        Me.TopBtn.Size = New System.Drawing.Size(23, 22)
        Me.TopBtn.Text = "Top"
        '
        'EditSequenceBtn
        '
        Me.EditSequenceBtn.CheckOnClick = True
        Me.EditSequenceBtn.Image = Global.My.Resources.Resources.Edit
        Me.EditSequenceBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EditSequenceBtn.Name = "EditSequenceBtn"
        Me.EditSequenceBtn.Size = New System.Drawing.Size(134, 22)
        Me.EditSequenceBtn.Text = "Configure Sequence"
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.AutoSize = True
        Me.FlowLayoutPanel2.Controls.Add(Me.SummaryMethodHeaderLbl)
        Me.FlowLayoutPanel2.Controls.Add(Me.Label9)
        Me.FlowLayoutPanel2.Controls.Add(Me.SummaryValueTb)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(0, 263)
        Me.FlowLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Padding = New System.Windows.Forms.Padding(0, 5, 0, 3)
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(357, 21)
        Me.FlowLayoutPanel2.TabIndex = 8
        '
        'SummaryMethodHeaderLbl
        '
        Me.SummaryMethodHeaderLbl.AutoSize = True
        Me.SummaryMethodHeaderLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SummaryMethodHeaderLbl.Location = New System.Drawing.Point(3, 5)
        Me.SummaryMethodHeaderLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.SummaryMethodHeaderLbl.Name = "SummaryMethodHeaderLbl"
        Me.SummaryMethodHeaderLbl.Size = New System.Drawing.Size(83, 13)
        Me.SummaryMethodHeaderLbl.TabIndex = 0
        Me.SummaryMethodHeaderLbl.Text = "Control Value"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(86, 5)
        Me.Label9.Margin = New System.Windows.Forms.Padding(0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(11, 13)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = ":"
        '
        'SummaryValueTb
        '
        Me.SummaryValueTb.AutoSize = True
        Me.SummaryValueTb.Location = New System.Drawing.Point(100, 5)
        Me.SummaryValueTb.Name = "SummaryValueTb"
        Me.SummaryValueTb.Size = New System.Drawing.Size(34, 13)
        Me.SummaryValueTb.TabIndex = 1
        Me.SummaryValueTb.Text = "Value"
        '
        'SummaryTLyt
        '
        Me.SummaryTLyt.AutoSize = True
        Me.SummaryTLyt.ColumnCount = 2
        Me.SummaryTLyt.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.SummaryTLyt.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.SummaryTLyt.Controls.Add(Me.RefPropertyCb, 1, 9)
        Me.SummaryTLyt.Controls.Add(Me.Label6, 0, 9)
        Me.SummaryTLyt.Controls.Add(Me.Label7, 0, 11)
        Me.SummaryTLyt.Controls.Add(Me.Label8, 0, 12)
        Me.SummaryTLyt.Controls.Add(Me.SummaryPropertyCb, 1, 11)
        Me.SummaryTLyt.Controls.Add(Me.SummaryMethodCb, 1, 12)
        Me.SummaryTLyt.Controls.Add(Me.Label10, 0, 5)
        Me.SummaryTLyt.Controls.Add(Me.Label2, 0, 1)
        Me.SummaryTLyt.Controls.Add(Me.ValueTb, 1, 5)
        Me.SummaryTLyt.Controls.Add(Me.NumberingCb, 1, 1)
        Me.SummaryTLyt.Controls.Add(Me.Label4, 0, 6)
        Me.SummaryTLyt.Controls.Add(Me.Label3, 0, 2)
        Me.SummaryTLyt.Controls.Add(Me.PositionCb, 1, 6)
        Me.SummaryTLyt.Controls.Add(Me.DigitsNud, 1, 2)
        Me.SummaryTLyt.Controls.Add(Me.Label5, 0, 7)
        Me.SummaryTLyt.Controls.Add(Me.Label11, 0, 3)
        Me.SummaryTLyt.Controls.Add(Me.SeparatorTb, 1, 7)
        Me.SummaryTLyt.Controls.Add(Me.StartNud, 1, 3)
        Me.SummaryTLyt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SummaryTLyt.Location = New System.Drawing.Point(0, 0)
        Me.SummaryTLyt.Name = "SummaryTLyt"
        Me.SummaryTLyt.Padding = New System.Windows.Forms.Padding(0, 7, 0, 7)
        Me.SummaryTLyt.RowCount = 14
        Me.SummaryTLyt.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.SummaryTLyt.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.SummaryTLyt.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.SummaryTLyt.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.SummaryTLyt.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.SummaryTLyt.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.SummaryTLyt.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.SummaryTLyt.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.SummaryTLyt.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.SummaryTLyt.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.SummaryTLyt.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.SummaryTLyt.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.SummaryTLyt.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.SummaryTLyt.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.SummaryTLyt.Size = New System.Drawing.Size(221, 284)
        Me.SummaryTLyt.TabIndex = 7
        '
        'RefPropertyCb
        '
        Me.RefPropertyCb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RefPropertyCb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RefPropertyCb.FormattingEnabled = True
        Me.RefPropertyCb.Location = New System.Drawing.Point(91, 218)
        Me.RefPropertyCb.Name = "RefPropertyCb"
        Me.RefPropertyCb.Size = New System.Drawing.Size(127, 21)
        Me.RefPropertyCb.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Location = New System.Drawing.Point(3, 215)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(82, 27)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Ref Property"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Location = New System.Drawing.Point(3, 247)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(82, 27)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Control Property"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Location = New System.Drawing.Point(3, 274)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(82, 27)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Calculate"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SummaryPropertyCb
        '
        Me.SummaryPropertyCb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SummaryPropertyCb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SummaryPropertyCb.FormattingEnabled = True
        Me.SummaryPropertyCb.Location = New System.Drawing.Point(91, 250)
        Me.SummaryPropertyCb.Name = "SummaryPropertyCb"
        Me.SummaryPropertyCb.Size = New System.Drawing.Size(127, 21)
        Me.SummaryPropertyCb.TabIndex = 1
        '
        'SummaryMethodCb
        '
        Me.SummaryMethodCb.Dock = System.Windows.Forms.DockStyle.Left
        Me.SummaryMethodCb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SummaryMethodCb.Enabled = False
        Me.SummaryMethodCb.FormattingEnabled = True
        Me.SummaryMethodCb.Location = New System.Drawing.Point(91, 277)
        Me.SummaryMethodCb.Name = "SummaryMethodCb"
        Me.SummaryMethodCb.Size = New System.Drawing.Size(116, 21)
        Me.SummaryMethodCb.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.Location = New System.Drawing.Point(3, 121)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(82, 26)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Base Value"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(3, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 27)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Scheme"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ValueTb
        '
        Me.ValueTb.Location = New System.Drawing.Point(91, 124)
        Me.ValueTb.MaximumSize = New System.Drawing.Size(300, 20)
        Me.ValueTb.Name = "ValueTb"
        Me.ValueTb.Size = New System.Drawing.Size(127, 20)
        Me.ValueTb.TabIndex = 1
        '
        'NumberingCb
        '
        Me.NumberingCb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.NumberingCb.FormattingEnabled = True
        Me.NumberingCb.Location = New System.Drawing.Point(91, 30)
        Me.NumberingCb.Name = "NumberingCb"
        Me.NumberingCb.Size = New System.Drawing.Size(127, 21)
        Me.NumberingCb.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(3, 147)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 27)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Position"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(3, 54)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 26)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Digits"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PositionCb
        '
        Me.PositionCb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PositionCb.FormattingEnabled = True
        Me.PositionCb.Location = New System.Drawing.Point(91, 150)
        Me.PositionCb.Name = "PositionCb"
        Me.PositionCb.Size = New System.Drawing.Size(127, 21)
        Me.PositionCb.TabIndex = 1
        '
        'DigitsNud
        '
        Me.DigitsNud.Location = New System.Drawing.Point(91, 57)
        Me.DigitsNud.Name = "DigitsNud"
        Me.DigitsNud.Size = New System.Drawing.Size(75, 20)
        Me.DigitsNud.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Location = New System.Drawing.Point(3, 174)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(82, 26)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Separator"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label11.Location = New System.Drawing.Point(3, 80)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(82, 26)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Start at"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SeparatorTb
        '
        Me.SeparatorTb.Location = New System.Drawing.Point(91, 177)
        Me.SeparatorTb.Name = "SeparatorTb"
        Me.SeparatorTb.Size = New System.Drawing.Size(65, 20)
        Me.SeparatorTb.TabIndex = 3
        '
        'StartNud
        '
        Me.StartNud.Location = New System.Drawing.Point(91, 83)
        Me.StartNud.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.StartNud.MaximumSize = New System.Drawing.Size(100, 0)
        Me.StartNud.Name = "StartNud"
        Me.StartNud.Size = New System.Drawing.Size(75, 20)
        Me.StartNud.TabIndex = 2
        '
        'SpacerPnl
        '
        Me.SpacerPnl.AutoSize = True
        Me.SpacerPnl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.SpacerPnl.Location = New System.Drawing.Point(10, 294)
        Me.SpacerPnl.Name = "SpacerPnl"
        Me.SpacerPnl.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.SpacerPnl.Size = New System.Drawing.Size(582, 10)
        Me.SpacerPnl.TabIndex = 33
        '
        'PivotEditWarningPnlContainer
        '
        Me.PivotEditWarningPnlContainer.AutoSize = True
        Me.PivotEditWarningPnlContainer.BackColor = System.Drawing.Color.PapayaWhip
        Me.PivotEditWarningPnlContainer.ColumnCount = 3
        Me.PivotEditWarningPnlContainer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.PivotEditWarningPnlContainer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PivotEditWarningPnlContainer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PivotEditWarningPnlContainer.Controls.Add(Me.Panel1, 0, 0)
        Me.PivotEditWarningPnlContainer.Controls.Add(Me.PivotEditWarningPnl, 2, 0)
        Me.PivotEditWarningPnlContainer.Controls.Add(Me.ClosePanelBtn, 1, 0)
        Me.PivotEditWarningPnlContainer.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PivotEditWarningPnlContainer.Location = New System.Drawing.Point(10, 304)
        Me.PivotEditWarningPnlContainer.Margin = New System.Windows.Forms.Padding(0)
        Me.PivotEditWarningPnlContainer.Name = "PivotEditWarningPnlContainer"
        Me.PivotEditWarningPnlContainer.RowCount = 1
        Me.PivotEditWarningPnlContainer.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PivotEditWarningPnlContainer.Size = New System.Drawing.Size(582, 41)
        Me.PivotEditWarningPnlContainer.TabIndex = 32
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.BackColor = System.Drawing.Color.Orange
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(4, 41)
        Me.Panel1.TabIndex = 33
        '
        'PivotEditWarningPnl
        '
        Me.PivotEditWarningPnl.AutoSize = True
        Me.PivotEditWarningPnl.BackColor = System.Drawing.Color.PapayaWhip
        Me.PivotEditWarningPnl.Controls.Add(Me.Label12)
        Me.PivotEditWarningPnl.Controls.Add(Me.PivotWarningTerminateBtn)
        Me.PivotEditWarningPnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.PivotEditWarningPnl.Location = New System.Drawing.Point(23, 0)
        Me.PivotEditWarningPnl.Margin = New System.Windows.Forms.Padding(0)
        Me.PivotEditWarningPnl.Name = "PivotEditWarningPnl"
        Me.PivotEditWarningPnl.Padding = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.PivotEditWarningPnl.Size = New System.Drawing.Size(559, 41)
        Me.PivotEditWarningPnl.TabIndex = 31
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.PivotEditWarningPnl.SetFlowBreak(Me.Label12, True)
        Me.Label12.Location = New System.Drawing.Point(0, 5)
        Me.Label12.Margin = New System.Windows.Forms.Padding(0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(467, 13)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "Your are editing a pivoted view, each item can be associated to multiple records " &
        "in the base table."
        '
        'PivotWarningTerminateBtn
        '
        Me.PivotWarningTerminateBtn.AutoSize = True
        Me.PivotWarningTerminateBtn.LinkColor = System.Drawing.Color.Red
        Me.PivotWarningTerminateBtn.Location = New System.Drawing.Point(0, 18)
        Me.PivotWarningTerminateBtn.Margin = New System.Windows.Forms.Padding(0)
        Me.PivotWarningTerminateBtn.Name = "PivotWarningTerminateBtn"
        Me.PivotWarningTerminateBtn.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.PivotWarningTerminateBtn.Size = New System.Drawing.Size(118, 18)
        Me.PivotWarningTerminateBtn.TabIndex = 1
        Me.PivotWarningTerminateBtn.TabStop = True
        Me.PivotWarningTerminateBtn.Text = "Don't warn me anymore"
        '
        'ClosePanelBtn
        '
        Me.ClosePanelBtn.BackColor = System.Drawing.Color.PapayaWhip
        Me.ClosePanelBtn.BackgroundImage = Global.My.Resources.Resources.Close_Error
        Me.ClosePanelBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ClosePanelBtn.FlatAppearance.BorderSize = 0
        Me.ClosePanelBtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PapayaWhip
        Me.ClosePanelBtn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.PapayaWhip
        Me.ClosePanelBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ClosePanelBtn.ForeColor = System.Drawing.Color.Teal
        Me.ClosePanelBtn.HoverImage = Global.My.Resources.Resources.Close_Error_Hover
        Me.ClosePanelBtn.Location = New System.Drawing.Point(7, 3)
        Me.ClosePanelBtn.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.ClosePanelBtn.Name = "ClosePanelBtn"
        Me.ClosePanelBtn.Size = New System.Drawing.Size(16, 16)
        Me.ClosePanelBtn.StandardImage = Global.My.Resources.Resources.Close_Error
        Me.ClosePanelBtn.SyncFlatAppearanceBackColors = True
        Me.ClosePanelBtn.TabIndex = 17
        Me.ClosePanelBtn.UseVisualStyleBackColor = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.AliceBlue
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.SelectionTipPnl, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox1, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(10, 345)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(582, 36)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'Panel3
        '
        Me.Panel3.AutoSize = True
        Me.Panel3.BackColor = System.Drawing.Color.Teal
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(4, 36)
        Me.Panel3.TabIndex = 33
        '
        'SelectionTipPnl
        '
        Me.SelectionTipPnl.AutoSize = True
        Me.SelectionTipPnl.Controls.Add(Me.Label24)
        Me.SelectionTipPnl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.SelectionTipPnl.Location = New System.Drawing.Point(23, 0)
        Me.SelectionTipPnl.Margin = New System.Windows.Forms.Padding(0)
        Me.SelectionTipPnl.Name = "SelectionTipPnl"
        Me.SelectionTipPnl.Padding = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.SelectionTipPnl.Size = New System.Drawing.Size(559, 36)
        Me.SelectionTipPnl.TabIndex = 30
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SelectionTipPnl.SetFlowBreak(Me.Label24, True)
        Me.Label24.Location = New System.Drawing.Point(0, 5)
        Me.Label24.Margin = New System.Windows.Forms.Padding(0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(547, 26)
        Me.Label24.TabIndex = 2
        Me.Label24.Text = "While the Sequence Editor is open, you can select records from the main grid or el" &
        "ements in 3D to add them to the sequence."
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.My.Resources.Resources.Information
        Me.PictureBox1.Location = New System.Drawing.Point(7, 3)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 31
        Me.PictureBox1.TabStop = False
        '
        'PropertyHeaderLbl
        '
        Me.PropertyHeaderLbl.AutoSize = True
        Me.PropertyHeaderLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PropertyHeaderLbl.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.PropertyHeaderLbl.Location = New System.Drawing.Point(61, 10)
        Me.PropertyHeaderLbl.Name = "PropertyHeaderLbl"
        Me.PropertyHeaderLbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 8)
        Me.PropertyHeaderLbl.Size = New System.Drawing.Size(104, 31)
        Me.PropertyHeaderLbl.TabIndex = 16
        Me.PropertyHeaderLbl.Text = "PropertyName"
        '
        'EditInfoPnl
        '
        Me.EditInfoPnl.AutoSize = True
        Me.EditInfoPnl.Controls.Add(Me.Label1)
        Me.EditInfoPnl.Controls.Add(Me.PropertyHeaderLbl)
        Me.EditInfoPnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.EditInfoPnl.Location = New System.Drawing.Point(0, 0)
        Me.EditInfoPnl.Margin = New System.Windows.Forms.Padding(0)
        Me.EditInfoPnl.Name = "EditInfoPnl"
        Me.EditInfoPnl.Padding = New System.Windows.Forms.Padding(10)
        Me.EditInfoPnl.Size = New System.Drawing.Size(602, 51)
        Me.EditInfoPnl.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label1.Location = New System.Drawing.Point(13, 10)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 31)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Editing: "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EditSequenceUF
        '
        Me.AcceptButton = Me.OKBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(602, 471)
        Me.Controls.Add(Me.ControlsPanel)
        Me.Controls.Add(Me.EditInfoPnl)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = Global.My.Resources.Resources.DalbeTra
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EditSequenceUF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sequence Editor"
        Me.TopMost = True
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ControlsPanel.ResumeLayout(False)
        Me.ControlsPanel.PerformLayout()
        Me.MainSC.Panel1.ResumeLayout(False)
        Me.MainSC.Panel1.PerformLayout()
        Me.MainSC.Panel2.ResumeLayout(False)
        Me.MainSC.Panel2.PerformLayout()
        CType(Me.MainSC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainSC.ResumeLayout(False)
        CType(Me.SequenceDG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainTS.ResumeLayout(False)
        Me.MainTS.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.SummaryTLyt.ResumeLayout(False)
        Me.SummaryTLyt.PerformLayout()
        CType(Me.DigitsNud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StartNud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PivotEditWarningPnlContainer.ResumeLayout(False)
        Me.PivotEditWarningPnlContainer.PerformLayout()
        Me.PivotEditWarningPnl.ResumeLayout(False)
        Me.PivotEditWarningPnl.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.SelectionTipPnl.ResumeLayout(False)
        Me.SelectionTipPnl.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.EditInfoPnl.ResumeLayout(False)
        Me.EditInfoPnl.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents ControlsPanel As System.Windows.Forms.Panel
    Friend WithEvents PropertyHeaderLbl As System.Windows.Forms.Label
    Friend WithEvents ValueTb As System.Windows.Forms.TextBox

    Friend WithEvents SequenceDG As DalbeTra.Api.Gui.DalbeTraGridView
    Friend WithEvents MainTS As DalbeTra.Api.Gui.ToolStripQuickAccess
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BottomBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents DownBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents UpBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents RemoveBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents TopBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents NumberingCb As System.Windows.Forms.ComboBox
    Friend WithEvents PositionCb As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DigitsNud As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents SeparatorTb As System.Windows.Forms.TextBox
    Friend WithEvents StartNud As System.Windows.Forms.NumericUpDown
    Friend WithEvents SummaryTLyt As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents SummaryPropertyCb As System.Windows.Forms.ComboBox
    Friend WithEvents SummaryMethodCb As System.Windows.Forms.ComboBox
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents SummaryMethodHeaderLbl As System.Windows.Forms.Label
    Friend WithEvents SummaryValueTb As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents SelectionTipPnl As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents MainSC As System.Windows.Forms.SplitContainer
    Friend WithEvents EditInfoPnl As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RefPropertyCb As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents EditSequenceBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents RecordDGC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RefValueDGC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SummaryDGC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ValueDGC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PivotEditWarningPnl As FlowLayoutPanel
    Friend WithEvents Label12 As Label
    Friend WithEvents PivotWarningTerminateBtn As LinkLabel
    Friend WithEvents PivotEditWarningPnlContainer As TableLayoutPanel
    Friend WithEvents ClosePanelBtn As HoverButton
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents SpacerPnl As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel3 As Panel
End Class
End Namespace
