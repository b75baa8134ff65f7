Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IDMatchUF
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
        Me.ViewPnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.ViewLbl = New System.Windows.Forms.Label()
        Me.ViewCB = New System.Windows.Forms.ComboBox()
        Me.MainTC = New System.Windows.Forms.TabControl()
        Me.MatchTP = New System.Windows.Forms.TabPage()
        Me.ConditionsDGV = New System.Windows.Forms.DataGridView()
        Me.JunctionDGC = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.SourcePropertyDGC = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ModelPropertyDGC = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.OptionsPnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.InheritanceCbx = New System.Windows.Forms.CheckBox()
        Me.DescendanceCbx = New System.Windows.Forms.CheckBox()
        Me.IndexTP = New System.Windows.Forms.TabPage()
        Me.StatsLV = New System.Windows.Forms.ListView()
        Me.StatNameCH = New System.Windows.Forms.ColumnHeader()
        Me.StatValueCH = New System.Windows.Forms.ColumnHeader()
        Me.ResetIndexBtn = New System.Windows.Forms.Button()
        Me.ButtonsPnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.ViewPnl.SuspendLayout()
        Me.MainTC.SuspendLayout()
        Me.MatchTP.SuspendLayout()
        CType(Me.ConditionsDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OptionsPnl.SuspendLayout()
        Me.IndexTP.SuspendLayout()
        Me.ButtonsPnl.SuspendLayout()
        Me.SuspendLayout()
        '
        'ViewPnl
        '
        Me.ViewPnl.AutoSize = True
        Me.ViewPnl.Controls.Add(Me.ViewLbl)
        Me.ViewPnl.Controls.Add(Me.ViewCB)
        Me.ViewPnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.ViewPnl.Name = "ViewPnl"
        '
        'ViewLbl
        '
        Me.ViewLbl.AutoSize = True
        Me.ViewLbl.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.ViewLbl.Name = "ViewLbl"
        Me.ViewLbl.Text = "View:"
        '
        'ViewCB
        '
        Me.ViewCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ViewCB.Name = "ViewCB"
        Me.ViewCB.Size = New System.Drawing.Size(250, 21)
        Me.ViewCB.TabIndex = 0
        '
        'MainTC
        '
        Me.MainTC.Controls.Add(Me.MatchTP)
        Me.MainTC.Controls.Add(Me.IndexTP)
        Me.MainTC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainTC.Name = "MainTC"
        Me.MainTC.SelectedIndex = 0
        Me.MainTC.TabIndex = 1
        '
        'MatchTP
        '
        Me.MatchTP.Controls.Add(Me.ConditionsDGV)
        Me.MatchTP.Controls.Add(Me.OptionsPnl)
        Me.MatchTP.Name = "MatchTP"
        Me.MatchTP.Text = "Match"
        '
        'ConditionsDGV
        '
        Me.ConditionsDGV.AutoGenerateColumns = False
        Me.ConditionsDGV.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.ConditionsDGV.BackgroundColor = System.Drawing.SystemColors.Window
        Me.ConditionsDGV.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.JunctionDGC, Me.SourcePropertyDGC, Me.ModelPropertyDGC})
        Me.ConditionsDGV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ConditionsDGV.Name = "ConditionsDGV"
        Me.ConditionsDGV.RowHeadersWidth = 20
        Me.ConditionsDGV.TabIndex = 2
        '
        'JunctionDGC
        '
        Me.JunctionDGC.DataPropertyName = "Junction"
        Me.JunctionDGC.FillWeight = 25.0!
        Me.JunctionDGC.HeaderText = "Junction"
        Me.JunctionDGC.Name = "JunctionDGC"
        '
        'SourcePropertyDGC
        '
        Me.SourcePropertyDGC.DataPropertyName = "SourcePropertyName"
        Me.SourcePropertyDGC.HeaderText = "View column"
        Me.SourcePropertyDGC.Name = "SourcePropertyDGC"
        '
        'ModelPropertyDGC
        '
        Me.ModelPropertyDGC.DataPropertyName = "ModelProperty"
        Me.ModelPropertyDGC.DisplayMember = "FullName"
        Me.ModelPropertyDGC.HeaderText = "Model property"
        Me.ModelPropertyDGC.Name = "ModelPropertyDGC"
        Me.ModelPropertyDGC.ValueMember = "Self"
        '
        'OptionsPnl
        '
        Me.OptionsPnl.AutoSize = True
        Me.OptionsPnl.Controls.Add(Me.InheritanceCbx)
        Me.OptionsPnl.Controls.Add(Me.DescendanceCbx)
        Me.OptionsPnl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.OptionsPnl.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.OptionsPnl.Name = "OptionsPnl"
        '
        'InheritanceCbx
        '
        Me.InheritanceCbx.AutoSize = True
        Me.InheritanceCbx.Name = "InheritanceCbx"
        Me.InheritanceCbx.TabIndex = 3
        Me.InheritanceCbx.Text = "Match the properties that items inherit from their parents"
        '
        'DescendanceCbx
        '
        Me.DescendanceCbx.AutoSize = True
        Me.DescendanceCbx.Name = "DescendanceCbx"
        Me.DescendanceCbx.TabIndex = 4
        Me.DescendanceCbx.Text = "Match the descendants of matched items"
        '
        'IndexTP
        '
        Me.IndexTP.Controls.Add(Me.StatsLV)
        Me.IndexTP.Controls.Add(Me.ResetIndexBtn)
        Me.IndexTP.Name = "IndexTP"
        Me.IndexTP.Text = "Index"
        '
        'StatsLV
        '
        Me.StatsLV.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.StatNameCH, Me.StatValueCH})
        Me.StatsLV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StatsLV.Name = "StatsLV"
        Me.StatsLV.TabIndex = 5
        Me.StatsLV.View = System.Windows.Forms.View.Details
        '
        'StatNameCH
        '
        Me.StatNameCH.Text = "Statistic"
        Me.StatNameCH.Width = 250
        '
        'StatValueCH
        '
        Me.StatValueCH.Text = "Value"
        Me.StatValueCH.Width = 200
        '
        'ResetIndexBtn
        '
        Me.ResetIndexBtn.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ResetIndexBtn.Name = "ResetIndexBtn"
        Me.ResetIndexBtn.TabIndex = 6
        Me.ResetIndexBtn.Text = "&Reset the index"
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
        Me.CancelBtn.TabIndex = 8
        Me.CancelBtn.Text = "&Cancel"
        '
        'OKBtn
        '
        Me.OKBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 7
        Me.OKBtn.Text = "&OK"
        '
        'IDMatchUF
        '
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(584, 401)
        Me.Controls.Add(Me.MainTC)
        Me.Controls.Add(Me.ViewPnl)
        Me.Controls.Add(Me.ButtonsPnl)
        Me.Icon = My.Resources.Resources.DalbeTra
        Me.MinimizeBox = False
        Me.Name = "IDMatchUF"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Id Match"
        Me.ViewPnl.ResumeLayout(False)
        Me.ViewPnl.PerformLayout()
        Me.MainTC.ResumeLayout(False)
        Me.MatchTP.ResumeLayout(False)
        Me.MatchTP.PerformLayout()
        CType(Me.ConditionsDGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OptionsPnl.ResumeLayout(False)
        Me.OptionsPnl.PerformLayout()
        Me.IndexTP.ResumeLayout(False)
        Me.ButtonsPnl.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ViewPnl As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ViewLbl As System.Windows.Forms.Label
    Friend WithEvents ViewCB As System.Windows.Forms.ComboBox
    Friend WithEvents MainTC As System.Windows.Forms.TabControl
    Friend WithEvents MatchTP As System.Windows.Forms.TabPage
    Friend WithEvents ConditionsDGV As System.Windows.Forms.DataGridView
    Friend WithEvents JunctionDGC As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents SourcePropertyDGC As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ModelPropertyDGC As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents OptionsPnl As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents InheritanceCbx As System.Windows.Forms.CheckBox
    Friend WithEvents DescendanceCbx As System.Windows.Forms.CheckBox
    Friend WithEvents IndexTP As System.Windows.Forms.TabPage
    Friend WithEvents StatsLV As System.Windows.Forms.ListView
    Friend WithEvents StatNameCH As System.Windows.Forms.ColumnHeader
    Friend WithEvents StatValueCH As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResetIndexBtn As System.Windows.Forms.Button
    Friend WithEvents ButtonsPnl As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents OKBtn As System.Windows.Forms.Button
End Class
End Namespace
