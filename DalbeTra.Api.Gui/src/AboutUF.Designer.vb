Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutUF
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
        Me.ProductLbl = New System.Windows.Forms.Label()
        Me.VersionLbl = New System.Windows.Forms.Label()
        Me.HostLbl = New System.Windows.Forms.Label()
        Me.LicenceLbl = New System.Windows.Forms.Label()
        Me.CloseBtn = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ProductLbl
        '
        Me.ProductLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold)
        Me.ProductLbl.Location = New System.Drawing.Point(12, 12)
        Me.ProductLbl.Name = "ProductLbl"
        Me.ProductLbl.Size = New System.Drawing.Size(356, 28)
        '
        'VersionLbl
        '
        Me.VersionLbl.Location = New System.Drawing.Point(12, 45)
        Me.VersionLbl.Name = "VersionLbl"
        Me.VersionLbl.Size = New System.Drawing.Size(356, 20)
        '
        'HostLbl
        '
        Me.HostLbl.Location = New System.Drawing.Point(12, 68)
        Me.HostLbl.Name = "HostLbl"
        Me.HostLbl.Size = New System.Drawing.Size(356, 20)
        '
        'LicenceLbl
        '
        Me.LicenceLbl.Location = New System.Drawing.Point(12, 91)
        Me.LicenceLbl.Name = "LicenceLbl"
        Me.LicenceLbl.Size = New System.Drawing.Size(356, 40)
        '
        'CloseBtn
        '
        Me.CloseBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.CloseBtn.Location = New System.Drawing.Point(293, 140)
        Me.CloseBtn.Name = "CloseBtn"
        Me.CloseBtn.Size = New System.Drawing.Size(75, 23)
        Me.CloseBtn.TabIndex = 0
        Me.CloseBtn.Text = "&Close"
        '
        'AboutUF
        '
        Me.AcceptButton = Me.CloseBtn
        Me.CancelButton = Me.CloseBtn
        Me.ClientSize = New System.Drawing.Size(380, 175)
        Me.Controls.Add(Me.ProductLbl)
        Me.Controls.Add(Me.VersionLbl)
        Me.Controls.Add(Me.HostLbl)
        Me.Controls.Add(Me.LicenceLbl)
        Me.Controls.Add(Me.CloseBtn)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = My.Resources.Resources.DalbeTra
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutUF"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ProductLbl As System.Windows.Forms.Label
    Friend WithEvents VersionLbl As System.Windows.Forms.Label
    Friend WithEvents HostLbl As System.Windows.Forms.Label
    Friend WithEvents LicenceLbl As System.Windows.Forms.Label
    Friend WithEvents CloseBtn As System.Windows.Forms.Button
End Class
End Namespace
