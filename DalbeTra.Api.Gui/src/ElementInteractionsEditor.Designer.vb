Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ElementInteractionsEditor
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MaximizeCBx = New System.Windows.Forms.CheckBox()
        Me.DataModeCBx = New System.Windows.Forms.CheckBox()
        Me.HelpCBx = New System.Windows.Forms.CheckBox()
        Me.CustomHelpLlbl = New System.Windows.Forms.LinkLabel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MaximizeCBx
        '
        Me.MaximizeCBx.AutoSize = True
        Me.MaximizeCBx.Checked = True
        Me.MaximizeCBx.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MaximizeCBx.Dock = System.Windows.Forms.DockStyle.Top
        Me.MaximizeCBx.Location = New System.Drawing.Point(0, 0)
        Me.MaximizeCBx.Name = "MaximizeCBx"
        Me.MaximizeCBx.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.MaximizeCBx.Size = New System.Drawing.Size(120, 22)
        Me.MaximizeCBx.TabIndex = 0
        Me.MaximizeCBx.Text = "Maximize"
        Me.MaximizeCBx.UseVisualStyleBackColor = True
        '
        'DataModeCBx
        '
        Me.DataModeCBx.AutoSize = True
        Me.DataModeCBx.Checked = True
        Me.DataModeCBx.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DataModeCBx.Dock = System.Windows.Forms.DockStyle.Top
        Me.DataModeCBx.Location = New System.Drawing.Point(0, 22)
        Me.DataModeCBx.Name = "DataModeCBx"
        Me.DataModeCBx.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.DataModeCBx.Size = New System.Drawing.Size(120, 22)
        Me.DataModeCBx.TabIndex = 1
        Me.DataModeCBx.Text = "Data Mode"
        Me.DataModeCBx.UseVisualStyleBackColor = True
        '
        'HelpCBx
        '
        Me.HelpCBx.AutoSize = True
        Me.HelpCBx.Checked = True
        Me.HelpCBx.CheckState = System.Windows.Forms.CheckState.Checked
        Me.HelpCBx.Location = New System.Drawing.Point(0, 5)
        Me.HelpCBx.Margin = New System.Windows.Forms.Padding(0)
        Me.HelpCBx.Name = "HelpCBx"
        Me.HelpCBx.Size = New System.Drawing.Size(48, 17)
        Me.HelpCBx.TabIndex = 2
        Me.HelpCBx.Text = "Help"
        Me.HelpCBx.UseVisualStyleBackColor = True
        '
        'CustomHelpLlbl
        '
        Me.CustomHelpLlbl.AutoSize = True
        Me.CustomHelpLlbl.LinkColor = System.Drawing.Color.Teal
        Me.CustomHelpLlbl.Location = New System.Drawing.Point(48, 6)
        Me.CustomHelpLlbl.Margin = New System.Windows.Forms.Padding(0, 1, 3, 0)
        Me.CustomHelpLlbl.Name = "CustomHelpLlbl"
        Me.CustomHelpLlbl.Size = New System.Drawing.Size(55, 13)
        Me.CustomHelpLlbl.TabIndex = 3
        Me.CustomHelpLlbl.TabStop = True
        Me.CustomHelpLlbl.Text = "Customize"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.Controls.Add(Me.HelpCBx)
        Me.FlowLayoutPanel1.Controls.Add(Me.CustomHelpLlbl)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 44)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(120, 22)
        Me.FlowLayoutPanel1.TabIndex = 4
        '
        'ElementInteractionsEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.DataModeCBx)
        Me.Controls.Add(Me.MaximizeCBx)
        Me.Name = "ElementInteractionsEditor"
        Me.Size = New System.Drawing.Size(120, 74)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MaximizeCBx As System.Windows.Forms.CheckBox
    Friend WithEvents DataModeCBx As System.Windows.Forms.CheckBox
    Friend WithEvents HelpCBx As System.Windows.Forms.CheckBox
    Friend WithEvents CustomHelpLlbl As System.Windows.Forms.LinkLabel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel

End Class
End Namespace
