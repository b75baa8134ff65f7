Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HelpUF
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
        Me.HelpWB = New System.Windows.Forms.WebBrowser()
        Me.SuspendLayout()
        '
        'HelpWB
        '
        Me.HelpWB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpWB.Name = "HelpWB"
        Me.HelpWB.TabIndex = 0
        '
        'HelpUF
        '
        Me.ClientSize = New System.Drawing.Size(584, 461)
        Me.Controls.Add(Me.HelpWB)
        Me.Icon = My.Resources.Resources.DalbeTra
        Me.Name = "HelpUF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Help"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents HelpWB As System.Windows.Forms.WebBrowser
End Class
End Namespace
