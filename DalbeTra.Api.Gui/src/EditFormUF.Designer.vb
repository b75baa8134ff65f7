Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditFormUF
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
        Me.components = New System.ComponentModel.Container()
        Me.HeaderLbl = New System.Windows.Forms.Label()
        Me.FieldsTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonsPnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.FieldsEP = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ButtonsPnl.SuspendLayout()
        CType(Me.FieldsEP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'HeaderLbl
        '
        Me.HeaderLbl.AutoSize = True
        Me.HeaderLbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeaderLbl.Name = "HeaderLbl"
        Me.HeaderLbl.Padding = New System.Windows.Forms.Padding(8)
        '
        'FieldsTLP
        '
        Me.FieldsTLP.AutoScroll = True
        Me.FieldsTLP.ColumnCount = 2
        Me.FieldsTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FieldsTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FieldsTLP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FieldsTLP.Name = "FieldsTLP"
        Me.FieldsTLP.Padding = New System.Windows.Forms.Padding(8, 0, 20, 0)
        Me.FieldsTLP.RowCount = 0
        '
        'ButtonsPnl
        '
        Me.ButtonsPnl.AutoSize = True
        Me.ButtonsPnl.Controls.Add(Me.CancelBtn)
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
        Me.CancelBtn.TabIndex = 2
        Me.CancelBtn.Text = "&Cancel"
        '
        'OKBtn
        '
        Me.OKBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 1
        Me.OKBtn.Text = "&OK"
        '
        'FieldsEP
        '
        Me.FieldsEP.ContainerControl = Me
        '
        'EditFormUF
        '
        Me.AcceptButton = Me.OKBtn
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(434, 311)
        Me.Controls.Add(Me.FieldsTLP)
        Me.Controls.Add(Me.HeaderLbl)
        Me.Controls.Add(Me.ButtonsPnl)
        Me.Icon = My.Resources.Resources.DalbeTra
        Me.MinimizeBox = False
        Me.Name = "EditFormUF"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit"
        Me.ButtonsPnl.ResumeLayout(False)
        CType(Me.FieldsEP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents HeaderLbl As System.Windows.Forms.Label
    Friend WithEvents FieldsTLP As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ButtonsPnl As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents FieldsEP As System.Windows.Forms.ErrorProvider
End Class
End Namespace
