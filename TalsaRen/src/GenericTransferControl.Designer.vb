<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GenericTransferControl
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TablessControl1 = New DalbeTra.Api.Gui.TablessControl()
        Me.ConfigTP = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.RootsCB = New System.Windows.Forms.ComboBox()
        Me.QuantityPhrasePnl = New System.Windows.Forms.Panel()
        Me.TransferRulesDG = New System.Windows.Forms.DataGridView()
        Me.ViewPropertyDGC = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.TransformationDGC = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.TimelinerFieldDGC = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.NoMatchPnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.NoMatchWeightQuantityLbl = New System.Windows.Forms.LinkLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel5 = New System.Windows.Forms.FlowLayoutPanel()
        Me.summingLbl = New System.Windows.Forms.Label()
        Me.AttachedObjectsLbl = New System.Windows.Forms.LinkLabel()
        Me.ConditionalPropertyLbl = New System.Windows.Forms.LinkLabel()
        Me.ConditionComparerLbl = New System.Windows.Forms.LinkLabel()
        Me.ConditionalTimelinerFieldLbl = New System.Windows.Forms.LinkLabel()
        Me.LocationTP = New System.Windows.Forms.TabPage()
        Me.LocationML = New DalbeTra.Api.Gui.MenuLocationUC()
        Me.MainTCT = New DalbeTra.Api.Gui.TablessControlTree()
        Me.TablessControl1.SuspendLayout()
        Me.ConfigTP.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.QuantityPhrasePnl.SuspendLayout()
        CType(Me.TransferRulesDG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.NoMatchPnl.SuspendLayout()
        Me.FlowLayoutPanel5.SuspendLayout()
        Me.LocationTP.SuspendLayout()
        Me.SuspendLayout()
        '
        'TablessControl1
        '
        Me.TablessControl1.Controls.Add(Me.ConfigTP)
        Me.TablessControl1.Controls.Add(Me.LocationTP)
        Me.TablessControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TablessControl1.Location = New System.Drawing.Point(145, 0)
        Me.TablessControl1.Name = "TablessControl1"
        Me.TablessControl1.SelectedIndex = 0
        Me.TablessControl1.Size = New System.Drawing.Size(511, 361)
        Me.TablessControl1.TabIndex = 1
        '
        'ConfigTP
        '
        Me.ConfigTP.BackColor = System.Drawing.SystemColors.Window
        Me.ConfigTP.Controls.Add(Me.TableLayoutPanel1)
        Me.ConfigTP.Location = New System.Drawing.Point(0, 0)
        Me.ConfigTP.Name = "ConfigTP"
        Me.ConfigTP.Padding = New System.Windows.Forms.Padding(10)
        Me.ConfigTP.Size = New System.Drawing.Size(511, 361)
        Me.ConfigTP.TabIndex = 0
        Me.ConfigTP.Text = "Configuration"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label13, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.RootsCB, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.QuantityPhrasePnl, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(10, 10)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(491, 341)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(3, 8)
        Me.Label13.Margin = New System.Windows.Forms.Padding(3, 8, 3, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(108, 13)
        Me.Label13.TabIndex = 9
        Me.Label13.Text = "Using Timeliner Root:"
        '
        'RootsCB
        '
        Me.RootsCB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RootsCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RootsCB.FormattingEnabled = True
        Me.RootsCB.Location = New System.Drawing.Point(120, 3)
        Me.RootsCB.Margin = New System.Windows.Forms.Padding(6, 3, 10, 3)
        Me.RootsCB.Name = "RootsCB"
        Me.RootsCB.Size = New System.Drawing.Size(361, 21)
        Me.RootsCB.TabIndex = 11
        '
        'QuantityPhrasePnl
        '
        Me.QuantityPhrasePnl.AutoScroll = True
        Me.QuantityPhrasePnl.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel1.SetColumnSpan(Me.QuantityPhrasePnl, 2)
        Me.QuantityPhrasePnl.Controls.Add(Me.TransferRulesDG)
        Me.QuantityPhrasePnl.Controls.Add(Me.FlowLayoutPanel2)
        Me.QuantityPhrasePnl.Controls.Add(Me.NoMatchPnl)
        Me.QuantityPhrasePnl.Controls.Add(Me.FlowLayoutPanel5)
        Me.QuantityPhrasePnl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.QuantityPhrasePnl.Location = New System.Drawing.Point(3, 30)
        Me.QuantityPhrasePnl.Name = "QuantityPhrasePnl"
        Me.QuantityPhrasePnl.Padding = New System.Windows.Forms.Padding(10)
        Me.QuantityPhrasePnl.Size = New System.Drawing.Size(485, 308)
        Me.QuantityPhrasePnl.TabIndex = 10
        '
        'TransferRulesDG
        '
        Me.TransferRulesDG.BackgroundColor = System.Drawing.SystemColors.Window
        Me.TransferRulesDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TransferRulesDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ViewPropertyDGC, Me.TransformationDGC, Me.TimelinerFieldDGC})
        Me.TransferRulesDG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TransferRulesDG.Location = New System.Drawing.Point(10, 83)
        Me.TransferRulesDG.Name = "TransferRulesDG"
        Me.TransferRulesDG.RowHeadersWidth = 24
        Me.TransferRulesDG.Size = New System.Drawing.Size(465, 215)
        Me.TransferRulesDG.TabIndex = 7
        '
        'ViewPropertyDGC
        '
        Me.ViewPropertyDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ViewPropertyDGC.DataPropertyName = "ViewPropertyName"
        Me.ViewPropertyDGC.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.ViewPropertyDGC.DisplayStyleForCurrentCellOnly = True
        Me.ViewPropertyDGC.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ViewPropertyDGC.HeaderText = "View Property"
        Me.ViewPropertyDGC.Name = "ViewPropertyDGC"
        '
        'TransformationDGC
        '
        Me.TransformationDGC.DataPropertyName = "Transformation"
        Me.TransformationDGC.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.TransformationDGC.DisplayStyleForCurrentCellOnly = True
        Me.TransformationDGC.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.TransformationDGC.HeaderText = "Aggregate"
        Me.TransformationDGC.Name = "TransformationDGC"
        Me.TransformationDGC.Width = 80
        '
        'TimelinerFieldDGC
        '
        Me.TimelinerFieldDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.TimelinerFieldDGC.DataPropertyName = "TimelinerFieldName"
        Me.TimelinerFieldDGC.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.TimelinerFieldDGC.DisplayStyleForCurrentCellOnly = True
        Me.TimelinerFieldDGC.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.TimelinerFieldDGC.HeaderText = "Timeliner Field"
        Me.TimelinerFieldDGC.Name = "TimelinerFieldDGC"
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.AutoSize = True
        Me.FlowLayoutPanel2.Controls.Add(Me.Label1)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(10, 54)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Padding = New System.Windows.Forms.Padding(0, 2, 0, 10)
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(465, 29)
        Me.FlowLayoutPanel2.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(0, 2)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.Label1.Size = New System.Drawing.Size(398, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "transfer the following View properties values onto the corresponding Timeliner Fie" & _
            "ld:"
        '
        'NoMatchPnl
        '
        Me.NoMatchPnl.AutoSize = True
        Me.NoMatchPnl.Controls.Add(Me.Label17)
        Me.NoMatchPnl.Controls.Add(Me.NoMatchWeightQuantityLbl)
        Me.NoMatchPnl.Controls.Add(Me.Label2)
        Me.NoMatchPnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.NoMatchPnl.Location = New System.Drawing.Point(10, 32)
        Me.NoMatchPnl.Name = "NoMatchPnl"
        Me.NoMatchPnl.Padding = New System.Windows.Forms.Padding(0, 2, 0, 3)
        Me.NoMatchPnl.Size = New System.Drawing.Size(465, 22)
        Me.NoMatchPnl.TabIndex = 8
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label17.Location = New System.Drawing.Point(0, 2)
        Me.Label17.Margin = New System.Windows.Forms.Padding(0)
        Me.Label17.Name = "Label17"
        Me.Label17.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.Label17.Size = New System.Drawing.Size(106, 17)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "assigning a weight of"
        '
        'NoMatchWeightQuantityLbl
        '
        Me.NoMatchWeightQuantityLbl.AutoSize = True
        Me.NoMatchWeightQuantityLbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.NoMatchWeightQuantityLbl.Location = New System.Drawing.Point(106, 2)
        Me.NoMatchWeightQuantityLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.NoMatchWeightQuantityLbl.Name = "NoMatchWeightQuantityLbl"
        Me.NoMatchWeightQuantityLbl.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.NoMatchWeightQuantityLbl.Size = New System.Drawing.Size(13, 17)
        Me.NoMatchWeightQuantityLbl.TabIndex = 8
        Me.NoMatchWeightQuantityLbl.TabStop = True
        Me.NoMatchWeightQuantityLbl.Text = "1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Location = New System.Drawing.Point(119, 2)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.Label2.Size = New System.Drawing.Size(149, 17)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "to components with no match,"
        '
        'FlowLayoutPanel5
        '
        Me.FlowLayoutPanel5.AutoSize = True
        Me.FlowLayoutPanel5.Controls.Add(Me.summingLbl)
        Me.FlowLayoutPanel5.Controls.Add(Me.AttachedObjectsLbl)
        Me.FlowLayoutPanel5.Controls.Add(Me.ConditionalPropertyLbl)
        Me.FlowLayoutPanel5.Controls.Add(Me.ConditionComparerLbl)
        Me.FlowLayoutPanel5.Controls.Add(Me.ConditionalTimelinerFieldLbl)
        Me.FlowLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel5.Location = New System.Drawing.Point(10, 10)
        Me.FlowLayoutPanel5.Name = "FlowLayoutPanel5"
        Me.FlowLayoutPanel5.Padding = New System.Windows.Forms.Padding(0, 2, 0, 3)
        Me.FlowLayoutPanel5.Size = New System.Drawing.Size(465, 22)
        Me.FlowLayoutPanel5.TabIndex = 5
        '
        'summingLbl
        '
        Me.summingLbl.AutoSize = True
        Me.summingLbl.Location = New System.Drawing.Point(0, 2)
        Me.summingLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.summingLbl.Name = "summingLbl"
        Me.summingLbl.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.summingLbl.Size = New System.Drawing.Size(34, 17)
        Me.summingLbl.TabIndex = 15
        Me.summingLbl.Text = "Using"
        '
        'AttachedObjectsLbl
        '
        Me.AttachedObjectsLbl.AutoSize = True
        Me.AttachedObjectsLbl.LinkColor = System.Drawing.Color.Teal
        Me.AttachedObjectsLbl.Location = New System.Drawing.Point(34, 2)
        Me.AttachedObjectsLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.AttachedObjectsLbl.Name = "AttachedObjectsLbl"
        Me.AttachedObjectsLbl.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.AttachedObjectsLbl.Size = New System.Drawing.Size(211, 17)
        Me.AttachedObjectsLbl.TabIndex = 10
        Me.AttachedObjectsLbl.TabStop = True
        Me.AttachedObjectsLbl.Text = "all matches of objects attached to the Task"
        '
        'ConditionalPropertyLbl
        '
        Me.ConditionalPropertyLbl.AutoSize = True
        Me.ConditionalPropertyLbl.Location = New System.Drawing.Point(245, 2)
        Me.ConditionalPropertyLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.ConditionalPropertyLbl.Name = "ConditionalPropertyLbl"
        Me.ConditionalPropertyLbl.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.ConditionalPropertyLbl.Size = New System.Drawing.Size(111, 17)
        Me.ConditionalPropertyLbl.TabIndex = 17
        Me.ConditionalPropertyLbl.TabStop = True
        Me.ConditionalPropertyLbl.Text = "'<Database Property>'"
        '
        'ConditionComparerLbl
        '
        Me.ConditionComparerLbl.AutoSize = True
        Me.ConditionComparerLbl.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.ConditionComparerLbl.LinkColor = System.Drawing.SystemColors.ControlText
        Me.ConditionComparerLbl.Location = New System.Drawing.Point(356, 2)
        Me.ConditionComparerLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.ConditionComparerLbl.Name = "ConditionComparerLbl"
        Me.ConditionComparerLbl.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.ConditionComparerLbl.Size = New System.Drawing.Size(13, 17)
        Me.ConditionComparerLbl.TabIndex = 19
        Me.ConditionComparerLbl.TabStop = True
        Me.ConditionComparerLbl.Text = "="
        '
        'ConditionalTimelinerFieldLbl
        '
        Me.ConditionalTimelinerFieldLbl.AutoSize = True
        Me.ConditionalTimelinerFieldLbl.Location = New System.Drawing.Point(369, 2)
        Me.ConditionalTimelinerFieldLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.ConditionalTimelinerFieldLbl.Name = "ConditionalTimelinerFieldLbl"
        Me.ConditionalTimelinerFieldLbl.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.ConditionalTimelinerFieldLbl.Size = New System.Drawing.Size(90, 17)
        Me.ConditionalTimelinerFieldLbl.TabIndex = 18
        Me.ConditionalTimelinerFieldLbl.TabStop = True
        Me.ConditionalTimelinerFieldLbl.Text = "'<Timeliner Field>'"
        '
        'LocationTP
        '
        Me.LocationTP.BackColor = System.Drawing.SystemColors.Window
        Me.LocationTP.Controls.Add(Me.LocationML)
        Me.LocationTP.Location = New System.Drawing.Point(0, 0)
        Me.LocationTP.Name = "LocationTP"
        Me.LocationTP.Padding = New System.Windows.Forms.Padding(10)
        Me.LocationTP.Size = New System.Drawing.Size(511, 361)
        Me.LocationTP.TabIndex = 1
        Me.LocationTP.Text = "Menu Location"
        '
        'LocationML
        '
        Me.LocationML.AutoSize = True
        Me.LocationML.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.LocationML.Dock = System.Windows.Forms.DockStyle.Top
        Me.LocationML.Location = New System.Drawing.Point(10, 10)
        Me.LocationML.Name = "LocationML"
        Me.LocationML.Size = New System.Drawing.Size(491, 23)
        Me.LocationML.TabIndex = 6
        '
        'MainTCT
        '
        Me.MainTCT.BackColor = System.Drawing.SystemColors.Control
        Me.MainTCT.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.MainTCT.Dock = System.Windows.Forms.DockStyle.Left
        Me.MainTCT.DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawAll
        Me.MainTCT.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.MainTCT.HighlightSelection = True
        Me.MainTCT.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MainTCT.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.MainTCT.ItemHeight = 30
        Me.MainTCT.LinkedTabControl = Me.TablessControl1
        Me.MainTCT.Location = New System.Drawing.Point(0, 0)
        Me.MainTCT.Name = "MainTCT"
        Me.MainTCT.RightClickedColor = System.Drawing.Color.AliceBlue
        Me.MainTCT.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MainTCT.Size = New System.Drawing.Size(145, 361)
        Me.MainTCT.TabIndex = 13
        Me.MainTCT.UseExplorerTheme = True
        '
        'GenericTransferControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TablessControl1)
        Me.Controls.Add(Me.MainTCT)
        Me.Name = "GenericTransferControl"
        Me.Size = New System.Drawing.Size(656, 361)
        Me.TablessControl1.ResumeLayout(False)
        Me.ConfigTP.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.QuantityPhrasePnl.ResumeLayout(False)
        Me.QuantityPhrasePnl.PerformLayout()
        CType(Me.TransferRulesDG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.NoMatchPnl.ResumeLayout(False)
        Me.NoMatchPnl.PerformLayout()
        Me.FlowLayoutPanel5.ResumeLayout(False)
        Me.FlowLayoutPanel5.PerformLayout()
        Me.LocationTP.ResumeLayout(False)
        Me.LocationTP.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents RootsCB As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents QuantityPhrasePnl As System.Windows.Forms.Panel
    Friend WithEvents NoMatchWeightQuantityLbl As System.Windows.Forms.LinkLabel
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel5 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents summingLbl As System.Windows.Forms.Label
    Friend WithEvents AttachedObjectsLbl As System.Windows.Forms.LinkLabel
    Friend WithEvents ConditionalPropertyLbl As System.Windows.Forms.LinkLabel
    Friend WithEvents ConditionComparerLbl As System.Windows.Forms.LinkLabel
    Friend WithEvents ConditionalTimelinerFieldLbl As System.Windows.Forms.LinkLabel
    Friend WithEvents TransferRulesDG As System.Windows.Forms.DataGridView
    Friend WithEvents NoMatchPnl As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ViewPropertyDGC As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents TransformationDGC As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents TimelinerFieldDGC As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TablessControl1 As DalbeTra.Api.Gui.TablessControl
    Friend WithEvents ConfigTP As System.Windows.Forms.TabPage
    Friend WithEvents LocationTP As System.Windows.Forms.TabPage
    Friend WithEvents MainTCT As DalbeTra.Api.Gui.TablessControlTree
    Friend WithEvents LocationML As DalbeTra.Api.Gui.MenuLocationUC

End Class
