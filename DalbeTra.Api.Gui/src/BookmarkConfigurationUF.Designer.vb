Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BookmarkConfigurationUF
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BookmarkConfigurationUF))
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.FilterTB = New System.Windows.Forms.TextBox()
        Me.ToolbarStandaloneCBx = New System.Windows.Forms.CheckBox()
        Me.ToolbarMenuCBx = New System.Windows.Forms.CheckBox()
        Me.NameTb = New System.Windows.Forms.TextBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.BookmarkDG = New System.Windows.Forms.DataGridView()
        Me.HighlightDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NameDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MoveDGC = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DeleteDGC = New System.Windows.Forms.DataGridViewImageColumn()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.BrowseParametersBtn = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.NameGB = New System.Windows.Forms.GroupBox()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.BookmarkDG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.NameGB.SuspendLayout()
        Me.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 403)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(679, 33)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'OKBtn
        '
        Me.OKBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBtn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OKBtn.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OKBtn.Location = New System.Drawing.Point(513, 5)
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
        Me.CancelBtn.Location = New System.Drawing.Point(594, 5)
        Me.CancelBtn.Margin = New System.Windows.Forms.Padding(3, 5, 0, 5)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 0
        Me.CancelBtn.Text = "&Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'FilterTB
        '
        Me.FilterTB.AcceptsReturn = True
        Me.FilterTB.AcceptsTab = True
        Me.FilterTB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FilterTB.Location = New System.Drawing.Point(10, 23)
        Me.FilterTB.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me.FilterTB.Multiline = True
        Me.FilterTB.Name = "FilterTB"
        Me.FilterTB.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.FilterTB.Size = New System.Drawing.Size(409, 177)
        Me.FilterTB.TabIndex = 1
        '
        'ToolbarStandaloneCBx
        '
        Me.ToolbarStandaloneCBx.AutoSize = True
        Me.ToolbarStandaloneCBx.Dock = System.Windows.Forms.DockStyle.Top
        Me.ToolbarStandaloneCBx.Location = New System.Drawing.Point(10, 50)
        Me.ToolbarStandaloneCBx.Margin = New System.Windows.Forms.Padding(10, 5, 5, 5)
        Me.ToolbarStandaloneCBx.Name = "ToolbarStandaloneCBx"
        Me.ToolbarStandaloneCBx.Size = New System.Drawing.Size(409, 17)
        Me.ToolbarStandaloneCBx.TabIndex = 2
        Me.ToolbarStandaloneCBx.Text = "Toolbar Standalone"
        Me.ToolbarStandaloneCBx.UseVisualStyleBackColor = True
        '
        'ToolbarMenuCBx
        '
        Me.ToolbarMenuCBx.AutoSize = True
        Me.ToolbarMenuCBx.Dock = System.Windows.Forms.DockStyle.Top
        Me.ToolbarMenuCBx.Location = New System.Drawing.Point(10, 23)
        Me.ToolbarMenuCBx.Margin = New System.Windows.Forms.Padding(10, 5, 5, 5)
        Me.ToolbarMenuCBx.Name = "ToolbarMenuCBx"
        Me.ToolbarMenuCBx.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.ToolbarMenuCBx.Size = New System.Drawing.Size(409, 27)
        Me.ToolbarMenuCBx.TabIndex = 1
        Me.ToolbarMenuCBx.Text = "Toolbar Menu"
        Me.ToolbarMenuCBx.UseVisualStyleBackColor = True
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
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer1.Panel1.Controls.Add(Me.BookmarkDG)
        Me.SplitContainer1.Panel1.Padding = New System.Windows.Forms.Padding(10, 10, 0, 10)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.SystemColors.Window
        Me.SplitContainer1.Panel2.Controls.Add(Me.GroupBox2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.GroupBox1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.NameGB)
        Me.SplitContainer1.Panel2.Padding = New System.Windows.Forms.Padding(10)
        Me.SplitContainer1.Size = New System.Drawing.Size(679, 403)
        Me.SplitContainer1.SplitterDistance = 226
        Me.SplitContainer1.TabIndex = 3
        '
        'BookmarkDG
        '
        Me.BookmarkDG.AllowDrop = True
        Me.BookmarkDG.AllowUserToDeleteRows = False
        Me.BookmarkDG.AllowUserToResizeColumns = False
        Me.BookmarkDG.AllowUserToResizeRows = False
        Me.BookmarkDG.BackgroundColor = System.Drawing.SystemColors.Control
        Me.BookmarkDG.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.BookmarkDG.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.BookmarkDG.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.BookmarkDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.BookmarkDG.ColumnHeadersVisible = False
        Me.BookmarkDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.HighlightDGC, Me.NameDGC, Me.MoveDGC, Me.DeleteDGC})
        Me.BookmarkDG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BookmarkDG.GridColor = System.Drawing.Color.Gainsboro
        Me.BookmarkDG.Location = New System.Drawing.Point(10, 10)
        Me.BookmarkDG.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.BookmarkDG.MultiSelect = False
        Me.BookmarkDG.Name = "BookmarkDG"
        Me.BookmarkDG.RowHeadersVisible = False
        Me.BookmarkDG.RowHeadersWidth = 25
        Me.BookmarkDG.RowTemplate.Height = 26
        Me.BookmarkDG.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.BookmarkDG.Size = New System.Drawing.Size(216, 383)
        Me.BookmarkDG.TabIndex = 0
        '
        'HighlightDGC
        '
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.Teal
        Me.HighlightDGC.DefaultCellStyle = DataGridViewCellStyle2
        Me.HighlightDGC.HeaderText = ""
        Me.HighlightDGC.Name = "HighlightDGC"
        Me.HighlightDGC.ReadOnly = True
        Me.HighlightDGC.Width = 5
        '
        'NameDGC
        '
        Me.NameDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.NameDGC.DataPropertyName = "Name"
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.Padding = New System.Windows.Forms.Padding(10, 0, 5, 0)
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        Me.NameDGC.DefaultCellStyle = DataGridViewCellStyle3
        Me.NameDGC.HeaderText = "Bookmark"
        Me.NameDGC.Name = "NameDGC"
        Me.NameDGC.ReadOnly = True
        '
        'MoveDGC
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.NullValue = CType(resources.GetObject("DataGridViewCellStyle4.NullValue"), Object)
        DataGridViewCellStyle4.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.White
        Me.MoveDGC.DefaultCellStyle = DataGridViewCellStyle4
        Me.MoveDGC.HeaderText = ""
        Me.MoveDGC.Name = "MoveDGC"
        Me.MoveDGC.ReadOnly = True
        Me.MoveDGC.Width = 21
        '
        'DeleteDGC
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.NullValue = CType(resources.GetObject("DataGridViewCellStyle5.NullValue"), Object)
        DataGridViewCellStyle5.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.White
        Me.DeleteDGC.DefaultCellStyle = DataGridViewCellStyle5
        Me.DeleteDGC.HeaderText = ""
        Me.DeleteDGC.Name = "DeleteDGC"
        Me.DeleteDGC.ReadOnly = True
        Me.DeleteDGC.Width = 21
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.FilterTB)
        Me.GroupBox2.Controls.Add(Me.BrowseParametersBtn)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(10, 73)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(10)
        Me.GroupBox2.Size = New System.Drawing.Size(429, 233)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Filter"
        '
        'BrowseParametersBtn
        '
        Me.BrowseParametersBtn.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BrowseParametersBtn.Location = New System.Drawing.Point(10, 200)
        Me.BrowseParametersBtn.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.BrowseParametersBtn.MaximumSize = New System.Drawing.Size(100, 100000)
        Me.BrowseParametersBtn.Name = "BrowseParametersBtn"
        Me.BrowseParametersBtn.Size = New System.Drawing.Size(100, 23)
        Me.BrowseParametersBtn.TabIndex = 23
        Me.BrowseParametersBtn.Text = "{X} Prameters"
        Me.BrowseParametersBtn.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(10, 306)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.Panel1.Size = New System.Drawing.Size(429, 10)
        Me.Panel1.TabIndex = 7
        '
        'Panel2
        '
        Me.Panel2.AutoSize = True
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(10, 63)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.Panel2.Size = New System.Drawing.Size(429, 10)
        Me.Panel2.TabIndex = 8
        '
        'GroupBox1
        '
        Me.GroupBox1.AutoSize = True
        Me.GroupBox1.Controls.Add(Me.ToolbarStandaloneCBx)
        Me.GroupBox1.Controls.Add(Me.ToolbarMenuCBx)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Location = New System.Drawing.Point(10, 316)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(10)
        Me.GroupBox1.Size = New System.Drawing.Size(429, 77)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Locations"
        '
        'NameGB
        '
        Me.NameGB.AutoSize = True
        Me.NameGB.Controls.Add(Me.NameTb)
        Me.NameGB.Dock = System.Windows.Forms.DockStyle.Top
        Me.NameGB.Location = New System.Drawing.Point(10, 10)
        Me.NameGB.Name = "NameGB"
        Me.NameGB.Padding = New System.Windows.Forms.Padding(10)
        Me.NameGB.Size = New System.Drawing.Size(429, 53)
        Me.NameGB.TabIndex = 1
        Me.NameGB.TabStop = False
        Me.NameGB.Text = "Name"
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.Teal
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewTextBoxColumn1.HeaderText = ""
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn1.Width = 5
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "Name"
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.Padding = New System.Windows.Forms.Padding(10, 0, 5, 0)
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewTextBoxColumn2.HeaderText = "Bookmark"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'BookmarkConfigurationUF
        '
        Me.AcceptButton = Me.OKBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(679, 436)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "BookmarkConfigurationUF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Bookmarks"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.BookmarkDG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.NameGB.ResumeLayout(False)
        Me.NameGB.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents FilterTB As System.Windows.Forms.TextBox
    Friend WithEvents ToolbarStandaloneCBx As System.Windows.Forms.CheckBox
    Friend WithEvents ToolbarMenuCBx As System.Windows.Forms.CheckBox
    Friend WithEvents NameTb As System.Windows.Forms.TextBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents BookmarkDG As System.Windows.Forms.DataGridView
    Friend WithEvents NameGB As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents BrowseParametersBtn As System.Windows.Forms.Button
    Friend WithEvents HighlightDGC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NameDGC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MoveDGC As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DeleteDGC As System.Windows.Forms.DataGridViewImageColumn
End Class
End Namespace
