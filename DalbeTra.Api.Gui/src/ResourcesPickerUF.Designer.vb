Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ResourcesPickerUF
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
        Me.ImagesLbx = New System.Windows.Forms.ListBox()
        Me.PreviewPB = New System.Windows.Forms.PictureBox()
        Me.ButtonsPnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.RemoveBtn = New System.Windows.Forms.Button()
        Me.AddBtn = New System.Windows.Forms.Button()
        CType(Me.PreviewPB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonsPnl.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImagesLbx
        '
        Me.ImagesLbx.Dock = System.Windows.Forms.DockStyle.Left
        Me.ImagesLbx.IntegralHeight = False
        Me.ImagesLbx.Name = "ImagesLbx"
        Me.ImagesLbx.Size = New System.Drawing.Size(180, 300)
        Me.ImagesLbx.TabIndex = 0
        '
        'PreviewPB
        '
        Me.PreviewPB.BackColor = System.Drawing.SystemColors.Window
        Me.PreviewPB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PreviewPB.Name = "PreviewPB"
        Me.PreviewPB.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'ButtonsPnl
        '
        Me.ButtonsPnl.AutoSize = True
        Me.ButtonsPnl.Controls.Add(Me.CancelBtn)
        Me.ButtonsPnl.Controls.Add(Me.OKBtn)
        Me.ButtonsPnl.Controls.Add(Me.RemoveBtn)
        Me.ButtonsPnl.Controls.Add(Me.AddBtn)
        Me.ButtonsPnl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonsPnl.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.ButtonsPnl.Name = "ButtonsPnl"
        '
        'CancelBtn
        '
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 4
        Me.CancelBtn.Text = "&Cancel"
        '
        'OKBtn
        '
        Me.OKBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 3
        Me.OKBtn.Text = "&OK"
        '
        'RemoveBtn
        '
        Me.RemoveBtn.Name = "RemoveBtn"
        Me.RemoveBtn.Size = New System.Drawing.Size(75, 23)
        Me.RemoveBtn.TabIndex = 2
        Me.RemoveBtn.Text = "&Remove"
        '
        'AddBtn
        '
        Me.AddBtn.Name = "AddBtn"
        Me.AddBtn.Size = New System.Drawing.Size(75, 23)
        Me.AddBtn.TabIndex = 1
        Me.AddBtn.Text = "&Add..."
        '
        'ResourcesPickerUF
        '
        Me.AcceptButton = Me.OKBtn
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(484, 331)
        Me.Controls.Add(Me.PreviewPB)
        Me.Controls.Add(Me.ImagesLbx)
        Me.Controls.Add(Me.ButtonsPnl)
        Me.Icon = My.Resources.Resources.DalbeTra
        Me.MinimizeBox = False
        Me.Name = "ResourcesPickerUF"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Project images"
        CType(Me.PreviewPB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonsPnl.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ImagesLbx As System.Windows.Forms.ListBox
    Friend WithEvents PreviewPB As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonsPnl As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents RemoveBtn As System.Windows.Forms.Button
    Friend WithEvents AddBtn As System.Windows.Forms.Button
End Class
End Namespace
