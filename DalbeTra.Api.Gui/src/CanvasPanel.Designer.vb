Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CanvasPanel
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CanvasPanel))
        Me.ControlPanel = New System.Windows.Forms.Panel()
        Me.PanelTT = New System.Windows.Forms.ToolTip(Me.components)
        Me.BackgroundPnl = New System.Windows.Forms.Panel()
        Me.SubTitleElbl = New DalbeTra.Api.Gui.StyledLabel()
        Me.TitlePnl = New System.Windows.Forms.Panel()
        Me.TitleElbl = New DalbeTra.Api.Gui.StyledLabel()
        Me.ShowDataBtn = New DalbeTra.Api.Gui.ButtonMask()
        Me.MaximizeBtn = New DalbeTra.Api.Gui.ButtonMask()
        Me.HelpBtn = New DalbeTra.Api.Gui.ButtonMask()
        Me.InformationELbl = New DalbeTra.Api.Gui.StyledLabel()
        Me.BackgroundPnl.SuspendLayout()
        Me.TitlePnl.SuspendLayout()
        Me.SuspendLayout()
        '
        'ControlPanel
        '
        Me.ControlPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ControlPanel.Location = New System.Drawing.Point(0, 12)
        Me.ControlPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.ControlPanel.Name = "ControlPanel"
        Me.ControlPanel.Size = New System.Drawing.Size(247, 162)
        Me.ControlPanel.TabIndex = 1
        '
        'BackgroundPnl
        '
        Me.BackgroundPnl.Controls.Add(Me.ControlPanel)
        Me.BackgroundPnl.Controls.Add(Me.SubTitleElbl)
        Me.BackgroundPnl.Controls.Add(Me.TitlePnl)
        Me.BackgroundPnl.Controls.Add(Me.InformationELbl)
        Me.BackgroundPnl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BackgroundPnl.Location = New System.Drawing.Point(0, 0)
        Me.BackgroundPnl.Margin = New System.Windows.Forms.Padding(0)
        Me.BackgroundPnl.Name = "BackgroundPnl"
        Me.BackgroundPnl.Size = New System.Drawing.Size(247, 180)
        Me.BackgroundPnl.TabIndex = 2
        '
        'SubTitleElbl
        '
        Me.SubTitleElbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.SubTitleElbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubTitleElbl.Location = New System.Drawing.Point(0, 6)
        Me.SubTitleElbl.Name = "SubTitleElbl"
        Me.SubTitleElbl.Size = New System.Drawing.Size(247, 6)
        Me.SubTitleElbl.TabIndex = 0
        Me.SubTitleElbl.Text = "Sub Title"
        '
        'TitlePnl
        '
        Me.TitlePnl.AutoSize = True
        Me.TitlePnl.Controls.Add(Me.TitleElbl)
        Me.TitlePnl.Controls.Add(Me.ShowDataBtn)
        Me.TitlePnl.Controls.Add(Me.MaximizeBtn)
        Me.TitlePnl.Controls.Add(Me.HelpBtn)
        Me.TitlePnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.TitlePnl.Location = New System.Drawing.Point(0, 0)
        Me.TitlePnl.Name = "TitlePnl"
        Me.TitlePnl.Size = New System.Drawing.Size(247, 6)
        Me.TitlePnl.TabIndex = 0
        '
        'TitleElbl
        '
        Me.TitleElbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.TitleElbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleElbl.Location = New System.Drawing.Point(0, 0)
        Me.TitleElbl.Name = "TitleElbl"
        Me.TitleElbl.Size = New System.Drawing.Size(157, 6)
        Me.TitleElbl.TabIndex = 1
        Me.TitleElbl.Text = "Title"
        '
        'ShowDataBtn
        '
        Me.ShowDataBtn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ShowDataBtn.Dock = System.Windows.Forms.DockStyle.Right
        Me.ShowDataBtn.FlatAppearance.BorderSize = 0
        Me.ShowDataBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ShowDataBtn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ShowDataBtn.Image = CType(resources.GetObject("ShowDataBtn.Image"), System.Drawing.Image)
        Me.ShowDataBtn.Location = New System.Drawing.Point(157, 0)
        Me.ShowDataBtn.Mask = Global.My.Resources.Resources.Table
        Me.ShowDataBtn.Name = "ShowDataBtn"
        Me.ShowDataBtn.Size = New System.Drawing.Size(30, 6)
        Me.ShowDataBtn.TabIndex = 2
        Me.ShowDataBtn.UseVisualStyleBackColor = True
        '
        'MaximizeBtn
        '
        Me.MaximizeBtn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MaximizeBtn.Dock = System.Windows.Forms.DockStyle.Right
        Me.MaximizeBtn.FlatAppearance.BorderSize = 0
        Me.MaximizeBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.MaximizeBtn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaximizeBtn.Image = CType(resources.GetObject("MaximizeBtn.Image"), System.Drawing.Image)
        Me.MaximizeBtn.Location = New System.Drawing.Point(187, 0)
        Me.MaximizeBtn.Mask = Global.My.Resources.Resources.Maximize
        Me.MaximizeBtn.Name = "MaximizeBtn"
        Me.MaximizeBtn.Size = New System.Drawing.Size(30, 6)
        Me.MaximizeBtn.TabIndex = 0
        Me.MaximizeBtn.UseVisualStyleBackColor = True
        '
        'HelpBtn
        '
        Me.HelpBtn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.HelpBtn.Dock = System.Windows.Forms.DockStyle.Right
        Me.HelpBtn.FlatAppearance.BorderSize = 0
        Me.HelpBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.HelpBtn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpBtn.Image = CType(resources.GetObject("HelpBtn.Image"), System.Drawing.Image)
        Me.HelpBtn.Location = New System.Drawing.Point(217, 0)
        Me.HelpBtn.Mask = Global.My.Resources.Resources.Help_Contour
        Me.HelpBtn.Name = "HelpBtn"
        Me.HelpBtn.Size = New System.Drawing.Size(30, 6)
        Me.HelpBtn.TabIndex = 3
        Me.HelpBtn.UseVisualStyleBackColor = True
        '
        'InformationELbl
        '
        Me.InformationELbl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.InformationELbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InformationELbl.Location = New System.Drawing.Point(0, 174)
        Me.InformationELbl.Name = "InformationELbl"
        Me.InformationELbl.Size = New System.Drawing.Size(247, 6)
        Me.InformationELbl.TabIndex = 2
        Me.InformationELbl.Text = "Information"
        '
        'CanvasPanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.BackgroundPnl)
        Me.DoubleBuffered = True
        Me.Name = "CanvasPanel"
        Me.Size = New System.Drawing.Size(247, 180)
        Me.BackgroundPnl.ResumeLayout(False)
        Me.BackgroundPnl.PerformLayout()
        Me.TitlePnl.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents ControlPanel As System.Windows.Forms.Panel
    Private WithEvents PanelTT As System.Windows.Forms.ToolTip
    Private WithEvents BackgroundPnl As System.Windows.Forms.Panel
    Friend WithEvents SubTitleElbl As DalbeTra.Api.Gui.StyledLabel
    Friend WithEvents TitleElbl As DalbeTra.Api.Gui.StyledLabel
    Friend WithEvents InformationELbl As DalbeTra.Api.Gui.StyledLabel
    Friend WithEvents TitlePnl As System.Windows.Forms.Panel
    Friend WithEvents MaximizeBtn As DalbeTra.Api.Gui.ButtonMask
    Friend WithEvents ShowDataBtn As DalbeTra.Api.Gui.ButtonMask
    Friend WithEvents HelpBtn As DalbeTra.Api.Gui.ButtonMask

End Class
End Namespace
