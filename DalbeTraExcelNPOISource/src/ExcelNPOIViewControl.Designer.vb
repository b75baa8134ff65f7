<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.ComponentModel.ToolboxItem(False)> _
Partial Class ExcelNPOIViewControl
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.FirstSheetRBtn = New System.Windows.Forms.RadioButton()
        Me.SheetNameRBtn = New System.Windows.Forms.RadioButton()
        Me.WorksheetCB = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FirstDataRowNud = New System.Windows.Forms.NumericUpDown()
        Me.HasHeadersCbx = New System.Windows.Forms.CheckBox()
        Me.HeadersOffsetNud = New System.Windows.Forms.NumericUpDown()
        Me.CanAddRowsCbx = New System.Windows.Forms.CheckBox()
        Me.CanDeleteRowsCbx = New System.Windows.Forms.CheckBox()
        Me.ReadColumnsBtn = New System.Windows.Forms.Button()
        Me.MappingsDgv = New System.Windows.Forms.DataGridView()
        Me.SheetColumnNameCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SuggestedTypeCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TypeMappingCol = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.LoadDataCol = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.IsEditableCol = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.AllowNullCol = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.UseSystemValuesCol = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.IncludeAddCol = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.IncludeDeleteCol = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.FirstDataRowNud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HeadersOffsetNud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MappingsDgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.FirstSheetRBtn, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.SheetNameRBtn, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.WorksheetCB, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.FirstDataRowNud, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.HasHeadersCbx, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.HeadersOffsetNud, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.CanAddRowsCbx, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.CanDeleteRowsCbx, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ReadColumnsBtn, 3, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'FirstSheetRBtn
        '
        Me.FirstSheetRBtn.AutoSize = True
        Me.FirstSheetRBtn.Name = "FirstSheetRBtn"
        Me.FirstSheetRBtn.TabIndex = 0
        Me.FirstSheetRBtn.Text = "First sheet"
        '
        'SheetNameRBtn
        '
        Me.SheetNameRBtn.AutoSize = True
        Me.SheetNameRBtn.Name = "SheetNameRBtn"
        Me.SheetNameRBtn.TabIndex = 1
        Me.SheetNameRBtn.Text = "Sheet named"
        '
        'WorksheetCB
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.WorksheetCB, 2)
        Me.WorksheetCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WorksheetCB.Name = "WorksheetCB"
        Me.WorksheetCB.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "First data row (from 0)"
        '
        'FirstDataRowNud
        '
        Me.FirstDataRowNud.Maximum = New Decimal(New Integer() {1048575, 0, 0, 0})
        Me.FirstDataRowNud.Name = "FirstDataRowNud"
        Me.FirstDataRowNud.Size = New System.Drawing.Size(70, 20)
        Me.FirstDataRowNud.TabIndex = 3
        '
        'HasHeadersCbx
        '
        Me.HasHeadersCbx.AutoSize = True
        Me.HasHeadersCbx.Name = "HasHeadersCbx"
        Me.HasHeadersCbx.TabIndex = 4
        Me.HasHeadersCbx.Text = "Headers, rows above the data"
        '
        'HeadersOffsetNud
        '
        Me.HeadersOffsetNud.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.HeadersOffsetNud.Maximum = New Decimal(New Integer() {1048575, 0, 0, 0})
        Me.HeadersOffsetNud.Name = "HeadersOffsetNud"
        Me.HeadersOffsetNud.Size = New System.Drawing.Size(70, 20)
        Me.HeadersOffsetNud.TabIndex = 5
        Me.HeadersOffsetNud.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'CanAddRowsCbx
        '
        Me.CanAddRowsCbx.AutoSize = True
        Me.CanAddRowsCbx.Name = "CanAddRowsCbx"
        Me.CanAddRowsCbx.TabIndex = 6
        Me.CanAddRowsCbx.Text = "Rows can be added"
        '
        'CanDeleteRowsCbx
        '
        Me.CanDeleteRowsCbx.AutoSize = True
        Me.CanDeleteRowsCbx.Name = "CanDeleteRowsCbx"
        Me.CanDeleteRowsCbx.TabIndex = 7
        Me.CanDeleteRowsCbx.Text = "Rows can be deleted"
        '
        'ReadColumnsBtn
        '
        Me.ReadColumnsBtn.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ReadColumnsBtn.AutoSize = True
        Me.ReadColumnsBtn.Name = "ReadColumnsBtn"
        Me.ReadColumnsBtn.TabIndex = 8
        Me.ReadColumnsBtn.Text = "Read columns"
        '
        'MappingsDgv
        '
        Me.MappingsDgv.AllowUserToAddRows = False
        Me.MappingsDgv.AllowUserToDeleteRows = False
        Me.MappingsDgv.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SheetColumnNameCol, Me.SuggestedTypeCol, Me.TypeMappingCol, Me.LoadDataCol, Me.IsEditableCol, Me.AllowNullCol, Me.UseSystemValuesCol, Me.IncludeAddCol, Me.IncludeDeleteCol})
        Me.MappingsDgv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MappingsDgv.Name = "MappingsDgv"
        Me.MappingsDgv.RowHeadersVisible = False
        Me.MappingsDgv.TabIndex = 9
        '
        'SheetColumnNameCol
        '
        Me.SheetColumnNameCol.DataPropertyName = "SheetColumnName"
        Me.SheetColumnNameCol.HeaderText = "Column"
        Me.SheetColumnNameCol.Name = "SheetColumnNameCol"
        Me.SheetColumnNameCol.ReadOnly = True
        '
        'SuggestedTypeCol
        '
        Me.SuggestedTypeCol.DataPropertyName = "SuggestedTypeName"
        Me.SuggestedTypeCol.HeaderText = "Found type"
        Me.SuggestedTypeCol.Name = "SuggestedTypeCol"
        Me.SuggestedTypeCol.ReadOnly = True
        '
        'TypeMappingCol
        '
        Me.TypeMappingCol.DataPropertyName = "TypeMapping"
        Me.TypeMappingCol.HeaderText = "Type"
        Me.TypeMappingCol.Name = "TypeMappingCol"
        '
        'LoadDataCol
        '
        Me.LoadDataCol.DataPropertyName = "LoadData"
        Me.LoadDataCol.HeaderText = "Load"
        Me.LoadDataCol.Name = "LoadDataCol"
        '
        'IsEditableCol
        '
        Me.IsEditableCol.DataPropertyName = "IsEditable"
        Me.IsEditableCol.HeaderText = "Editable"
        Me.IsEditableCol.Name = "IsEditableCol"
        '
        'AllowNullCol
        '
        Me.AllowNullCol.DataPropertyName = "AllowNull"
        Me.AllowNullCol.HeaderText = "Blank allowed"
        Me.AllowNullCol.Name = "AllowNullCol"
        '
        'UseSystemValuesCol
        '
        Me.UseSystemValuesCol.DataPropertyName = "UseSystemValues"
        Me.UseSystemValuesCol.HeaderText = "Validation list"
        Me.UseSystemValuesCol.Name = "UseSystemValuesCol"
        '
        'IncludeAddCol
        '
        Me.IncludeAddCol.DataPropertyName = "IncludeWhenAddingRow"
        Me.IncludeAddCol.HeaderText = "Asked when adding"
        Me.IncludeAddCol.Name = "IncludeAddCol"
        '
        'IncludeDeleteCol
        '
        Me.IncludeDeleteCol.DataPropertyName = "IncludeWhenDeletingRow"
        Me.IncludeDeleteCol.HeaderText = "Shown when deleting"
        Me.IncludeDeleteCol.Name = "IncludeDeleteCol"
        '
        'ExcelNPOIViewControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.MappingsDgv)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ExcelNPOIViewControl"
        Me.Size = New System.Drawing.Size(457, 320)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.FirstDataRowNud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HeadersOffsetNud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MappingsDgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FirstSheetRBtn As System.Windows.Forms.RadioButton
    Friend WithEvents SheetNameRBtn As System.Windows.Forms.RadioButton
    Friend WithEvents WorksheetCB As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FirstDataRowNud As System.Windows.Forms.NumericUpDown
    Friend WithEvents HasHeadersCbx As System.Windows.Forms.CheckBox
    Friend WithEvents HeadersOffsetNud As System.Windows.Forms.NumericUpDown
    Friend WithEvents CanAddRowsCbx As System.Windows.Forms.CheckBox
    Friend WithEvents CanDeleteRowsCbx As System.Windows.Forms.CheckBox
    Friend WithEvents ReadColumnsBtn As System.Windows.Forms.Button
    Friend WithEvents MappingsDgv As System.Windows.Forms.DataGridView
    Friend WithEvents SheetColumnNameCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SuggestedTypeCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TypeMappingCol As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents LoadDataCol As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents IsEditableCol As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents AllowNullCol As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents UseSystemValuesCol As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents IncludeAddCol As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents IncludeDeleteCol As System.Windows.Forms.DataGridViewCheckBoxColumn

End Class
