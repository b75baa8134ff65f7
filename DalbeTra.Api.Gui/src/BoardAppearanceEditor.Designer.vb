Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BoardAppearanceEditor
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
        Me.components = New System.ComponentModel.Container()
        Me.StyleTS = New System.Windows.Forms.ToolStrip()
        Me.BackColorBtn = New DalbeTra.Api.Gui.ToolStripColorButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.BorderColorBtn = New System.Windows.Forms.ToolStripLabel()
        Me.ElementsSpacingNud = New DalbeTra.Api.Gui.ToolStripNumericUpDown()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.BoardMarginsTB = New System.Windows.Forms.ToolStripTextBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.CustomIconPB = New System.Windows.Forms.PictureBox()
        Me.BrowseIconBtn = New System.Windows.Forms.LinkLabel()
        Me.FooterExtentNud = New System.Windows.Forms.NumericUpDown()
        Me.RightSideBarExtentNud = New System.Windows.Forms.NumericUpDown()
        Me.LeftSideBarExtentNud = New System.Windows.Forms.NumericUpDown()
        Me.HeaderExtentNud = New System.Windows.Forms.NumericUpDown()
        Me.FooterCBx = New System.Windows.Forms.CheckBox()
        Me.RightSideBarCBx = New System.Windows.Forms.CheckBox()
        Me.LeftSideBarCBx = New System.Windows.Forms.CheckBox()
        Me.HeaderCbx = New System.Windows.Forms.CheckBox()
        Me.MainTT = New System.Windows.Forms.ToolTip(Me.components)
        Me.IgnoreIdMatchWarningsCBX = New System.Windows.Forms.CheckBox()
        Me.StyleTS.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.CustomIconPB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FooterExtentNud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RightSideBarExtentNud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeftSideBarExtentNud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HeaderExtentNud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StyleTS
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.StyleTS, 3)
        Me.StyleTS.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.StyleTS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BackColorBtn, Me.ToolStripSeparator10, Me.BorderColorBtn, Me.ElementsSpacingNud, Me.ToolStripLabel1, Me.BoardMarginsTB})
        Me.StyleTS.Location = New System.Drawing.Point(0, 0)
        Me.StyleTS.Name = "StyleTS"
        Me.StyleTS.Padding = New System.Windows.Forms.Padding(0)
        Me.StyleTS.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.StyleTS.Size = New System.Drawing.Size(270, 26)
        Me.StyleTS.TabIndex = 5
        Me.StyleTS.Text = "ToolStrip1"
        '
        'BackColorBtn
        '
        Me.BackColorBtn.Color = System.Drawing.Color.White
        Me.BackColorBtn.ColorBandHeight = 3
        Me.BackColorBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BackColorBtn.Image = My.Resources.Resources.BackgoundFill
        Me.BackColorBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BackColorBtn.Name = "BackColorBtn"
        Me.BackColorBtn.ShareColors = True
        Me.BackColorBtn.Size = New System.Drawing.Size(23, 23)
        Me.BackColorBtn.ToolTipText = "Board Background Color"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 26)
        '
        'BorderColorBtn
        '
        Me.BorderColorBtn.AutoSize = False
        Me.BorderColorBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BorderColorBtn.Image = My.Resources.Resources.BoardPanelSpacing
        Me.BorderColorBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BorderColorBtn.Margin = New System.Windows.Forms.Padding(3, 1, 0, 2)
        Me.BorderColorBtn.Name = "BorderColorBtn"
        Me.BorderColorBtn.Size = New System.Drawing.Size(23, 23)
        '
        'ElementsSpacingNud
        '
        Me.ElementsSpacingNud.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.ElementsSpacingNud.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ElementsSpacingNud.Name = "ElementsSpacingNud"
        Me.ElementsSpacingNud.Size = New System.Drawing.Size(41, 23)
        Me.ElementsSpacingNud.Text = "1"
        Me.ElementsSpacingNud.ToolTipText = "Panels Spacing"
        Me.ElementsSpacingNud.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.AutoSize = False
        Me.ToolStripLabel1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripLabel1.Image = My.Resources.Resources.Board_Borders
        Me.ToolStripLabel1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripLabel1.Margin = New System.Windows.Forms.Padding(3, 1, 0, 2)
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(23, 23)
        '
        'BoardMarginsTB
        '
        Me.BoardMarginsTB.AutoSize = False
        Me.BoardMarginsTB.Name = "BoardMarginsTB"
        Me.BoardMarginsTB.Size = New System.Drawing.Size(75, 26)
        Me.BoardMarginsTB.Text = "0, 0, 0, 0"
        Me.BoardMarginsTB.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.BoardMarginsTB.ToolTipText = "Boards margins" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Left, Top, Right, Bottom"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.StyleTS, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CustomIconPB, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.BrowseIconBtn, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.FooterExtentNud, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.RightSideBarExtentNud, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.LeftSideBarExtentNud, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.HeaderExtentNud, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.FooterCBx, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.RightSideBarCBx, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.LeftSideBarCBx, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.HeaderCbx, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.IgnoreIdMatchWarningsCBX, 0, 7)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 8
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(270, 212)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'CustomIconPB
        '
        Me.CustomIconPB.BackgroundImage = My.Resources.Resources.Browse
        Me.CustomIconPB.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.CustomIconPB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomIconPB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CustomIconPB.Location = New System.Drawing.Point(3, 29)
        Me.CustomIconPB.Name = "CustomIconPB"
        Me.CustomIconPB.Size = New System.Drawing.Size(30, 30)
        Me.CustomIconPB.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.CustomIconPB.TabIndex = 6
        Me.CustomIconPB.TabStop = False
        Me.MainTT.SetToolTip(Me.CustomIconPB, "Recommended icon size is 21x21 pixels")
        '
        'BrowseIconBtn
        '
        Me.BrowseIconBtn.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.BrowseIconBtn, 2)
        Me.BrowseIconBtn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BrowseIconBtn.LinkColor = System.Drawing.Color.Teal
        Me.BrowseIconBtn.Location = New System.Drawing.Point(39, 26)
        Me.BrowseIconBtn.Name = "BrowseIconBtn"
        Me.BrowseIconBtn.Size = New System.Drawing.Size(228, 36)
        Me.BrowseIconBtn.TabIndex = 7
        Me.BrowseIconBtn.TabStop = True
        Me.BrowseIconBtn.Text = "Browse Custom Icons..."
        Me.BrowseIconBtn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BrowseIconBtn.VisitedLinkColor = System.Drawing.Color.Teal
        '
        'FooterExtentNud
        '
        Me.FooterExtentNud.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.FooterExtentNud.Location = New System.Drawing.Point(99, 153)
        Me.FooterExtentNud.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.FooterExtentNud.Name = "FooterExtentNud"
        Me.FooterExtentNud.Size = New System.Drawing.Size(59, 20)
        Me.FooterExtentNud.TabIndex = 8
        Me.FooterExtentNud.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.FooterExtentNud.Visible = False
        '
        'RightSideBarExtentNud
        '
        Me.RightSideBarExtentNud.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.RightSideBarExtentNud.Location = New System.Drawing.Point(99, 127)
        Me.RightSideBarExtentNud.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.RightSideBarExtentNud.Name = "RightSideBarExtentNud"
        Me.RightSideBarExtentNud.Size = New System.Drawing.Size(59, 20)
        Me.RightSideBarExtentNud.TabIndex = 8
        Me.RightSideBarExtentNud.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.RightSideBarExtentNud.Visible = False
        '
        'LeftSideBarExtentNud
        '
        Me.LeftSideBarExtentNud.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.LeftSideBarExtentNud.Location = New System.Drawing.Point(99, 101)
        Me.LeftSideBarExtentNud.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.LeftSideBarExtentNud.Name = "LeftSideBarExtentNud"
        Me.LeftSideBarExtentNud.Size = New System.Drawing.Size(59, 20)
        Me.LeftSideBarExtentNud.TabIndex = 8
        Me.LeftSideBarExtentNud.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.LeftSideBarExtentNud.Visible = False
        '
        'HeaderExtentNud
        '
        Me.HeaderExtentNud.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.HeaderExtentNud.Location = New System.Drawing.Point(99, 75)
        Me.HeaderExtentNud.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.HeaderExtentNud.Name = "HeaderExtentNud"
        Me.HeaderExtentNud.Size = New System.Drawing.Size(59, 20)
        Me.HeaderExtentNud.TabIndex = 8
        Me.HeaderExtentNud.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.HeaderExtentNud.Visible = False
        '
        'FooterCBx
        '
        Me.FooterCBx.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.FooterCBx, 2)
        Me.FooterCBx.Location = New System.Drawing.Point(3, 156)
        Me.FooterCBx.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.FooterCBx.Name = "FooterCBx"
        Me.FooterCBx.Size = New System.Drawing.Size(56, 17)
        Me.FooterCBx.TabIndex = 9
        Me.FooterCBx.Text = "Footer"
        Me.FooterCBx.UseVisualStyleBackColor = True
        '
        'RightSideBarCBx
        '
        Me.RightSideBarCBx.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.RightSideBarCBx, 2)
        Me.RightSideBarCBx.Location = New System.Drawing.Point(3, 130)
        Me.RightSideBarCBx.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.RightSideBarCBx.Name = "RightSideBarCBx"
        Me.RightSideBarCBx.Size = New System.Drawing.Size(90, 17)
        Me.RightSideBarCBx.TabIndex = 9
        Me.RightSideBarCBx.Text = "Right Sidebar"
        Me.RightSideBarCBx.UseVisualStyleBackColor = True
        '
        'LeftSideBarCBx
        '
        Me.LeftSideBarCBx.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.LeftSideBarCBx, 2)
        Me.LeftSideBarCBx.Location = New System.Drawing.Point(3, 104)
        Me.LeftSideBarCBx.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.LeftSideBarCBx.Name = "LeftSideBarCBx"
        Me.LeftSideBarCBx.Size = New System.Drawing.Size(83, 17)
        Me.LeftSideBarCBx.TabIndex = 9
        Me.LeftSideBarCBx.Text = "Left Sidebar"
        Me.LeftSideBarCBx.UseVisualStyleBackColor = True
        '
        'HeaderCbx
        '
        Me.HeaderCbx.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.HeaderCbx, 2)
        Me.HeaderCbx.Location = New System.Drawing.Point(3, 78)
        Me.HeaderCbx.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.HeaderCbx.Name = "HeaderCbx"
        Me.HeaderCbx.Size = New System.Drawing.Size(61, 17)
        Me.HeaderCbx.TabIndex = 9
        Me.HeaderCbx.Text = "Header"
        Me.HeaderCbx.UseVisualStyleBackColor = True
        '
        'MainTT
        '
        '
        'IgnoreIdMatchWarningsCBX
        '
        Me.IgnoreIdMatchWarningsCBX.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.IgnoreIdMatchWarningsCBX, 3)
        Me.IgnoreIdMatchWarningsCBX.Location = New System.Drawing.Point(3, 182)
        Me.IgnoreIdMatchWarningsCBX.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.IgnoreIdMatchWarningsCBX.Name = "IgnoreIdMatchWarningsCBX"
        Me.IgnoreIdMatchWarningsCBX.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.IgnoreIdMatchWarningsCBX.Size = New System.Drawing.Size(149, 27)
        Me.IgnoreIdMatchWarningsCBX.TabIndex = 10
        Me.IgnoreIdMatchWarningsCBX.Text = "Ignore Id Match Warnings"
        Me.MainTT.SetToolTip(Me.IgnoreIdMatchWarningsCBX, "Ignore the warning raised when the active view does not" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "have an Id Match, and do not show the warning" & _
        " banner.")
        Me.IgnoreIdMatchWarningsCBX.UseVisualStyleBackColor = True
        '
        'BoardAppearanceEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "BoardAppearanceEditor"
        Me.Size = New System.Drawing.Size(270, 215)
        Me.StyleTS.ResumeLayout(False)
        Me.StyleTS.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.CustomIconPB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FooterExtentNud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RightSideBarExtentNud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeftSideBarExtentNud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HeaderExtentNud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StyleTS As System.Windows.Forms.ToolStrip
    Friend WithEvents ElementsSpacingNud As DalbeTra.Api.Gui.ToolStripNumericUpDown
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BackColorBtn As DalbeTra.Api.Gui.ToolStripColorButton
    Friend WithEvents BorderColorBtn As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents BoardMarginsTB As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents CustomIconPB As PictureBox
    Friend WithEvents BrowseIconBtn As LinkLabel
    Friend WithEvents MainTT As ToolTip
    Friend WithEvents HeaderExtentNud As NumericUpDown
    Friend WithEvents HeaderCbx As CheckBox
    Friend WithEvents FooterExtentNud As NumericUpDown
    Friend WithEvents RightSideBarExtentNud As NumericUpDown
    Friend WithEvents LeftSideBarExtentNud As NumericUpDown
    Friend WithEvents FooterCBx As CheckBox
    Friend WithEvents RightSideBarCBx As CheckBox
    Friend WithEvents LeftSideBarCBx As CheckBox
    Friend WithEvents IgnoreIdMatchWarningsCBX As CheckBox
End Class
End Namespace
