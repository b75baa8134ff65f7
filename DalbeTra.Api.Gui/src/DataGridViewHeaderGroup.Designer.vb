Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DataGridViewHeaderGroup
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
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
        Me.InstructionLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'InstructionLabel
        '
        Me.InstructionLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.InstructionLabel.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.InstructionLabel.Location = New System.Drawing.Point(0, 0)
        Me.InstructionLabel.Name = "InstructionLabel"
        Me.InstructionLabel.Size = New System.Drawing.Size(311, 40)
        Me.InstructionLabel.TabIndex = 0
        Me.InstructionLabel.Text = "<Set the Grid property to a valid DataGridView, and add columns to it with concat" & _
    "enated header names as DataPropertyName (e.g. H1.H2, H1.H3)>"
        Me.InstructionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DataGridViewHeaderGroup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.InstructionLabel)
        Me.Name = "DataGridViewHeaderGroup"
        Me.Size = New System.Drawing.Size(311, 40)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents InstructionLabel As System.Windows.Forms.Label
End Class
End Namespace
