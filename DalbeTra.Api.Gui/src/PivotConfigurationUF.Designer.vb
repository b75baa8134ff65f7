Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PivotConfigurationUF
    Inherits DalbeTraLicensedForm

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MainTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.ColumnLbl = New System.Windows.Forms.Label()
        Me.AggregationLbl = New System.Windows.Forms.Label()
        Me.ColumnCB = New System.Windows.Forms.ComboBox()
        Me.AggregationCB = New System.Windows.Forms.ComboBox()
        Me.RowGroupsLbl = New System.Windows.Forms.Label()
        Me.ColumnGroupsLbl = New System.Windows.Forms.Label()
        Me.DataFieldsLbl = New System.Windows.Forms.Label()
        Me.RowGroupsLB = New System.Windows.Forms.ListBox()
        Me.ColumnGroupsLB = New System.Windows.Forms.ListBox()
        Me.DataFieldsLB = New System.Windows.Forms.ListBox()
        Me.RowGroupsFLP = New System.Windows.Forms.FlowLayoutPanel()
        Me.AddRowGroupBtn = New System.Windows.Forms.Button()
        Me.RemoveRowGroupBtn = New System.Windows.Forms.Button()
        Me.ColumnGroupsFLP = New System.Windows.Forms.FlowLayoutPanel()
        Me.AddColumnGroupBtn = New System.Windows.Forms.Button()
        Me.RemoveColumnGroupBtn = New System.Windows.Forms.Button()
        Me.EditColumnGroupBtn = New System.Windows.Forms.Button()
        Me.DataFieldsFLP = New System.Windows.Forms.FlowLayoutPanel()
        Me.AddDataFieldBtn = New System.Windows.Forms.Button()
        Me.RemoveDataFieldBtn = New System.Windows.Forms.Button()
        Me.ButtonsFLP = New System.Windows.Forms.FlowLayoutPanel()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.MainTLP.SuspendLayout()
        Me.RowGroupsFLP.SuspendLayout()
        Me.ColumnGroupsFLP.SuspendLayout()
        Me.DataFieldsFLP.SuspendLayout()
        Me.ButtonsFLP.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainTLP
        '
        Me.MainTLP.ColumnCount = 3
        Me.MainTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.MainTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.MainTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.MainTLP.Controls.Add(Me.ColumnLbl, 0, 0)
        Me.MainTLP.Controls.Add(Me.AggregationLbl, 2, 0)
        Me.MainTLP.Controls.Add(Me.ColumnCB, 0, 1)
        Me.MainTLP.Controls.Add(Me.AggregationCB, 2, 1)
        Me.MainTLP.Controls.Add(Me.RowGroupsLbl, 0, 2)
        Me.MainTLP.Controls.Add(Me.ColumnGroupsLbl, 1, 2)
        Me.MainTLP.Controls.Add(Me.DataFieldsLbl, 2, 2)
        Me.MainTLP.Controls.Add(Me.RowGroupsLB, 0, 3)
        Me.MainTLP.Controls.Add(Me.ColumnGroupsLB, 1, 3)
        Me.MainTLP.Controls.Add(Me.DataFieldsLB, 2, 3)
        Me.MainTLP.Controls.Add(Me.RowGroupsFLP, 0, 4)
        Me.MainTLP.Controls.Add(Me.ColumnGroupsFLP, 1, 4)
        Me.MainTLP.Controls.Add(Me.DataFieldsFLP, 2, 4)
        Me.MainTLP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainTLP.Name = "MainTLP"
        Me.MainTLP.Padding = New System.Windows.Forms.Padding(10)
        Me.MainTLP.RowCount = 5
        Me.MainTLP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainTLP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainTLP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.MainTLP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainTLP.TabIndex = 0
        '
        'ColumnLbl
        '
        Me.ColumnLbl.AutoSize = True
        Me.MainTLP.SetColumnSpan(Me.ColumnLbl, 2)
        Me.ColumnLbl.Name = "ColumnLbl"
        Me.ColumnLbl.Text = "Column"
        '
        'AggregationLbl
        '
        Me.AggregationLbl.AutoSize = True
        Me.AggregationLbl.Name = "AggregationLbl"
        Me.AggregationLbl.Text = "Aggregation of a data field"
        '
        'ColumnCB
        '
        Me.MainTLP.SetColumnSpan(Me.ColumnCB, 2)
        Me.ColumnCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ColumnCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ColumnCB.Name = "ColumnCB"
        Me.ColumnCB.TabIndex = 0
        '
        'AggregationCB
        '
        Me.AggregationCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AggregationCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AggregationCB.Name = "AggregationCB"
        Me.AggregationCB.TabIndex = 1
        '
        'RowGroupsLbl
        '
        Me.RowGroupsLbl.AutoSize = True
        Me.RowGroupsLbl.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.RowGroupsLbl.Name = "RowGroupsLbl"
        Me.RowGroupsLbl.Text = "Row Groups"
        '
        'ColumnGroupsLbl
        '
        Me.ColumnGroupsLbl.AutoSize = True
        Me.ColumnGroupsLbl.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.ColumnGroupsLbl.Name = "ColumnGroupsLbl"
        Me.ColumnGroupsLbl.Text = "Column Groups"
        '
        'DataFieldsLbl
        '
        Me.DataFieldsLbl.AutoSize = True
        Me.DataFieldsLbl.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.DataFieldsLbl.Name = "DataFieldsLbl"
        Me.DataFieldsLbl.Text = "Data Fields"
        '
        'RowGroupsLB
        '
        Me.RowGroupsLB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RowGroupsLB.IntegralHeight = False
        Me.RowGroupsLB.Name = "RowGroupsLB"
        Me.RowGroupsLB.TabIndex = 2
        '
        'ColumnGroupsLB
        '
        Me.ColumnGroupsLB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ColumnGroupsLB.IntegralHeight = False
        Me.ColumnGroupsLB.Name = "ColumnGroupsLB"
        Me.ColumnGroupsLB.TabIndex = 4
        '
        'DataFieldsLB
        '
        Me.DataFieldsLB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataFieldsLB.IntegralHeight = False
        Me.DataFieldsLB.Name = "DataFieldsLB"
        Me.DataFieldsLB.TabIndex = 6
        '
        'RowGroupsFLP
        '
        Me.RowGroupsFLP.AutoSize = True
        Me.RowGroupsFLP.Controls.Add(Me.AddRowGroupBtn)
        Me.RowGroupsFLP.Controls.Add(Me.RemoveRowGroupBtn)
        Me.RowGroupsFLP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RowGroupsFLP.Name = "RowGroupsFLP"
        Me.RowGroupsFLP.TabIndex = 3
        '
        'AddRowGroupBtn
        '
        Me.AddRowGroupBtn.Name = "AddRowGroupBtn"
        Me.AddRowGroupBtn.Size = New System.Drawing.Size(60, 23)
        Me.AddRowGroupBtn.Text = "Add"
        Me.AddRowGroupBtn.UseVisualStyleBackColor = True
        '
        'RemoveRowGroupBtn
        '
        Me.RemoveRowGroupBtn.Name = "RemoveRowGroupBtn"
        Me.RemoveRowGroupBtn.Size = New System.Drawing.Size(60, 23)
        Me.RemoveRowGroupBtn.Text = "Remove"
        Me.RemoveRowGroupBtn.UseVisualStyleBackColor = True
        '
        'ColumnGroupsFLP
        '
        Me.ColumnGroupsFLP.AutoSize = True
        Me.ColumnGroupsFLP.Controls.Add(Me.AddColumnGroupBtn)
        Me.ColumnGroupsFLP.Controls.Add(Me.RemoveColumnGroupBtn)
        Me.ColumnGroupsFLP.Controls.Add(Me.EditColumnGroupBtn)
        Me.ColumnGroupsFLP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ColumnGroupsFLP.Name = "ColumnGroupsFLP"
        Me.ColumnGroupsFLP.TabIndex = 5
        '
        'AddColumnGroupBtn
        '
        Me.AddColumnGroupBtn.Name = "AddColumnGroupBtn"
        Me.AddColumnGroupBtn.Size = New System.Drawing.Size(60, 23)
        Me.AddColumnGroupBtn.Text = "Add"
        Me.AddColumnGroupBtn.UseVisualStyleBackColor = True
        '
        'RemoveColumnGroupBtn
        '
        Me.RemoveColumnGroupBtn.Name = "RemoveColumnGroupBtn"
        Me.RemoveColumnGroupBtn.Size = New System.Drawing.Size(60, 23)
        Me.RemoveColumnGroupBtn.Text = "Remove"
        Me.RemoveColumnGroupBtn.UseVisualStyleBackColor = True
        '
        'EditColumnGroupBtn
        '
        Me.EditColumnGroupBtn.Name = "EditColumnGroupBtn"
        Me.EditColumnGroupBtn.Size = New System.Drawing.Size(60, 23)
        Me.EditColumnGroupBtn.Text = "Edit..."
        Me.EditColumnGroupBtn.UseVisualStyleBackColor = True
        '
        'DataFieldsFLP
        '
        Me.DataFieldsFLP.AutoSize = True
        Me.DataFieldsFLP.Controls.Add(Me.AddDataFieldBtn)
        Me.DataFieldsFLP.Controls.Add(Me.RemoveDataFieldBtn)
        Me.DataFieldsFLP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataFieldsFLP.Name = "DataFieldsFLP"
        Me.DataFieldsFLP.TabIndex = 7
        '
        'AddDataFieldBtn
        '
        Me.AddDataFieldBtn.Name = "AddDataFieldBtn"
        Me.AddDataFieldBtn.Size = New System.Drawing.Size(60, 23)
        Me.AddDataFieldBtn.Text = "Add"
        Me.AddDataFieldBtn.UseVisualStyleBackColor = True
        '
        'RemoveDataFieldBtn
        '
        Me.RemoveDataFieldBtn.Name = "RemoveDataFieldBtn"
        Me.RemoveDataFieldBtn.Size = New System.Drawing.Size(60, 23)
        Me.RemoveDataFieldBtn.Text = "Remove"
        Me.RemoveDataFieldBtn.UseVisualStyleBackColor = True
        '
        'ButtonsFLP
        '
        Me.ButtonsFLP.AutoSize = True
        Me.ButtonsFLP.Controls.Add(Me.CancelBtn)
        Me.ButtonsFLP.Controls.Add(Me.OKBtn)
        Me.ButtonsFLP.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonsFLP.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.ButtonsFLP.Name = "ButtonsFLP"
        Me.ButtonsFLP.Padding = New System.Windows.Forms.Padding(10, 5, 10, 5)
        Me.ButtonsFLP.TabIndex = 1
        '
        'CancelBtn
        '
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 1
        Me.CancelBtn.Text = "&Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'OKBtn
        '
        Me.OKBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 0
        Me.OKBtn.Text = "&OK"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'PivotConfigurationUF
        '
        Me.AcceptButton = Me.OKBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(600, 400)
        Me.Controls.Add(Me.MainTLP)
        Me.Controls.Add(Me.ButtonsFLP)
        Me.Name = "PivotConfigurationUF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pivot Configuration"
        Me.MainTLP.ResumeLayout(False)
        Me.MainTLP.PerformLayout()
        Me.RowGroupsFLP.ResumeLayout(False)
        Me.ColumnGroupsFLP.ResumeLayout(False)
        Me.DataFieldsFLP.ResumeLayout(False)
        Me.ButtonsFLP.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MainTLP As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ColumnLbl As System.Windows.Forms.Label
    Friend WithEvents AggregationLbl As System.Windows.Forms.Label
    Friend WithEvents ColumnCB As System.Windows.Forms.ComboBox
    Friend WithEvents AggregationCB As System.Windows.Forms.ComboBox
    Friend WithEvents RowGroupsLbl As System.Windows.Forms.Label
    Friend WithEvents ColumnGroupsLbl As System.Windows.Forms.Label
    Friend WithEvents DataFieldsLbl As System.Windows.Forms.Label
    Friend WithEvents RowGroupsLB As System.Windows.Forms.ListBox
    Friend WithEvents ColumnGroupsLB As System.Windows.Forms.ListBox
    Friend WithEvents DataFieldsLB As System.Windows.Forms.ListBox
    Friend WithEvents RowGroupsFLP As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents AddRowGroupBtn As System.Windows.Forms.Button
    Friend WithEvents RemoveRowGroupBtn As System.Windows.Forms.Button
    Friend WithEvents ColumnGroupsFLP As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents AddColumnGroupBtn As System.Windows.Forms.Button
    Friend WithEvents RemoveColumnGroupBtn As System.Windows.Forms.Button
    Friend WithEvents EditColumnGroupBtn As System.Windows.Forms.Button
    Friend WithEvents DataFieldsFLP As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents AddDataFieldBtn As System.Windows.Forms.Button
    Friend WithEvents RemoveDataFieldBtn As System.Windows.Forms.Button
    Friend WithEvents ButtonsFLP As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents OKBtn As System.Windows.Forms.Button
End Class
End Namespace
