<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SplashScreenUF
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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
        Me.VersionLbl = New System.Windows.Forms.Label
        Me.CopyrightLbl = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'VersionLbl
        '
        Me.VersionLbl.AutoSize = True
        Me.VersionLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VersionLbl.ForeColor = System.Drawing.Color.LightGray
        Me.VersionLbl.Location = New System.Drawing.Point(227, 233)
        Me.VersionLbl.Name = "VersionLbl"
        Me.VersionLbl.Size = New System.Drawing.Size(57, 12)
        Me.VersionLbl.TabIndex = 0
        Me.VersionLbl.Text = "Version 1.18"
        '
        'CopyrightLbl
        '
        Me.CopyrightLbl.AutoSize = True
        Me.CopyrightLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CopyrightLbl.ForeColor = System.Drawing.Color.LightGray
        Me.CopyrightLbl.Location = New System.Drawing.Point(227, 220)
        Me.CopyrightLbl.Name = "CopyrightLbl"
        Me.CopyrightLbl.Size = New System.Drawing.Size(127, 12)
        Me.CopyrightLbl.TabIndex = 0
        Me.CopyrightLbl.Text = "Copyright © Sample Company"
        '
        'SplashScreenUF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.Resources.SplashScreen
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.ClientSize = New System.Drawing.Size(401, 251)
        Me.ControlBox = False
        Me.Controls.Add(Me.CopyrightLbl)
        Me.Controls.Add(Me.VersionLbl)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SplashScreenUF"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents VersionLbl As System.Windows.Forms.Label
    Friend WithEvents CopyrightLbl As System.Windows.Forms.Label
End Class
