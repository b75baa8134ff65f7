Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HtmlTextEditorUF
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
        Me.TypePnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.TypeLbl = New System.Windows.Forms.Label()
        Me.ResourceTypeCB = New System.Windows.Forms.ComboBox()
        Me.ColumnsLbx = New System.Windows.Forms.ListBox()
        Me.MainTC = New System.Windows.Forms.TabControl()
        Me.EditTP = New System.Windows.Forms.TabPage()
        Me.HtmlTB = New System.Windows.Forms.TextBox()
        Me.PreviewTP = New System.Windows.Forms.TabPage()
        Me.PreviewWB = New System.Windows.Forms.WebBrowser()
        Me.ButtonsPnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.TypePnl.SuspendLayout()
        Me.MainTC.SuspendLayout()
        Me.EditTP.SuspendLayout()
        Me.PreviewTP.SuspendLayout()
        Me.ButtonsPnl.SuspendLayout()
        Me.SuspendLayout()
        '
        'TypePnl
        '
        Me.TypePnl.AutoSize = True
        Me.TypePnl.Controls.Add(Me.TypeLbl)
        Me.TypePnl.Controls.Add(Me.ResourceTypeCB)
        Me.TypePnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.TypePnl.Name = "TypePnl"
        '
        'TypeLbl
        '
        Me.TypeLbl.AutoSize = True
        Me.TypeLbl.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.TypeLbl.Name = "TypeLbl"
        Me.TypeLbl.Text = "Content:"
        '
        'ResourceTypeCB
        '
        Me.ResourceTypeCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ResourceTypeCB.Name = "ResourceTypeCB"
        Me.ResourceTypeCB.Size = New System.Drawing.Size(150, 21)
        Me.ResourceTypeCB.TabIndex = 0
        '
        'ColumnsLbx
        '
        Me.ColumnsLbx.Dock = System.Windows.Forms.DockStyle.Right
        Me.ColumnsLbx.IntegralHeight = False
        Me.ColumnsLbx.Name = "ColumnsLbx"
        Me.ColumnsLbx.Size = New System.Drawing.Size(160, 300)
        Me.ColumnsLbx.TabIndex = 2
        '
        'MainTC
        '
        Me.MainTC.Controls.Add(Me.EditTP)
        Me.MainTC.Controls.Add(Me.PreviewTP)
        Me.MainTC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainTC.Name = "MainTC"
        Me.MainTC.SelectedIndex = 0
        Me.MainTC.TabIndex = 1
        '
        'EditTP
        '
        Me.EditTP.Controls.Add(Me.HtmlTB)
        Me.EditTP.Name = "EditTP"
        Me.EditTP.Text = "Edit"
        '
        'HtmlTB
        '
        Me.HtmlTB.AcceptsReturn = True
        Me.HtmlTB.AcceptsTab = True
        Me.HtmlTB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HtmlTB.Font = New System.Drawing.Font("Courier New", 9.0!)
        Me.HtmlTB.Multiline = True
        Me.HtmlTB.Name = "HtmlTB"
        Me.HtmlTB.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.HtmlTB.WordWrap = False
        '
        'PreviewTP
        '
        Me.PreviewTP.Controls.Add(Me.PreviewWB)
        Me.PreviewTP.Name = "PreviewTP"
        Me.PreviewTP.Text = "Preview"
        '
        'PreviewWB
        '
        Me.PreviewWB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PreviewWB.Name = "PreviewWB"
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
        Me.CancelBtn.TabIndex = 4
        Me.CancelBtn.Text = "&Cancel"
        '
        'OKBtn
        '
        Me.OKBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 3
        Me.OKBtn.Text = "&OK"
        '
        'HtmlTextEditorUF
        '
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(634, 441)
        Me.Controls.Add(Me.MainTC)
        Me.Controls.Add(Me.ColumnsLbx)
        Me.Controls.Add(Me.TypePnl)
        Me.Controls.Add(Me.ButtonsPnl)
        Me.Icon = My.Resources.Resources.DalbeTra
        Me.MinimizeBox = False
        Me.Name = "HtmlTextEditorUF"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Text / Html"
        Me.TypePnl.ResumeLayout(False)
        Me.TypePnl.PerformLayout()
        Me.MainTC.ResumeLayout(False)
        Me.EditTP.ResumeLayout(False)
        Me.EditTP.PerformLayout()
        Me.PreviewTP.ResumeLayout(False)
        Me.ButtonsPnl.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TypePnl As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents TypeLbl As System.Windows.Forms.Label
    Friend WithEvents ResourceTypeCB As System.Windows.Forms.ComboBox
    Friend WithEvents ColumnsLbx As System.Windows.Forms.ListBox
    Friend WithEvents MainTC As System.Windows.Forms.TabControl
    Friend WithEvents EditTP As System.Windows.Forms.TabPage
    Friend WithEvents HtmlTB As System.Windows.Forms.TextBox
    Friend WithEvents PreviewTP As System.Windows.Forms.TabPage
    Friend WithEvents PreviewWB As System.Windows.Forms.WebBrowser
    Friend WithEvents ButtonsPnl As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents OKBtn As System.Windows.Forms.Button
End Class
End Namespace
