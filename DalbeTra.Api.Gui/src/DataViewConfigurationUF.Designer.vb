Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DataViewConfigurationUF
    Inherits DalbeTraLicensedForm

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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.NamePnl = New System.Windows.Forms.Panel()
        Me.NameTB = New System.Windows.Forms.TextBox()
        Me.NameLbl = New System.Windows.Forms.Label()
        Me.ControlHostPnl = New System.Windows.Forms.Panel()
        Me.ButtonsPnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.NamePnl.SuspendLayout()
        Me.ButtonsPnl.SuspendLayout()
        Me.SuspendLayout()
        '
        'NamePnl
        '
        Me.NamePnl.Controls.Add(Me.NameTB)
        Me.NamePnl.Controls.Add(Me.NameLbl)
        Me.NamePnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.NamePnl.Name = "NamePnl"
        Me.NamePnl.Padding = New System.Windows.Forms.Padding(10, 8, 10, 4)
        Me.NamePnl.Size = New System.Drawing.Size(484, 34)
        '
        'NameTB
        '
        Me.NameTB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NameTB.Name = "NameTB"
        Me.NameTB.TabIndex = 0
        '
        'NameLbl
        '
        Me.NameLbl.Dock = System.Windows.Forms.DockStyle.Left
        Me.NameLbl.Name = "NameLbl"
        Me.NameLbl.Size = New System.Drawing.Size(60, 22)
        Me.NameLbl.Text = "Name:"
        Me.NameLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ControlHostPnl
        '
        Me.ControlHostPnl.AutoScroll = True
        Me.ControlHostPnl.BackColor = System.Drawing.SystemColors.Window
        Me.ControlHostPnl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ControlHostPnl.Name = "ControlHostPnl"
        Me.ControlHostPnl.Padding = New System.Windows.Forms.Padding(10)
        Me.ControlHostPnl.Size = New System.Drawing.Size(484, 290)
        Me.ControlHostPnl.TabIndex = 1
        '
        'ButtonsPnl
        '
        Me.ButtonsPnl.AutoSize = True
        Me.ButtonsPnl.Controls.Add(Me.CancelBtn)
        Me.ButtonsPnl.Controls.Add(Me.OKBtn)
        Me.ButtonsPnl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonsPnl.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.ButtonsPnl.Name = "ButtonsPnl"
        '
        'CancelBtn
        '
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 3
        Me.CancelBtn.Text = "&Cancel"
        '
        'OKBtn
        '
        Me.OKBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 2
        Me.OKBtn.Text = "&OK"
        '
        'DataViewConfigurationUF
        '
        Me.AcceptButton = Me.OKBtn
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(484, 361)
        Me.Controls.Add(Me.ControlHostPnl)
        Me.Controls.Add(Me.NamePnl)
        Me.Controls.Add(Me.ButtonsPnl)
        Me.Icon = My.Resources.Resources.DalbeTra
        Me.MinimizeBox = False
        Me.Name = "DataViewConfigurationUF"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "View configuration"
        Me.NamePnl.ResumeLayout(False)
        Me.NamePnl.PerformLayout()
        Me.ButtonsPnl.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents NamePnl As System.Windows.Forms.Panel
    Friend WithEvents NameTB As System.Windows.Forms.TextBox
    Friend WithEvents NameLbl As System.Windows.Forms.Label
    Friend WithEvents ControlHostPnl As System.Windows.Forms.Panel
    Friend WithEvents ButtonsPnl As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents OKBtn As System.Windows.Forms.Button
End Class
End Namespace
