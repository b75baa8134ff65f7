Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DataSourceProviderUF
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SourcesLbx = New System.Windows.Forms.ListBox()
        Me.DescriptionLbl = New System.Windows.Forms.Label()
        Me.ButtonsPnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.ButtonsPnl.SuspendLayout()
        Me.SuspendLayout()
        '
        'SourcesLbx
        '
        Me.SourcesLbx.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SourcesLbx.IntegralHeight = False
        Me.SourcesLbx.Name = "SourcesLbx"
        Me.SourcesLbx.TabIndex = 0
        '
        'DescriptionLbl
        '
        Me.DescriptionLbl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DescriptionLbl.Name = "DescriptionLbl"
        Me.DescriptionLbl.Padding = New System.Windows.Forms.Padding(5)
        Me.DescriptionLbl.Size = New System.Drawing.Size(344, 50)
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
        Me.CancelBtn.TabIndex = 2
        Me.CancelBtn.Text = "&Cancel"
        '
        'OKBtn
        '
        Me.OKBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 1
        Me.OKBtn.Text = "&OK"
        '
        'DataSourceProviderUF
        '
        Me.AcceptButton = Me.OKBtn
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(344, 361)
        Me.Controls.Add(Me.SourcesLbx)
        Me.Controls.Add(Me.DescriptionLbl)
        Me.Controls.Add(Me.ButtonsPnl)
        Me.Icon = My.Resources.Resources.DalbeTra
        Me.MinimizeBox = False
        Me.Name = "DataSourceProviderUF"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pick the type of the new source"
        Me.ButtonsPnl.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents SourcesLbx As System.Windows.Forms.ListBox
    Friend WithEvents DescriptionLbl As System.Windows.Forms.Label
    Friend WithEvents ButtonsPnl As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents OKBtn As System.Windows.Forms.Button
End Class
End Namespace
