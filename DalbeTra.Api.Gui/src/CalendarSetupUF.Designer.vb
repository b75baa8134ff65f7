Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CalendarSetupUF
    Inherits DalbeTraLicensedForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                RemoveHandler CType(_Calendar, XmlSerializable).PropertyChanged, AddressOf Calendar_PropertyChanged
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CalendarSetupUF))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ImportExportBtn = New System.Windows.Forms.ToolStripDropDownButton()
        Me.SaveCalendarBtn = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadCalendarBtn = New System.Windows.Forms.ToolStripMenuItem()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.HolidaysDG = New DalbeTra.Api.Gui.DalbeTraGridView()
        Me.FromDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CommentDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WeekDaysDG = New DalbeTra.Api.Gui.DalbeTraGridView()
        Me.DayDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WorkedDGC = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.DayStartDTP = New System.Windows.Forms.DateTimePicker()
        Me.DayEndDTP = New System.Windows.Forms.DateTimePicker()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.ToolStrip1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.HolidaysDG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WeekDaysDG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Teal
        Me.Label2.Location = New System.Drawing.Point(218, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(159, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Exceptions / Holidays"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label1, 2)
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Teal
        Me.Label1.Location = New System.Drawing.Point(8, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 20)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Standard Week"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Left
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportExportBtn})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 0)
        Me.ToolStrip1.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.Size = New System.Drawing.Size(32, 33)
        Me.ToolStrip1.TabIndex = 9
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ImportExportBtn
        '
        Me.ImportExportBtn.AutoToolTip = False
        Me.ImportExportBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ImportExportBtn.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveCalendarBtn, Me.LoadCalendarBtn})
        Me.ImportExportBtn.Image = My.Resources.Resources.ImportExport
        Me.ImportExportBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImportExportBtn.Name = "ImportExportBtn"
        Me.ImportExportBtn.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.ImportExportBtn.Size = New System.Drawing.Size(29, 30)
        Me.ImportExportBtn.Text = "I/O"
        '
        'SaveCalendarBtn
        '
        Me.SaveCalendarBtn.Name = "SaveCalendarBtn"
        Me.SaveCalendarBtn.Size = New System.Drawing.Size(173, 22)
        Me.SaveCalendarBtn.Text = "Save Calendar As..."
        '
        'LoadCalendarBtn
        '
        Me.LoadCalendarBtn.Name = "LoadCalendarBtn"
        Me.LoadCalendarBtn.Size = New System.Drawing.Size(173, 22)
        Me.LoadCalendarBtn.Text = "Load Calendar"
        '
        'OKBtn
        '
        Me.OKBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBtn.Location = New System.Drawing.Point(491, 5)
        Me.OKBtn.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 0
        Me.OKBtn.Text = "&OK"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.HolidaysDG, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.WeekDaysDG, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.DayStartDTP, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.DayEndDTP, 1, 4)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(5)
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(650, 304)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'HolidaysDG
        '
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.HolidaysDG.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.HolidaysDG.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HolidaysDG.BackgroundColor = System.Drawing.SystemColors.Window
        Me.HolidaysDG.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.HolidaysDG.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleVertical
        Me.HolidaysDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.HolidaysDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FromDGC, Me.ToDGC, Me.CommentDGC})
        Me.HolidaysDG.GridColor = System.Drawing.Color.Gainsboro
        Me.HolidaysDG.Location = New System.Drawing.Point(218, 28)
        Me.HolidaysDG.Name = "HolidaysDG"
        Me.HolidaysDG.RaiseRestoreStateSelectionEvents = False
        Me.HolidaysDG.RowHeadersWidth = 24
        Me.TableLayoutPanel1.SetRowSpan(Me.HolidaysDG, 4)
        Me.HolidaysDG.Size = New System.Drawing.Size(424, 268)
        Me.HolidaysDG.TabIndex = 3
        '
        'FromDGC
        '
        Me.FromDGC.DataPropertyName = "StartDate"
        Me.FromDGC.HeaderText = "From"
        Me.FromDGC.Name = "FromDGC"
        '
        'ToDGC
        '
        Me.ToDGC.DataPropertyName = "EndDate"
        Me.ToDGC.HeaderText = "To"
        Me.ToDGC.Name = "ToDGC"
        '
        'CommentDGC
        '
        Me.CommentDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.CommentDGC.DataPropertyName = "Comment"
        Me.CommentDGC.HeaderText = "Comment"
        Me.CommentDGC.Name = "CommentDGC"
        '
        'WeekDaysDG
        '
        Me.WeekDaysDG.AllowUserToAddRows = False
        Me.WeekDaysDG.AllowUserToDeleteRows = False
        Me.WeekDaysDG.AllowUserToResizeColumns = False
        Me.WeekDaysDG.AllowUserToResizeRows = False
        Me.WeekDaysDG.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.WeekDaysDG.BackgroundColor = System.Drawing.SystemColors.Window
        Me.WeekDaysDG.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.WeekDaysDG.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleVertical
        Me.WeekDaysDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.WeekDaysDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DayDGC, Me.WorkedDGC})
        Me.TableLayoutPanel1.SetColumnSpan(Me.WeekDaysDG, 2)
        Me.WeekDaysDG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WeekDaysDG.GridColor = System.Drawing.Color.Gainsboro
        Me.WeekDaysDG.Location = New System.Drawing.Point(8, 28)
        Me.WeekDaysDG.Name = "WeekDaysDG"
        Me.WeekDaysDG.RaiseRestoreStateSelectionEvents = False
        Me.WeekDaysDG.RowHeadersVisible = False
        Me.WeekDaysDG.RowHeadersWidth = 25
        Me.WeekDaysDG.Size = New System.Drawing.Size(184, 186)
        Me.WeekDaysDG.TabIndex = 0
        '
        'DayDGC
        '
        Me.DayDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DayDGC.DataPropertyName = "Day"
        Me.DayDGC.HeaderText = "Day"
        Me.DayDGC.Name = "DayDGC"
        Me.DayDGC.ReadOnly = True
        '
        'WorkedDGC
        '
        Me.WorkedDGC.DataPropertyName = "Worked"
        Me.WorkedDGC.HeaderText = "Worked"
        Me.WorkedDGC.Name = "WorkedDGC"
        Me.WorkedDGC.Width = 50
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label3, 2)
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Teal
        Me.Label3.Location = New System.Drawing.Point(8, 227)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(107, 20)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Standard Day"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(8, 247)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 26)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Day Starts"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Location = New System.Drawing.Point(8, 273)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 26)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Day Ends"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DayStartDTP
        '
        Me.DayStartDTP.CustomFormat = "HH:mm"
        Me.DayStartDTP.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DayStartDTP.Location = New System.Drawing.Point(70, 250)
        Me.DayStartDTP.MaxDate = New Date(1753, 1, 1, 23, 59, 0, 0)
        Me.DayStartDTP.Name = "DayStartDTP"
        Me.DayStartDTP.ShowUpDown = True
        Me.DayStartDTP.Size = New System.Drawing.Size(122, 20)
        Me.DayStartDTP.TabIndex = 1
        Me.DayStartDTP.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'DayEndDTP
        '
        Me.DayEndDTP.CustomFormat = "HH:mm"
        Me.DayEndDTP.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DayEndDTP.Location = New System.Drawing.Point(70, 276)
        Me.DayEndDTP.MaxDate = New Date(1753, 1, 1, 23, 59, 0, 0)
        Me.DayEndDTP.Name = "DayEndDTP"
        Me.DayEndDTP.ShowUpDown = True
        Me.DayEndDTP.Size = New System.Drawing.Size(122, 20)
        Me.DayEndDTP.TabIndex = 2
        Me.DayEndDTP.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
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
        Me.TableLayoutPanel2.Controls.Add(Me.ToolStrip1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.OKBtn, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.CancelBtn, 3, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 304)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(650, 33)
        Me.TableLayoutPanel2.TabIndex = 9
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "StartDate"
        Me.DataGridViewTextBoxColumn1.HeaderText = "From"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "EndDate"
        Me.DataGridViewTextBoxColumn2.HeaderText = "To"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "Comment"
        Me.DataGridViewTextBoxColumn3.HeaderText = "Comment"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "Day"
        Me.DataGridViewTextBoxColumn4.HeaderText = "Day"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        '
        'CancelBtn
        '
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Location = New System.Drawing.Point(572, 5)
        Me.CancelBtn.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 10
        Me.CancelBtn.Text = "&Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'CalendarSetupUF
        '
        Me.AcceptButton = Me.OKBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(650, 337)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Icon = My.Resources.Resources.DalbeTra
        Me.Name = "CalendarSetupUF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Calendar Setup"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.HolidaysDG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WeekDaysDG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents WeekDaysDG As DalbeTraGridView
    Friend WithEvents HolidaysDG As DalbeTraGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FromDGC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToDGC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CommentDGC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ImportExportBtn As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents SaveCalendarBtn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadCalendarBtn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents DayDGC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WorkedDGC As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents DayStartDTP As System.Windows.Forms.DateTimePicker
    Friend WithEvents DayEndDTP As System.Windows.Forms.DateTimePicker
    Friend WithEvents CancelBtn As Button
End Class
End Namespace
