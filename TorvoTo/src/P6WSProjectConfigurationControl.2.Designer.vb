<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class P6WSProjectConfigurationControl
Inherits DalbeTra.Api.Gui.DalbeTraCloseableUserControl

'Form remplace la méthode Dispose pour nettoyer la liste des composants.
<System.Diagnostics.DebuggerNonUserCode()> _
Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
    End If
    MyBase.Dispose(disposing)
End Sub

'Requise par le Concepteur Windows Form

'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
'Ne la modifiez pas à l'aide de l'éditeur de code.
<System.Diagnostics.DebuggerStepThrough()> _
Private Sub InitializeComponent()
    Me.ProjectLst = New System.Windows.Forms.ComboBox()
    Me.ProjectBindingSource = New System.Windows.Forms.BindingSource(Me.components)
    Me.Label1 = New System.Windows.Forms.Label()
    Me.ParentTableBtn = New System.Windows.Forms.Button()
    CType(Me.ProjectBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'ProjectLst
    '
    Me.ProjectLst.DataSource = Me.ProjectBindingSource
    Me.ProjectLst.DisplayMember = "Name"
    Me.ProjectLst.FormattingEnabled = True
    Me.ProjectLst.Location = New System.Drawing.Point(3, 16)
    Me.ProjectLst.Name = "ProjectLst"
    Me.ProjectLst.Size = New System.Drawing.Size(220, 21)
    Me.ProjectLst.TabIndex = 0
    Me.ProjectLst.Text = "(Default)"
    Me.ProjectLst.ValueMember = "Name"
    '
    'ProjectBindingSource
    '
    Me.ProjectBindingSource.DataMember = "ProjectList"
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(0, 0)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(211, 13)
    Me.Label1.TabIndex = 1
    Me.Label1.Text = "Please select a project on which retrieve data."
    '
    'ParentTableBtn
    '
    Me.ParentTableBtn.BackColor = System.Drawing.SystemColors.Control
    Me.ParentTableBtn.Location = New System.Drawing.Point(155, 60)
    Me.ParentTableBtn.Name = "ParentTableBtn"
    Me.ParentTableBtn.Size = New System.Drawing.Size(68, 23)
    Me.ParentTableBtn.TabIndex = 2
    Me.ParentTableBtn.Text = "Ok"
    Me.ParentTableBtn.UseVisualStyleBackColor = False
    '
    'P6WSProjectConfigurationControl
    '
    Me.Controls.Add(Me.ParentTableBtn)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.ProjectLst)
    Me.Name = "P6WSProjectConfigurationControl"
    Me.Size = New System.Drawing.Size(226, 88)
    CType(Me.ProjectBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

End Sub
Private WithEvents ProjectLst As System.Windows.Forms.ComboBox
Friend WithEvents ProjectBindingSource As System.Windows.Forms.BindingSource
Private WithEvents Label1 As System.Windows.Forms.Label
Private WithEvents ParentTableBtn As System.Windows.Forms.Button

End Class
