<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RALLEREXInventoryMonitorViewControl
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.UrlLbl = New System.Windows.Forms.Label
        Me.UrlTB = New System.Windows.Forms.TextBox
        Me.ProjectsLbl = New System.Windows.Forms.Label
        Me.ProjectsTB = New System.Windows.Forms.TextBox
        Me.TypesLbl = New System.Windows.Forms.Label
        Me.TypesTB = New System.Windows.Forms.TextBox
        Me.FilterByDateCB = New System.Windows.Forms.CheckBox
        Me.DateFilterDTP = New System.Windows.Forms.DateTimePicker
        Me.ActionAsColumnsCB = New System.Windows.Forms.CheckBox
        Me.IncludeAttributesCB = New System.Windows.Forms.CheckBox
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.UrlLbl, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.UrlTB, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ProjectsLbl, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ProjectsTB, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TypesLbl, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TypesTB, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.FilterByDateCB, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.DateFilterDTP, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ActionAsColumnsCB, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.IncludeAttributesCB, 0, 5)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(320, 190)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'UrlLbl
        '
        Me.UrlLbl.AutoSize = True
        Me.UrlLbl.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.UrlLbl.Name = "UrlLbl"
        Me.UrlLbl.TabIndex = 0
        Me.UrlLbl.Text = "Export URL"
        '
        'UrlTB
        '
        Me.UrlTB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UrlTB.Name = "UrlTB"
        Me.UrlTB.TabIndex = 1
        '
        'ProjectsLbl
        '
        Me.ProjectsLbl.AutoSize = True
        Me.ProjectsLbl.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ProjectsLbl.Name = "ProjectsLbl"
        Me.ProjectsLbl.TabIndex = 2
        Me.ProjectsLbl.Text = "Projects (ids)"
        '
        'ProjectsTB
        '
        Me.ProjectsTB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProjectsTB.Name = "ProjectsTB"
        Me.ProjectsTB.TabIndex = 3
        '
        'TypesLbl
        '
        Me.TypesLbl.AutoSize = True
        Me.TypesLbl.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TypesLbl.Name = "TypesLbl"
        Me.TypesLbl.TabIndex = 4
        Me.TypesLbl.Text = "Types (ids)"
        '
        'TypesTB
        '
        Me.TypesTB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TypesTB.Name = "TypesTB"
        Me.TypesTB.TabIndex = 5
        '
        'FilterByDateCB
        '
        Me.FilterByDateCB.AutoSize = True
        Me.FilterByDateCB.UseVisualStyleBackColor = True
        Me.FilterByDateCB.Name = "FilterByDateCB"
        Me.FilterByDateCB.TabIndex = 6
        Me.FilterByDateCB.Text = "Actioned since"
        '
        'DateFilterDTP
        '
        Me.DateFilterDTP.CustomFormat = "dd/MM/yyyy HH:mm:ss"
        Me.DateFilterDTP.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateFilterDTP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DateFilterDTP.Name = "DateFilterDTP"
        Me.DateFilterDTP.TabIndex = 7
        '
        'ActionAsColumnsCB
        '
        Me.ActionAsColumnsCB.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.ActionAsColumnsCB, 2)
        Me.ActionAsColumnsCB.UseVisualStyleBackColor = True
        Me.ActionAsColumnsCB.Name = "ActionAsColumnsCB"
        Me.ActionAsColumnsCB.TabIndex = 8
        Me.ActionAsColumnsCB.Text = "Actions as columns"
        '
        'IncludeAttributesCB
        '
        Me.IncludeAttributesCB.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.IncludeAttributesCB, 2)
        Me.IncludeAttributesCB.UseVisualStyleBackColor = True
        Me.IncludeAttributesCB.Name = "IncludeAttributesCB"
        Me.IncludeAttributesCB.TabIndex = 9
        Me.IncludeAttributesCB.Text = "Include attributes"
        '
        'RALLEREXInventoryMonitorViewControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "RALLEREXInventoryMonitorViewControl"
        Me.Size = New System.Drawing.Size(320, 190)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents UrlLbl As System.Windows.Forms.Label
    Friend WithEvents UrlTB As System.Windows.Forms.TextBox
    Friend WithEvents ProjectsLbl As System.Windows.Forms.Label
    Friend WithEvents ProjectsTB As System.Windows.Forms.TextBox
    Friend WithEvents TypesLbl As System.Windows.Forms.Label
    Friend WithEvents TypesTB As System.Windows.Forms.TextBox
    Friend WithEvents FilterByDateCB As System.Windows.Forms.CheckBox
    Friend WithEvents DateFilterDTP As System.Windows.Forms.DateTimePicker
    Friend WithEvents ActionAsColumnsCB As System.Windows.Forms.CheckBox
    Friend WithEvents IncludeAttributesCB As System.Windows.Forms.CheckBox

End Class
