Namespace DalbeTra.Api
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CsvDataImportControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.MainTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.FilePathLbl = New System.Windows.Forms.Label()
        Me.FilePathTB = New System.Windows.Forms.TextBox()
        Me.BrowseBtn = New System.Windows.Forms.Button()
        Me.DelimiterLbl = New System.Windows.Forms.Label()
        Me.DelimiterCB = New DalbeTra.Api.ReactiveComboBox()
        Me.MappingsLbl = New System.Windows.Forms.Label()
        Me.MappingsDGV = New System.Windows.Forms.DataGridView()
        Me.SourceDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TargetDGC = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.IdDGC = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.MainTLP.SuspendLayout()
        CType(Me.MappingsDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainTLP
        '
        Me.MainTLP.ColumnCount = 3
        Me.MainTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.MainTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.MainTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.MainTLP.Controls.Add(Me.FilePathLbl, 0, 0)
        Me.MainTLP.Controls.Add(Me.FilePathTB, 1, 0)
        Me.MainTLP.Controls.Add(Me.BrowseBtn, 2, 0)
        Me.MainTLP.Controls.Add(Me.DelimiterLbl, 0, 1)
        Me.MainTLP.Controls.Add(Me.DelimiterCB, 1, 1)
        Me.MainTLP.Controls.Add(Me.MappingsLbl, 0, 2)
        Me.MainTLP.Controls.Add(Me.MappingsDGV, 0, 3)
        Me.MainTLP.SetColumnSpan(Me.MappingsLbl, 3)
        Me.MainTLP.SetColumnSpan(Me.MappingsDGV, 3)
        Me.MainTLP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainTLP.Name = "MainTLP"
        Me.MainTLP.RowCount = 4
        Me.MainTLP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainTLP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainTLP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        '
        'FilePathLbl
        '
        Me.FilePathLbl.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.FilePathLbl.AutoSize = True
        Me.FilePathLbl.Name = "FilePathLbl"
        Me.FilePathLbl.Text = "File:"
        '
        'FilePathTB
        '
        Me.FilePathTB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FilePathTB.Name = "FilePathTB"
        Me.FilePathTB.TabIndex = 0
        '
        'BrowseBtn
        '
        Me.BrowseBtn.Name = "BrowseBtn"
        Me.BrowseBtn.Size = New System.Drawing.Size(25, 23)
        Me.BrowseBtn.TabIndex = 1
        Me.BrowseBtn.Text = "..."
        Me.BrowseBtn.UseVisualStyleBackColor = True
        '
        'DelimiterLbl
        '
        Me.DelimiterLbl.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.DelimiterLbl.AutoSize = True
        Me.DelimiterLbl.Name = "DelimiterLbl"
        Me.DelimiterLbl.Text = "Delimiter:"
        '
        'DelimiterCB
        '
        Me.DelimiterCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DelimiterCB.Name = "DelimiterCB"
        Me.DelimiterCB.TabIndex = 2
        '
        'MappingsLbl
        '
        Me.MappingsLbl.AutoSize = True
        Me.MappingsLbl.Name = "MappingsLbl"
        Me.MappingsLbl.Text = "Columns of the file set in the view; the checked ones identify the rows:"
        '
        'MappingsDGV
        '
        Me.MappingsDGV.AutoGenerateColumns = False
        Me.MappingsDGV.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.MappingsDGV.BackgroundColor = System.Drawing.SystemColors.Window
        Me.MappingsDGV.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SourceDGC, Me.TargetDGC, Me.IdDGC})
        Me.MappingsDGV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MappingsDGV.Name = "MappingsDGV"
        Me.MappingsDGV.RowHeadersWidth = 20
        Me.MappingsDGV.TabIndex = 3
        '
        'SourceDGC
        '
        Me.SourceDGC.DataPropertyName = "SourceColumnName"
        Me.SourceDGC.HeaderText = "File column"
        Me.SourceDGC.Name = "SourceDGC"
        '
        'TargetDGC
        '
        Me.TargetDGC.DataPropertyName = "TargetName"
        Me.TargetDGC.HeaderText = "View column"
        Me.TargetDGC.Name = "TargetDGC"
        '
        'IdDGC
        '
        Me.IdDGC.DataPropertyName = "IsIdMapping"
        Me.IdDGC.HeaderText = "Identifies the row"
        Me.IdDGC.Name = "IdDGC"
        '
        'CsvDataImportControl
        '
        Me.Controls.Add(Me.MainTLP)
        Me.Name = "CsvDataImportControl"
        Me.Size = New System.Drawing.Size(560, 360)
        Me.MainTLP.ResumeLayout(False)
        Me.MainTLP.PerformLayout()
        CType(Me.MappingsDGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents MainTLP As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FilePathLbl As System.Windows.Forms.Label
    Friend WithEvents FilePathTB As System.Windows.Forms.TextBox
    Friend WithEvents BrowseBtn As System.Windows.Forms.Button
    Friend WithEvents DelimiterLbl As System.Windows.Forms.Label
    Friend WithEvents DelimiterCB As DalbeTra.Api.ReactiveComboBox
    Friend WithEvents MappingsLbl As System.Windows.Forms.Label
    Friend WithEvents MappingsDGV As System.Windows.Forms.DataGridView
    Friend WithEvents SourceDGC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TargetDGC As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents IdDGC As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
End Namespace
