Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ActionUF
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
        Me.FieldsTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonsPnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.OKAllBtn = New System.Windows.Forms.Button()
        Me.OKNextBtn = New System.Windows.Forms.Button()
        Me.OKRepeatBtn = New System.Windows.Forms.Button()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.ButtonsPnl.SuspendLayout()
        Me.SuspendLayout()
        '
        'FieldsTLP
        '
        Me.FieldsTLP.AutoScroll = True
        Me.FieldsTLP.ColumnCount = 2
        Me.FieldsTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FieldsTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FieldsTLP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FieldsTLP.Name = "FieldsTLP"
        Me.FieldsTLP.Padding = New System.Windows.Forms.Padding(8, 8, 20, 0)
        Me.FieldsTLP.RowCount = 0
        '
        'ButtonsPnl
        '
        Me.ButtonsPnl.AutoSize = True
        Me.ButtonsPnl.Controls.Add(Me.CancelBtn)
        Me.ButtonsPnl.Controls.Add(Me.OKAllBtn)
        Me.ButtonsPnl.Controls.Add(Me.OKNextBtn)
        Me.ButtonsPnl.Controls.Add(Me.OKRepeatBtn)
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
        Me.CancelBtn.TabIndex = 5
        Me.CancelBtn.Text = "&Cancel"
        '
        'OKAllBtn
        '
        Me.OKAllBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKAllBtn.Name = "OKAllBtn"
        Me.OKAllBtn.Size = New System.Drawing.Size(85, 23)
        Me.OKAllBtn.TabIndex = 4
        Me.OKAllBtn.Text = "OK + &All"
        '
        'OKNextBtn
        '
        Me.OKNextBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKNextBtn.Name = "OKNextBtn"
        Me.OKNextBtn.Size = New System.Drawing.Size(85, 23)
        Me.OKNextBtn.TabIndex = 3
        Me.OKNextBtn.Text = "OK + &Next"
        '
        'OKRepeatBtn
        '
        Me.OKRepeatBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKRepeatBtn.Name = "OKRepeatBtn"
        Me.OKRepeatBtn.Size = New System.Drawing.Size(85, 23)
        Me.OKRepeatBtn.TabIndex = 2
        Me.OKRepeatBtn.Text = "OK + &Repeat"
        '
        'OKBtn
        '
        Me.OKBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 1
        Me.OKBtn.Text = "&OK"
        '
        'ActionUF
        '
        Me.AcceptButton = Me.OKBtn
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(474, 311)
        Me.Controls.Add(Me.FieldsTLP)
        Me.Controls.Add(Me.ButtonsPnl)
        Me.Icon = My.Resources.Resources.DalbeTra
        Me.MinimizeBox = False
        Me.Name = "ActionUF"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Action"
        Me.ButtonsPnl.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents FieldsTLP As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ButtonsPnl As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents OKAllBtn As System.Windows.Forms.Button
    Friend WithEvents OKNextBtn As System.Windows.Forms.Button
    Friend WithEvents OKRepeatBtn As System.Windows.Forms.Button
    Friend WithEvents OKBtn As System.Windows.Forms.Button
End Class
End Namespace
