Imports System.ComponentModel

Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StyledTextEditor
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
        Me.TextTB = New System.Windows.Forms.TextBox()
        Me.StyleTS = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.FontSizeNud = New DalbeTra.Api.Gui.ToolStripNumericUpDown()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ForeColorBtn = New DalbeTra.Api.Gui.ToolStripColorButton()
        Me.BackColorBtn = New DalbeTra.Api.Gui.ToolStripColorButton()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.BoldBtn = New DalbeTra.Api.Gui.ToolStripButtonBindable()
        Me.ItalicBtn = New DalbeTra.Api.Gui.ToolStripButtonBindable()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.AlignLeftBtn = New System.Windows.Forms.ToolStripButton()
        Me.AlignCenterBtn = New System.Windows.Forms.ToolStripButton()
        Me.AlignRightBtn = New System.Windows.Forms.ToolStripButton()
        Me.ShowCbx = New System.Windows.Forms.CheckBox()
        Me.StyleTS.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextTB
        '
        Me.TextTB.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextTB.Location = New System.Drawing.Point(0, 49)
        Me.TextTB.Multiline = True
        Me.TextTB.Name = "TextTB"
        Me.TextTB.Size = New System.Drawing.Size(329, 23)
        Me.TextTB.TabIndex = 4
        Me.TextTB.Visible = False
        '
        'StyleTS
        '
        Me.StyleTS.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.StyleTS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.FontSizeNud, Me.ToolStripSeparator10, Me.ForeColorBtn, Me.BackColorBtn, Me.ToolStripSeparator12, Me.BoldBtn, Me.ItalicBtn, Me.ToolStripSeparator13, Me.AlignLeftBtn, Me.AlignCenterBtn, Me.AlignRightBtn})
        Me.StyleTS.Location = New System.Drawing.Point(0, 23)
        Me.StyleTS.Name = "StyleTS"
        Me.StyleTS.Padding = New System.Windows.Forms.Padding(0)
        Me.StyleTS.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.StyleTS.Size = New System.Drawing.Size(329, 26)
        Me.StyleTS.TabIndex = 3
        Me.StyleTS.Text = "ToolStrip1"
        Me.StyleTS.Visible = False
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.AutoSize = False
        Me.ToolStripLabel1.Image = My.Resources.Resources.TextSize
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(19, 23)
        '
        'FontSizeNud
        '
        Me.FontSizeNud.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.FontSizeNud.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.FontSizeNud.Name = "FontSizeNud"
        Me.FontSizeNud.Size = New System.Drawing.Size(41, 23)
        Me.FontSizeNud.Text = "14"
        Me.FontSizeNud.ToolTipText = "Font Size"
        Me.FontSizeNud.Value = New Decimal(New Integer() {14, 0, 0, 0})
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 26)
        '
        'ForeColorBtn
        '
        Me.ForeColorBtn.Color = System.Drawing.Color.Black
        Me.ForeColorBtn.ColorBandHeight = 3
        Me.ForeColorBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ForeColorBtn.Image = My.Resources.Resources.Forecolor
        Me.ForeColorBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ForeColorBtn.Margin = New System.Windows.Forms.Padding(3, 1, 0, 2)
        Me.ForeColorBtn.Name = "ForeColorBtn"
        Me.ForeColorBtn.Size = New System.Drawing.Size(23, 23)
        Me.ForeColorBtn.Text = "ToolStripButton4"
        Me.ForeColorBtn.ToolTipText = "Text Color"
        '
        'BackColorBtn
        '
        Me.BackColorBtn.Color = System.Drawing.Color.White
        Me.BackColorBtn.ColorBandHeight = 3
        Me.BackColorBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BackColorBtn.Image = My.Resources.Resources.BackgoundFill
        Me.BackColorBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BackColorBtn.Name = "BackColorBtn"
        Me.BackColorBtn.Size = New System.Drawing.Size(23, 23)
        Me.BackColorBtn.ToolTipText = "Background Color"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 26)
        '
        'BoldBtn
        '
        Me.BoldBtn.CheckOnClick = True
        Me.BoldBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BoldBtn.Image = My.Resources.Resources.Bold
        Me.BoldBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BoldBtn.Name = "BoldBtn"
        Me.BoldBtn.Size = New System.Drawing.Size(23, 23)
        Me.BoldBtn.Text = "B"
        Me.BoldBtn.ToolTipText = "Bold"
        '
        'ItalicBtn
        '
        Me.ItalicBtn.CheckOnClick = True
        Me.ItalicBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ItalicBtn.Image = My.Resources.Resources.Italic
        Me.ItalicBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ItalicBtn.Name = "ItalicBtn"
        Me.ItalicBtn.Size = New System.Drawing.Size(23, 23)
        Me.ItalicBtn.Text = "I"
        Me.ItalicBtn.ToolTipText = "Italic"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 26)
        '
        'AlignLeftBtn
        '
        Me.AlignLeftBtn.Checked = True
        Me.AlignLeftBtn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AlignLeftBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AlignLeftBtn.Image = My.Resources.Resources.AlignLeft
        Me.AlignLeftBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AlignLeftBtn.Name = "AlignLeftBtn"
        Me.AlignLeftBtn.Size = New System.Drawing.Size(23, 23)
        Me.AlignLeftBtn.Text = "L"
        Me.AlignLeftBtn.ToolTipText = "Align Left"
        '
        'AlignCenterBtn
        '
        Me.AlignCenterBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AlignCenterBtn.Image = My.Resources.Resources.AlignCenter
        Me.AlignCenterBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AlignCenterBtn.Name = "AlignCenterBtn"
        Me.AlignCenterBtn.Size = New System.Drawing.Size(23, 23)
        Me.AlignCenterBtn.Text = "C"
        Me.AlignCenterBtn.ToolTipText = "Align Center"
        '
        'AlignRightBtn
        '
        Me.AlignRightBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AlignRightBtn.Image = My.Resources.Resources.AlignRight
        Me.AlignRightBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AlignRightBtn.Name = "AlignRightBtn"
        Me.AlignRightBtn.Size = New System.Drawing.Size(23, 23)
        Me.AlignRightBtn.Text = "R"
        Me.AlignRightBtn.ToolTipText = "Align Right"
        '
        'ShowCbx
        '
        Me.ShowCbx.AutoSize = True
        Me.ShowCbx.Dock = System.Windows.Forms.DockStyle.Top
        Me.ShowCbx.Location = New System.Drawing.Point(0, 0)
        Me.ShowCbx.Name = "ShowCbx"
        Me.ShowCbx.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.ShowCbx.Size = New System.Drawing.Size(329, 23)
        Me.ShowCbx.TabIndex = 1
        Me.ShowCbx.Text = "Show"
        Me.ShowCbx.UseVisualStyleBackColor = True
        '
        'StyledTextEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TextTB)
        Me.Controls.Add(Me.StyleTS)
        Me.Controls.Add(Me.ShowCbx)
        Me.Name = "StyledTextEditor"
        Me.Size = New System.Drawing.Size(329, 77)
        Me.StyleTS.ResumeLayout(False)
        Me.StyleTS.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextTB As System.Windows.Forms.TextBox
    Friend WithEvents StyleTS As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents FontSizeNud As DalbeTra.Api.Gui.ToolStripNumericUpDown
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ForeColorBtn As DalbeTra.Api.Gui.ToolStripColorButton
    Friend WithEvents BackColorBtn As DalbeTra.Api.Gui.ToolStripColorButton
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BoldBtn As DalbeTra.Api.Gui.ToolStripButtonBindable
    Friend WithEvents ItalicBtn As DalbeTra.Api.Gui.ToolStripButtonBindable
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AlignLeftBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents AlignCenterBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents AlignRightBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents ShowCbx As System.Windows.Forms.CheckBox

End Class
End Namespace
