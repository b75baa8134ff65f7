Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ShareUF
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
        Me.DataLbl = New System.Windows.Forms.Label()
        Me.DataScopeCB = New System.Windows.Forms.ComboBox()
        Me.ModelLbl = New System.Windows.Forms.Label()
        Me.ModelScopeCB = New System.Windows.Forms.ComboBox()
        Me.NormalsCbx = New System.Windows.Forms.CheckBox()
        Me.EditCbx = New System.Windows.Forms.CheckBox()
        Me.DeleteCbx = New System.Windows.Forms.CheckBox()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'DataLbl
        '
        Me.DataLbl.AutoSize = True
        Me.DataLbl.Location = New System.Drawing.Point(12, 15)
        Me.DataLbl.Name = "DataLbl"
        Me.DataLbl.Text = "Data:"
        '
        'DataScopeCB
        '
        Me.DataScopeCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DataScopeCB.Location = New System.Drawing.Point(90, 12)
        Me.DataScopeCB.Name = "DataScopeCB"
        Me.DataScopeCB.Size = New System.Drawing.Size(180, 21)
        Me.DataScopeCB.TabIndex = 0
        '
        'ModelLbl
        '
        Me.ModelLbl.AutoSize = True
        Me.ModelLbl.Location = New System.Drawing.Point(12, 45)
        Me.ModelLbl.Name = "ModelLbl"
        Me.ModelLbl.Text = "Model:"
        '
        'ModelScopeCB
        '
        Me.ModelScopeCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ModelScopeCB.Location = New System.Drawing.Point(90, 42)
        Me.ModelScopeCB.Name = "ModelScopeCB"
        Me.ModelScopeCB.Size = New System.Drawing.Size(180, 21)
        Me.ModelScopeCB.TabIndex = 1
        '
        'NormalsCbx
        '
        Me.NormalsCbx.AutoSize = True
        Me.NormalsCbx.Location = New System.Drawing.Point(90, 69)
        Me.NormalsCbx.Name = "NormalsCbx"
        Me.NormalsCbx.TabIndex = 2
        Me.NormalsCbx.Text = "Include the model normals"
        '
        'EditCbx
        '
        Me.EditCbx.AutoSize = True
        Me.EditCbx.Location = New System.Drawing.Point(12, 100)
        Me.EditCbx.Name = "EditCbx"
        Me.EditCbx.TabIndex = 3
        Me.EditCbx.Text = "Readers may edit the report"
        '
        'DeleteCbx
        '
        Me.DeleteCbx.AutoSize = True
        Me.DeleteCbx.Location = New System.Drawing.Point(12, 123)
        Me.DeleteCbx.Name = "DeleteCbx"
        Me.DeleteCbx.TabIndex = 4
        Me.DeleteCbx.Text = "Readers may delete the report"
        '
        'OKBtn
        '
        Me.OKBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBtn.Location = New System.Drawing.Point(114, 155)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 5
        Me.OKBtn.Text = "&Share"
        '
        'CancelBtn
        '
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Location = New System.Drawing.Point(195, 155)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 6
        Me.CancelBtn.Text = "&Cancel"
        '
        'ShareUF
        '
        Me.AcceptButton = Me.OKBtn
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(284, 190)
        Me.Controls.Add(Me.DataLbl)
        Me.Controls.Add(Me.DataScopeCB)
        Me.Controls.Add(Me.ModelLbl)
        Me.Controls.Add(Me.ModelScopeCB)
        Me.Controls.Add(Me.NormalsCbx)
        Me.Controls.Add(Me.EditCbx)
        Me.Controls.Add(Me.DeleteCbx)
        Me.Controls.Add(Me.OKBtn)
        Me.Controls.Add(Me.CancelBtn)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = My.Resources.Resources.DalbeTra
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ShareUF"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Share"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DataLbl As System.Windows.Forms.Label
    Friend WithEvents DataScopeCB As System.Windows.Forms.ComboBox
    Friend WithEvents ModelLbl As System.Windows.Forms.Label
    Friend WithEvents ModelScopeCB As System.Windows.Forms.ComboBox
    Friend WithEvents NormalsCbx As System.Windows.Forms.CheckBox
    Friend WithEvents EditCbx As System.Windows.Forms.CheckBox
    Friend WithEvents DeleteCbx As System.Windows.Forms.CheckBox
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
End Class
End Namespace
