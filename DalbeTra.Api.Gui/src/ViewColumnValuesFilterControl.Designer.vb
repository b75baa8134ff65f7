Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ViewColumnValuesFilterControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            TermniateResizable()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Tylt = New System.Windows.Forms.TableLayoutPanel()
        Me.TreeView = New DalbeTra.Api.Gui.TreeViewSearch()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.SearchToggleBtn = New System.Windows.Forms.Button()
        Me.SelectResultBtn = New System.Windows.Forms.Button()
        Me.UncheckAllBtn = New System.Windows.Forms.Button()
        Me.CheckAllBtn = New System.Windows.Forms.Button()
        Me.SearchCB = New DalbeTra.Api.Gui.SearchBoxCue()
        Me.StatusPnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.StatusImage = New System.Windows.Forms.PictureBox()
        Me.LoadingStatusLbl = New System.Windows.Forms.Label()
        Me.GripPB = New System.Windows.Forms.PictureBox()
        Me.Tylt.SuspendLayout()
        Me.StatusPnl.SuspendLayout()
        CType(Me.StatusImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GripPB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Tylt
        '
        Me.Tylt.ColumnCount = 5
        Me.Tylt.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.Tylt.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.Tylt.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tylt.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.Tylt.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.Tylt.Controls.Add(Me.TreeView, 0, 2)
        Me.Tylt.Controls.Add(Me.OKBtn, 3, 4)
        Me.Tylt.Controls.Add(Me.SearchToggleBtn, 4, 0)
        Me.Tylt.Controls.Add(Me.SelectResultBtn, 2, 0)
        Me.Tylt.Controls.Add(Me.UncheckAllBtn, 1, 0)
        Me.Tylt.Controls.Add(Me.CheckAllBtn, 0, 0)
        Me.Tylt.Controls.Add(Me.SearchCB, 0, 1)
        Me.Tylt.Controls.Add(Me.StatusPnl, 0, 3)
        Me.Tylt.Controls.Add(Me.GripPB, 4, 4)
        Me.Tylt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tylt.Location = New System.Drawing.Point(0, 0)
        Me.Tylt.Margin = New System.Windows.Forms.Padding(0)
        Me.Tylt.Name = "Tylt"
        Me.Tylt.RowCount = 5
        Me.Tylt.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.Tylt.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.Tylt.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tylt.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.Tylt.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.Tylt.Size = New System.Drawing.Size(187, 244)
        Me.Tylt.TabIndex = 0
        '
        'TreeView
        '
        Me.Tylt.SetColumnSpan(Me.TreeView, 5)
        Me.TreeView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.TreeView.HighlightSelection = True
        Me.TreeView.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TreeView.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TreeView.Indent = 5
        Me.TreeView.ItemHeight = 22
        Me.TreeView.Location = New System.Drawing.Point(0, 45)
        Me.TreeView.Margin = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.TreeView.Name = "TreeView"
        Me.TreeView.RightClickedColor = System.Drawing.Color.AliceBlue
        Me.TreeView.SearchValue = Nothing
        Me.TreeView.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TreeView.ShowLines = False
        Me.TreeView.ShowPlusMinus = False
        Me.TreeView.ShowRootLines = False
        Me.TreeView.Size = New System.Drawing.Size(187, 154)
        Me.TreeView.TabIndex = 1
        Me.TreeView.UseExplorerTheme = False
        '
        'OKBtn
        '
        Me.OKBtn.Location = New System.Drawing.Point(89, 216)
        Me.OKBtn.Margin = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 3
        Me.OKBtn.Text = "&OK"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'SearchToggleBtn
        '
        Me.SearchToggleBtn.Dock = System.Windows.Forms.DockStyle.Right
        Me.SearchToggleBtn.Image = My.Resources.Resources.Find
        Me.SearchToggleBtn.Location = New System.Drawing.Point(164, 0)
        Me.SearchToggleBtn.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchToggleBtn.Name = "SearchToggleBtn"
        Me.SearchToggleBtn.Size = New System.Drawing.Size(23, 23)
        Me.SearchToggleBtn.TabIndex = 2
        Me.SearchToggleBtn.UseVisualStyleBackColor = True
        '
        'SelectResultBtn
        '
        Me.SelectResultBtn.Image = My.Resources.Resources.SelectResult
        Me.SelectResultBtn.Location = New System.Drawing.Point(46, 0)
        Me.SelectResultBtn.Margin = New System.Windows.Forms.Padding(0)
        Me.SelectResultBtn.Name = "SelectResultBtn"
        Me.SelectResultBtn.Size = New System.Drawing.Size(23, 23)
        Me.SelectResultBtn.TabIndex = 2
        Me.SelectResultBtn.UseVisualStyleBackColor = True
        Me.SelectResultBtn.Visible = False
        '
        'UncheckAllBtn
        '
        Me.UncheckAllBtn.Image = My.Resources.Resources.SelectNone
        Me.UncheckAllBtn.Location = New System.Drawing.Point(23, 0)
        Me.UncheckAllBtn.Margin = New System.Windows.Forms.Padding(0)
        Me.UncheckAllBtn.Name = "UncheckAllBtn"
        Me.UncheckAllBtn.Size = New System.Drawing.Size(23, 23)
        Me.UncheckAllBtn.TabIndex = 2
        Me.UncheckAllBtn.UseVisualStyleBackColor = True
        '
        'CheckAllBtn
        '
        Me.CheckAllBtn.Image = My.Resources.Resources.SelectAll
        Me.CheckAllBtn.Location = New System.Drawing.Point(0, 0)
        Me.CheckAllBtn.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckAllBtn.Name = "CheckAllBtn"
        Me.CheckAllBtn.Size = New System.Drawing.Size(23, 23)
        Me.CheckAllBtn.TabIndex = 2
        Me.CheckAllBtn.UseVisualStyleBackColor = True
        '
        'SearchCB
        '
        Me.Tylt.SetColumnSpan(Me.SearchCB, 5)
        Me.SearchCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SearchCB.Location = New System.Drawing.Point(0, 23)
        Me.SearchCB.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchCB.Name = "SearchCB"
        Me.SearchCB.PlaceHolder = "Search Values..."
        Me.SearchCB.Size = New System.Drawing.Size(187, 20)
        Me.SearchCB.TabIndex = 0
        Me.SearchCB.Visible = False
        '
        'StatusPnl
        '
        Me.StatusPnl.AutoSize = True
        Me.Tylt.SetColumnSpan(Me.StatusPnl, 5)
        Me.StatusPnl.Controls.Add(Me.StatusImage)
        Me.StatusPnl.Controls.Add(Me.LoadingStatusLbl)
        Me.StatusPnl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StatusPnl.Location = New System.Drawing.Point(0, 199)
        Me.StatusPnl.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusPnl.Name = "StatusPnl"
        Me.StatusPnl.Size = New System.Drawing.Size(187, 12)
        Me.StatusPnl.TabIndex = 5
        Me.StatusPnl.Visible = False
        '
        'StatusImage
        '
        Me.StatusImage.Image = My.Resources.Resources.Information
        Me.StatusImage.Location = New System.Drawing.Point(0, 1)
        Me.StatusImage.Margin = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.StatusImage.Name = "StatusImage"
        Me.StatusImage.Size = New System.Drawing.Size(10, 10)
        Me.StatusImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.StatusImage.TabIndex = 1
        Me.StatusImage.TabStop = False
        '
        'LoadingStatusLbl
        '
        Me.LoadingStatusLbl.AutoSize = True
        Me.LoadingStatusLbl.Dock = System.Windows.Forms.DockStyle.Left
        Me.LoadingStatusLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LoadingStatusLbl.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.LoadingStatusLbl.Location = New System.Drawing.Point(10, 0)
        Me.LoadingStatusLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.LoadingStatusLbl.Name = "LoadingStatusLbl"
        Me.LoadingStatusLbl.Size = New System.Drawing.Size(62, 12)
        Me.LoadingStatusLbl.TabIndex = 5
        Me.LoadingStatusLbl.Text = "Loaded {0}/{1}"
        Me.LoadingStatusLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GripPB
        '
        Me.GripPB.Location = New System.Drawing.Point(172, 224)
        Me.GripPB.Margin = New System.Windows.Forms.Padding(8, 13, 0, 0)
        Me.GripPB.Name = "GripPB"
        Me.GripPB.Size = New System.Drawing.Size(15, 15)
        Me.GripPB.TabIndex = 6
        Me.GripPB.TabStop = False
        '
        'ViewColumnValuesFilterControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.Tylt)
        Me.Name = "ViewColumnValuesFilterControl"
        Me.Size = New System.Drawing.Size(187, 244)
        Me.Tylt.ResumeLayout(False)
        Me.Tylt.PerformLayout()
        Me.StatusPnl.ResumeLayout(False)
        Me.StatusPnl.PerformLayout()
        CType(Me.StatusImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GripPB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Tylt As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TreeView As TreeViewSearch
    Friend WithEvents OKBtn As Button
    Friend WithEvents SearchCB As SearchBoxCue
    Friend WithEvents CheckAllBtn As Button
    Friend WithEvents StatusPnl As FlowLayoutPanel
    Friend WithEvents StatusImage As System.Windows.Forms.PictureBox
    Friend WithEvents LoadingStatusLbl As System.Windows.Forms.Label
    Friend WithEvents SearchToggleBtn As System.Windows.Forms.Button
    Friend WithEvents UncheckAllBtn As System.Windows.Forms.Button
    Friend WithEvents SelectResultBtn As System.Windows.Forms.Button
    Friend WithEvents GripPB As System.Windows.Forms.PictureBox
End Class
End Namespace
