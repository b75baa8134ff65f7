Imports System.ComponentModel

Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ColorFilterKeyUF
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ColorFilterKeyUF))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.MainTS = New System.Windows.Forms.ToolStrip()
        Me.ApplyBtn = New System.Windows.Forms.ToolStripButton()
        Me.KeyMenuMI = New System.Windows.Forms.ToolStripDropDownButton()
        Me.PinBtn = New System.Windows.Forms.ToolStripMenuItem()
        Me.BordersBtn = New System.Windows.Forms.ToolStripMenuItem()
        Me.KeyLayoutMI = New System.Windows.Forms.ToolStripComboBox()
        Me.SaveKeyStateBtn = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.EditFilterMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.CloseMI = New System.Windows.Forms.ToolStripButton()
        Me.MainCS = New DalbeTra.Api.Gui.ColorScalePanel()
        Me.DataGridViewColorColumn1 = New DalbeTra.Api.Gui.DataGridViewColorColumn()
        Me.DataGridViewColorColumn2 = New DalbeTra.Api.Gui.DataGridViewColorColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MainTS.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainTS
        '
        Me.MainTS.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.MainTS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ApplyBtn, Me.KeyMenuMI})
        Me.MainTS.Location = New System.Drawing.Point(0, 0)
        Me.MainTS.Name = "MainTS"
        Me.MainTS.Size = New System.Drawing.Size(215, 25)
        Me.MainTS.TabIndex = 2
        Me.MainTS.Text = "ToolStrip1"
        '
        'ApplyBtn
        '
        Me.ApplyBtn.Image = My.Resources.Resources.Refresh
        Me.ApplyBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ApplyBtn.Name = "ApplyBtn"
        Me.ApplyBtn.Size = New System.Drawing.Size(76, 22)
        Me.ApplyBtn.Text = "Re-Apply"
        Me.ApplyBtn.ToolTipText = "(Re) Apply the associated filter"
        '
        'KeyMenuMI
        '
        Me.KeyMenuMI.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.KeyMenuMI.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.KeyMenuMI.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PinBtn, Me.BordersBtn, Me.KeyLayoutMI, Me.SaveKeyStateBtn, Me.ToolStripSeparator1, Me.EditFilterMI, Me.CloseSeparator, Me.CloseMI})
        Me.KeyMenuMI.Image = CType(resources.GetObject("KeyMenuMI.Image"), System.Drawing.Image)
        Me.KeyMenuMI.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.KeyMenuMI.Name = "KeyMenuMI"
        Me.KeyMenuMI.Size = New System.Drawing.Size(29, 22)
        Me.KeyMenuMI.Text = "..."
        '
        'PinBtn
        '
        Me.PinBtn.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.PinBtn.CheckOnClick = True
        Me.PinBtn.Image = My.Resources.Resources.Pin
        Me.PinBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PinBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PinBtn.Name = "PinBtn"
        Me.PinBtn.Size = New System.Drawing.Size(240, 22)
        Me.PinBtn.Text = "Keep on Top"
        Me.PinBtn.ToolTipText = "Pin the Key on top of other windows"
        '
        'BordersBtn
        '
        Me.BordersBtn.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BordersBtn.CheckOnClick = True
        Me.BordersBtn.Image = My.Resources.Resources.Borders
        Me.BordersBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BordersBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BordersBtn.Name = "BordersBtn"
        Me.BordersBtn.Size = New System.Drawing.Size(240, 22)
        Me.BordersBtn.Text = "Show Borders"
        Me.BordersBtn.ToolTipText = "Hide/Show Key borders"
        '
        'KeyLayoutMI
        '
        Me.KeyLayoutMI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KeyLayoutMI.Name = "KeyLayoutMI"
        Me.KeyLayoutMI.Size = New System.Drawing.Size(180, 23)
        '
        'SaveKeyStateBtn
        '
        Me.SaveKeyStateBtn.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.SaveKeyStateBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveKeyStateBtn.Name = "SaveKeyStateBtn"
        Me.SaveKeyStateBtn.Size = New System.Drawing.Size(240, 22)
        Me.SaveKeyStateBtn.Text = "Save Settings"
        Me.SaveKeyStateBtn.ToolTipText = "Save Key Borders, Size and Position" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to be reused next time it is shown"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(237, 6)
        '
        'EditFilterMI
        '
        Me.EditFilterMI.Name = "EditFilterMI"
        Me.EditFilterMI.Size = New System.Drawing.Size(240, 22)
        Me.EditFilterMI.Text = "Edit Parent Filter"
        '
        'CloseSeparator
        '
        Me.CloseSeparator.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.CloseSeparator.Name = "CloseSeparator"
        Me.CloseSeparator.Size = New System.Drawing.Size(237, 6)
        '
        'CloseMI
        '
        Me.CloseMI.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.CloseMI.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.CloseMI.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CloseMI.Name = "CloseMI"
        Me.CloseMI.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.CloseMI.Size = New System.Drawing.Size(40, 19)
        Me.CloseMI.Text = "Close"
        '
        'MainCS
        '
        Me.MainCS.BackColor = System.Drawing.SystemColors.Window
        Me.MainCS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainCS.Filter = Nothing
        Me.MainCS.Location = New System.Drawing.Point(0, 0)
        Me.MainCS.Margin = New System.Windows.Forms.Padding(0)
        Me.MainCS.Name = "ColorScale1"
        Me.MainCS.Padding = New System.Windows.Forms.Padding(5)
        Me.MainCS.Renderer.GradientMarkeeLength = 12
        Me.MainCS.Renderer.GradientMarkeeMargin = 3
        Me.MainCS.Size = New System.Drawing.Size(215, 270)
        Me.MainCS.TabIndex = 3
        '
        'DataGridViewColorColumn1
        '
        Me.DataGridViewColorColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewColorColumn1.DataPropertyName = "Color"
        Me.DataGridViewColorColumn1.DisplayColorName = False
        Me.DataGridViewColorColumn1.HeaderText = "Color"
        Me.DataGridViewColorColumn1.MinimumWidth = 50
        Me.DataGridViewColorColumn1.Name = "DataGridViewColorColumn1"
        Me.DataGridViewColorColumn1.ReadOnly = True
        Me.DataGridViewColorColumn1.Width = 50
        '
        'DataGridViewColorColumn2
        '
        Me.DataGridViewColorColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewColorColumn2.DataPropertyName = "Color"
        Me.DataGridViewColorColumn2.DisplayColorName = False
        Me.DataGridViewColorColumn2.HeaderText = "Color"
        Me.DataGridViewColorColumn2.MinimumWidth = 50
        Me.DataGridViewColorColumn2.Name = "DataGridViewColorColumn2"
        Me.DataGridViewColorColumn2.Width = 50
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "StringValue"
        DataGridViewCellStyle1.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewTextBoxColumn1.HeaderText = "Value"
        Me.DataGridViewTextBoxColumn1.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "StringValue"
        Me.DataGridViewTextBoxColumn2.HeaderText = "Original Value"
        Me.DataGridViewTextBoxColumn2.MinimumWidth = 80
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "KeyAlias"
        Me.DataGridViewTextBoxColumn3.HeaderText = "Alias"
        Me.DataGridViewTextBoxColumn3.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        '
        'ColorFilterKeyUF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(215, 270)
        Me.Controls.Add(Me.MainTS)
        Me.Controls.Add(Me.MainCS)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ColorFilterKeyUF"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Filter Name"
        Me.TopMost = True
        Me.MainTS.ResumeLayout(False)
        Me.MainTS.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DataGridViewColorColumn1 As DalbeTra.Api.Gui.DataGridViewColorColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MainTS As System.Windows.Forms.ToolStrip
    Friend WithEvents CloseMI As System.Windows.Forms.ToolStripButton
    Friend WithEvents ApplyBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents DataGridViewColorColumn2 As DalbeTra.Api.Gui.DataGridViewColorColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CloseSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MainCS As DalbeTra.Api.Gui.ColorScalePanel
    Friend WithEvents KeyMenuMI As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents EditFilterMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PinBtn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BordersBtn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveKeyStateBtn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KeyLayoutMI As System.Windows.Forms.ToolStripComboBox

End Class
End Namespace
