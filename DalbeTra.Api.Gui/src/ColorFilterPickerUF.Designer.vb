Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ColorFilterPickerUF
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
        Me.FiltersLbx = New System.Windows.Forms.ListBox()
        Me.ActionsPnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.NewBtn = New System.Windows.Forms.Button()
        Me.EditBtn = New System.Windows.Forms.Button()
        Me.DeleteBtn = New System.Windows.Forms.Button()
        Me.ApplyBtn = New System.Windows.Forms.Button()
        Me.KeyBtn = New System.Windows.Forms.Button()
        Me.CloseBtn = New System.Windows.Forms.Button()
        Me.ActionsPnl.SuspendLayout()
        Me.SuspendLayout()
        '
        'FiltersLbx
        '
        Me.FiltersLbx.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FiltersLbx.IntegralHeight = False
        Me.FiltersLbx.Name = "FiltersLbx"
        Me.FiltersLbx.TabIndex = 0
        '
        'ActionsPnl
        '
        Me.ActionsPnl.Controls.Add(Me.NewBtn)
        Me.ActionsPnl.Controls.Add(Me.EditBtn)
        Me.ActionsPnl.Controls.Add(Me.DeleteBtn)
        Me.ActionsPnl.Controls.Add(Me.ApplyBtn)
        Me.ActionsPnl.Controls.Add(Me.KeyBtn)
        Me.ActionsPnl.Controls.Add(Me.CloseBtn)
        Me.ActionsPnl.Dock = System.Windows.Forms.DockStyle.Right
        Me.ActionsPnl.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.ActionsPnl.Name = "ActionsPnl"
        Me.ActionsPnl.Size = New System.Drawing.Size(130, 261)
        '
        'NewBtn
        '
        Me.NewBtn.Name = "NewBtn"
        Me.NewBtn.Size = New System.Drawing.Size(120, 23)
        Me.NewBtn.TabIndex = 1
        Me.NewBtn.Text = "&New..."
        '
        'EditBtn
        '
        Me.EditBtn.Name = "EditBtn"
        Me.EditBtn.Size = New System.Drawing.Size(120, 23)
        Me.EditBtn.TabIndex = 2
        Me.EditBtn.Text = "&Edit..."
        '
        'DeleteBtn
        '
        Me.DeleteBtn.Name = "DeleteBtn"
        Me.DeleteBtn.Size = New System.Drawing.Size(120, 23)
        Me.DeleteBtn.TabIndex = 3
        Me.DeleteBtn.Text = "&Delete"
        '
        'ApplyBtn
        '
        Me.ApplyBtn.Name = "ApplyBtn"
        Me.ApplyBtn.Size = New System.Drawing.Size(120, 23)
        Me.ApplyBtn.TabIndex = 4
        Me.ApplyBtn.Text = "&Apply to the model"
        '
        'KeyBtn
        '
        Me.KeyBtn.Name = "KeyBtn"
        Me.KeyBtn.Size = New System.Drawing.Size(120, 23)
        Me.KeyBtn.TabIndex = 5
        Me.KeyBtn.Text = "Show the &key"
        '
        'CloseBtn
        '
        Me.CloseBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.CloseBtn.Name = "CloseBtn"
        Me.CloseBtn.Size = New System.Drawing.Size(120, 23)
        Me.CloseBtn.TabIndex = 6
        Me.CloseBtn.Text = "&Close"
        '
        'ColorFilterPickerUF
        '
        Me.CancelButton = Me.CloseBtn
        Me.ClientSize = New System.Drawing.Size(384, 261)
        Me.Controls.Add(Me.FiltersLbx)
        Me.Controls.Add(Me.ActionsPnl)
        Me.Icon = My.Resources.Resources.DalbeTra
        Me.MinimizeBox = False
        Me.Name = "ColorFilterPickerUF"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Colour filters"
        Me.ActionsPnl.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents FiltersLbx As System.Windows.Forms.ListBox
    Friend WithEvents ActionsPnl As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents NewBtn As System.Windows.Forms.Button
    Friend WithEvents EditBtn As System.Windows.Forms.Button
    Friend WithEvents DeleteBtn As System.Windows.Forms.Button
    Friend WithEvents ApplyBtn As System.Windows.Forms.Button
    Friend WithEvents KeyBtn As System.Windows.Forms.Button
    Friend WithEvents CloseBtn As System.Windows.Forms.Button
End Class
End Namespace
