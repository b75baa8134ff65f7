Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TreeViewSearchCombo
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
        Me.Tylt = New System.Windows.Forms.TableLayoutPanel()
        Me.TreeView = New TreeViewSearch()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.SearchCB = New TextBoxCue()
        Me.ToggleAllBtn = New System.Windows.Forms.Button()
        Me.StatusPnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.StatusImage = New System.Windows.Forms.PictureBox()
        Me.LoadingStatusLbl = New System.Windows.Forms.Label()
        Me.Tylt.SuspendLayout()
        Me.StatusPnl.SuspendLayout()
        CType(Me.StatusImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Tylt
        '
        Me.Tylt.ColumnCount = 2
        Me.Tylt.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.Tylt.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tylt.Controls.Add(Me.TreeView, 0, 2)
        Me.Tylt.Controls.Add(Me.OKBtn, 1, 4)
        Me.Tylt.Controls.Add(Me.SearchCB, 0, 1)
        Me.Tylt.Controls.Add(Me.ToggleAllBtn, 0, 4)
        Me.Tylt.Controls.Add(Me.StatusPnl, 0, 3)
        Me.Tylt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tylt.Location = New System.Drawing.Point(0, 0)
        Me.Tylt.Name = "Tylt"
        Me.Tylt.RowCount = 5
        Me.Tylt.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.Tylt.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.Tylt.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tylt.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.Tylt.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.Tylt.Size = New System.Drawing.Size(180, 230)
        Me.Tylt.TabIndex = 0
        '
        'TreeView
        '
        Me.Tylt.SetColumnSpan(Me.TreeView, 2)
        Me.TreeView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.TreeView.HighlightSelection = True
        Me.TreeView.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TreeView.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TreeView.Location = New System.Drawing.Point(3, 24)
        Me.TreeView.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.TreeView.Name = "TreeView"
        Me.TreeView.SearchValue = Nothing
        Me.TreeView.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TreeView.Size = New System.Drawing.Size(174, 165)
        Me.TreeView.TabIndex = 0
        Me.TreeView.UseExplorerTheme = False
        '
        'OKBtn
        '
        Me.OKBtn.Dock = System.Windows.Forms.DockStyle.Right
        Me.OKBtn.Location = New System.Drawing.Point(102, 204)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 1
        Me.OKBtn.Text = "&OK"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'SearchCB
        '
        Me.Tylt.SetColumnSpan(Me.SearchCB, 2)
        Me.SearchCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SearchCB.Location = New System.Drawing.Point(3, 3)
        Me.SearchCB.Margin = New System.Windows.Forms.Padding(3, 3, 3, 1)
        Me.SearchCB.Name = "SearchCB"
        Me.SearchCB.PlaceHolder = "Search Values..."
        Me.SearchCB.Size = New System.Drawing.Size(174, 20)
        Me.SearchCB.TabIndex = 4
        '
        'ToggleAllBtn
        '
        Me.ToggleAllBtn.Location = New System.Drawing.Point(3, 204)
        Me.ToggleAllBtn.Name = "ToggleAllBtn"
        Me.ToggleAllBtn.Size = New System.Drawing.Size(75, 23)
        Me.ToggleAllBtn.TabIndex = 3
        Me.ToggleAllBtn.Text = "Select All"
        Me.ToggleAllBtn.UseVisualStyleBackColor = True
        '
        'StatusPnl
        '
        Me.StatusPnl.AutoSize = True
        Me.Tylt.SetColumnSpan(Me.StatusPnl, 2)
        Me.StatusPnl.Controls.Add(Me.StatusImage)
        Me.StatusPnl.Controls.Add(Me.LoadingStatusLbl)
        Me.StatusPnl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StatusPnl.Location = New System.Drawing.Point(3, 189)
        Me.StatusPnl.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.StatusPnl.Name = "StatusPnl"
        Me.StatusPnl.Size = New System.Drawing.Size(174, 12)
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
        Me.LoadingStatusLbl.TabIndex = 0
        Me.LoadingStatusLbl.Text = "Loaded {0}/{1}"
        Me.LoadingStatusLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TreeViewSearchCombo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.Tylt)
        Me.Name = "TreeViewSearchCombo"
        Me.Size = New System.Drawing.Size(180, 230)
        Me.Tylt.ResumeLayout(False)
        Me.Tylt.PerformLayout()
        Me.StatusPnl.ResumeLayout(False)
        Me.StatusPnl.PerformLayout()
        CType(Me.StatusImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Tylt As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TreeView As TreeViewSearch
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents SearchCB As TextBoxCue
    Friend WithEvents ToggleAllBtn As System.Windows.Forms.Button
    Friend WithEvents StatusPnl As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents StatusImage As System.Windows.Forms.PictureBox
    Friend WithEvents LoadingStatusLbl As System.Windows.Forms.Label

End Class
End Namespace
