<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SiteSenseViewControl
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.DataQueryCB = New System.Windows.Forms.ComboBox
        Me.SchemaIdTB = New System.Windows.Forms.TextBox
        Me.ProjectIDTB = New System.Windows.Forms.TextBox
        Me.ProjectIdRBtn = New System.Windows.Forms.RadioButton
        Me.DefaultRBtn = New System.Windows.Forms.RadioButton
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.DataQueryCB, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.SchemaIdTB, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.ProjectIDTB, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ProjectIdRBtn, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.DefaultRBtn, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(290, 148)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(3, 69)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.Label1.Size = New System.Drawing.Size(89, 27)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Data Query"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(3, 106)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.Label3.Size = New System.Drawing.Size(89, 26)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Schema Id"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DataQueryCB
        '
        Me.DataQueryCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataQueryCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DataQueryCB.FormattingEnabled = True
        Me.DataQueryCB.Items.AddRange(New Object() {"GetResourceProgress"})
        Me.DataQueryCB.Location = New System.Drawing.Point(98, 72)
        Me.DataQueryCB.Name = "DataQueryCB"
        Me.DataQueryCB.Size = New System.Drawing.Size(189, 21)
        Me.DataQueryCB.TabIndex = 1
        '
        'SchemaIdTB
        '
        Me.SchemaIdTB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SchemaIdTB.Location = New System.Drawing.Point(98, 109)
        Me.SchemaIdTB.Name = "SchemaIdTB"
        Me.SchemaIdTB.Size = New System.Drawing.Size(189, 20)
        Me.SchemaIdTB.TabIndex = 2
        '
        'ProjectIDTB
        '
        Me.ProjectIDTB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProjectIDTB.Location = New System.Drawing.Point(98, 36)
        Me.ProjectIDTB.Name = "ProjectIDTB"
        Me.ProjectIDTB.Size = New System.Drawing.Size(189, 20)
        Me.ProjectIDTB.TabIndex = 0
        '
        'ProjectIdRBtn
        '
        Me.ProjectIdRBtn.AutoSize = True
        Me.ProjectIdRBtn.Location = New System.Drawing.Point(3, 36)
        Me.ProjectIdRBtn.Name = "ProjectIdRBtn"
        Me.ProjectIdRBtn.Size = New System.Drawing.Size(89, 17)
        Me.ProjectIdRBtn.TabIndex = 3
        Me.ProjectIdRBtn.TabStop = True
        Me.ProjectIdRBtn.Text = "Project Name"
        Me.ProjectIdRBtn.UseVisualStyleBackColor = True
        '
        'DefaultRBtn
        '
        Me.DefaultRBtn.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.DefaultRBtn, 2)
        Me.DefaultRBtn.Location = New System.Drawing.Point(3, 3)
        Me.DefaultRBtn.Name = "DefaultRBtn"
        Me.DefaultRBtn.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.DefaultRBtn.Size = New System.Drawing.Size(95, 27)
        Me.DefaultRBtn.TabIndex = 3
        Me.DefaultRBtn.TabStop = True
        Me.DefaultRBtn.Text = "Default Project"
        Me.DefaultRBtn.UseVisualStyleBackColor = True
        '
        'SiteSenseViewControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "SiteSenseViewControl"
        Me.Size = New System.Drawing.Size(290, 148)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DataQueryCB As System.Windows.Forms.ComboBox
    Friend WithEvents SchemaIdTB As System.Windows.Forms.TextBox
    Friend WithEvents ProjectIDTB As System.Windows.Forms.TextBox
    Friend WithEvents ProjectIdRBtn As System.Windows.Forms.RadioButton
    Friend WithEvents DefaultRBtn As System.Windows.Forms.RadioButton

End Class
