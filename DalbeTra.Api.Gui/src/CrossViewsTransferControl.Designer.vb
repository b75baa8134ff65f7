Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CrossViewsTransferControl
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
        Me.ViewsTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.SourceViewLbl = New System.Windows.Forms.Label()
        Me.SourceViewCB = New System.Windows.Forms.ComboBox()
        Me.TargetViewLbl = New System.Windows.Forms.Label()
        Me.TargetViewCB = New System.Windows.Forms.ComboBox()
        Me.IdMappingsLbl = New System.Windows.Forms.Label()
        Me.IdMappingsDGV = New System.Windows.Forms.DataGridView()
        Me.IdSourceDGC = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.IdTargetDGC = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.MappingsLbl = New System.Windows.Forms.Label()
        Me.MappingsDGV = New System.Windows.Forms.DataGridView()
        Me.SourceDGC = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.AggregationDGC = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.TargetDGC = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.MissingDGC = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ViewsTLP.SuspendLayout()
        CType(Me.IdMappingsDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MappingsDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ViewsTLP
        '
        Me.ViewsTLP.ColumnCount = 2
        Me.ViewsTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ViewsTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ViewsTLP.Controls.Add(Me.SourceViewLbl, 0, 0)
        Me.ViewsTLP.Controls.Add(Me.SourceViewCB, 1, 0)
        Me.ViewsTLP.Controls.Add(Me.TargetViewLbl, 0, 1)
        Me.ViewsTLP.Controls.Add(Me.TargetViewCB, 1, 1)
        Me.ViewsTLP.Controls.Add(Me.IdMappingsLbl, 0, 2)
        Me.ViewsTLP.Controls.Add(Me.IdMappingsDGV, 0, 3)
        Me.ViewsTLP.Controls.Add(Me.MappingsLbl, 0, 4)
        Me.ViewsTLP.Controls.Add(Me.MappingsDGV, 0, 5)
        Me.ViewsTLP.SetColumnSpan(Me.IdMappingsLbl, 2)
        Me.ViewsTLP.SetColumnSpan(Me.IdMappingsDGV, 2)
        Me.ViewsTLP.SetColumnSpan(Me.MappingsLbl, 2)
        Me.ViewsTLP.SetColumnSpan(Me.MappingsDGV, 2)
        Me.ViewsTLP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ViewsTLP.Name = "ViewsTLP"
        Me.ViewsTLP.RowCount = 6
        Me.ViewsTLP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ViewsTLP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ViewsTLP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ViewsTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.ViewsTLP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ViewsTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        '
        'SourceViewLbl
        '
        Me.SourceViewLbl.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.SourceViewLbl.AutoSize = True
        Me.SourceViewLbl.Name = "SourceViewLbl"
        Me.SourceViewLbl.Text = "Source view:"
        '
        'SourceViewCB
        '
        Me.SourceViewCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SourceViewCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SourceViewCB.Name = "SourceViewCB"
        Me.SourceViewCB.TabIndex = 0
        '
        'TargetViewLbl
        '
        Me.TargetViewLbl.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TargetViewLbl.AutoSize = True
        Me.TargetViewLbl.Name = "TargetViewLbl"
        Me.TargetViewLbl.Text = "Target view:"
        '
        'TargetViewCB
        '
        Me.TargetViewCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TargetViewCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TargetViewCB.Name = "TargetViewCB"
        Me.TargetViewCB.TabIndex = 1
        '
        'IdMappingsLbl
        '
        Me.IdMappingsLbl.AutoSize = True
        Me.IdMappingsLbl.Name = "IdMappingsLbl"
        Me.IdMappingsLbl.Text = "Rows match when these columns are equal:"
        '
        'IdMappingsDGV
        '
        Me.IdMappingsDGV.AutoGenerateColumns = False
        Me.IdMappingsDGV.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.IdMappingsDGV.BackgroundColor = System.Drawing.SystemColors.Window
        Me.IdMappingsDGV.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IdSourceDGC, Me.IdTargetDGC})
        Me.IdMappingsDGV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IdMappingsDGV.Name = "IdMappingsDGV"
        Me.IdMappingsDGV.RowHeadersWidth = 20
        Me.IdMappingsDGV.TabIndex = 2
        '
        'IdSourceDGC
        '
        Me.IdSourceDGC.DataPropertyName = "SourceFieldName"
        Me.IdSourceDGC.HeaderText = "Source column"
        Me.IdSourceDGC.Name = "IdSourceDGC"
        '
        'IdTargetDGC
        '
        Me.IdTargetDGC.DataPropertyName = "TargetName"
        Me.IdTargetDGC.HeaderText = "Target column"
        Me.IdTargetDGC.Name = "IdTargetDGC"
        '
        'MappingsLbl
        '
        Me.MappingsLbl.AutoSize = True
        Me.MappingsLbl.Name = "MappingsLbl"
        Me.MappingsLbl.Text = "Values set in the target view:"
        '
        'MappingsDGV
        '
        Me.MappingsDGV.AutoGenerateColumns = False
        Me.MappingsDGV.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.MappingsDGV.BackgroundColor = System.Drawing.SystemColors.Window
        Me.MappingsDGV.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SourceDGC, Me.AggregationDGC, Me.TargetDGC, Me.MissingDGC})
        Me.MappingsDGV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MappingsDGV.Name = "MappingsDGV"
        Me.MappingsDGV.RowHeadersWidth = 20
        Me.MappingsDGV.TabIndex = 3
        '
        'SourceDGC
        '
        Me.SourceDGC.DataPropertyName = "SourceFieldName"
        Me.SourceDGC.HeaderText = "Source column"
        Me.SourceDGC.Name = "SourceDGC"
        '
        'AggregationDGC
        '
        Me.AggregationDGC.DataPropertyName = "Aggregation"
        Me.AggregationDGC.HeaderText = "Aggregation"
        Me.AggregationDGC.Name = "AggregationDGC"
        Me.AggregationDGC.ValueType = GetType(DalbeTra.Api.AggregateFunction)
        '
        'TargetDGC
        '
        Me.TargetDGC.DataPropertyName = "TargetName"
        Me.TargetDGC.HeaderText = "Target column"
        Me.TargetDGC.Name = "TargetDGC"
        '
        'MissingDGC
        '
        Me.MissingDGC.DataPropertyName = "MissingResolution"
        Me.MissingDGC.HeaderText = "When no row matches"
        Me.MissingDGC.Name = "MissingDGC"
        Me.MissingDGC.ValueType = GetType(DalbeTra.Api.MissingMappingAction)
        '
        'CrossViewsTransferControl
        '
        Me.Controls.Add(Me.ViewsTLP)
        Me.Name = "CrossViewsTransferControl"
        Me.Size = New System.Drawing.Size(560, 420)
        Me.ViewsTLP.ResumeLayout(False)
        Me.ViewsTLP.PerformLayout()
        CType(Me.IdMappingsDGV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MappingsDGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ViewsTLP As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SourceViewLbl As System.Windows.Forms.Label
    Friend WithEvents SourceViewCB As System.Windows.Forms.ComboBox
    Friend WithEvents TargetViewLbl As System.Windows.Forms.Label
    Friend WithEvents TargetViewCB As System.Windows.Forms.ComboBox
    Friend WithEvents IdMappingsLbl As System.Windows.Forms.Label
    Friend WithEvents IdMappingsDGV As System.Windows.Forms.DataGridView
    Friend WithEvents IdSourceDGC As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents IdTargetDGC As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents MappingsLbl As System.Windows.Forms.Label
    Friend WithEvents MappingsDGV As System.Windows.Forms.DataGridView
    Friend WithEvents SourceDGC As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents AggregationDGC As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents TargetDGC As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents MissingDGC As System.Windows.Forms.DataGridViewComboBoxColumn
End Class
End Namespace
