<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TextViewControl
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
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextQualifiedCbx = New System.Windows.Forms.CheckBox()
        Me.AutoDetectTypeCbx = New System.Windows.Forms.CheckBox()
        Me.DateFormatCB = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DelimiterTB = New System.Windows.Forms.TextBox()
        Me.SampleLbl = New System.Windows.Forms.Label()
        Me.SourcePathTB = New System.Windows.Forms.TextBox()
        Me.HasHeadersCbx = New System.Windows.Forms.CheckBox()
        Me.BrowseBtn = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TextQualifiedCbx, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.AutoDetectTypeCbx, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.DateFormatCB, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.DelimiterTB, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.SampleLbl, 2, 4)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(360, 117)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label4, 2)
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(0, 72)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 27)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Date Format"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextQualifiedCbx
        '
        Me.TextQualifiedCbx.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.TextQualifiedCbx, 3)
        Me.TextQualifiedCbx.Location = New System.Drawing.Point(3, 29)
        Me.TextQualifiedCbx.Name = "TextQualifiedCbx"
        Me.TextQualifiedCbx.Size = New System.Drawing.Size(171, 17)
        Me.TextQualifiedCbx.TabIndex = 3
        Me.TextQualifiedCbx.Text = "Text fields are between quotes"
        Me.TextQualifiedCbx.UseVisualStyleBackColor = True
        '
        'AutoDetectTypeCbx
        '
        Me.AutoDetectTypeCbx.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.AutoDetectTypeCbx, 3)
        Me.AutoDetectTypeCbx.Location = New System.Drawing.Point(3, 52)
        Me.AutoDetectTypeCbx.Name = "AutoDetectTypeCbx"
        Me.AutoDetectTypeCbx.Size = New System.Drawing.Size(133, 17)
        Me.AutoDetectTypeCbx.TabIndex = 3
        Me.AutoDetectTypeCbx.Text = "Auto detect data types"
        Me.AutoDetectTypeCbx.UseVisualStyleBackColor = True
        '
        'DateFormatCB
        '
        Me.DateFormatCB.FormattingEnabled = True
        Me.DateFormatCB.Location = New System.Drawing.Point(71, 75)
        Me.DateFormatCB.Name = "DateFormatCB"
        Me.DateFormatCB.Size = New System.Drawing.Size(208, 21)
        Me.DateFormatCB.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 26)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Delimiter"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DelimiterTB
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.DelimiterTB, 2)
        Me.DelimiterTB.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DelimiterTB.Location = New System.Drawing.Point(53, 3)
        Me.DelimiterTB.Name = "DelimiterTB"
        Me.DelimiterTB.Size = New System.Drawing.Size(42, 20)
        Me.DelimiterTB.TabIndex = 4
        '
        'SampleLbl
        '
        Me.SampleLbl.AutoSize = True
        Me.SampleLbl.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.SampleLbl.Location = New System.Drawing.Point(71, 101)
        Me.SampleLbl.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.SampleLbl.Name = "SampleLbl"
        Me.SampleLbl.Size = New System.Drawing.Size(40, 13)
        Me.SampleLbl.TabIndex = 8
        Me.SampleLbl.Text = "sample"
        '
        'SourcePathTB
        '
        Me.SourcePathTB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SourcePathTB.Location = New System.Drawing.Point(3, 5)
        Me.SourcePathTB.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.SourcePathTB.Name = "SourcePathTB"
        Me.SourcePathTB.Size = New System.Drawing.Size(323, 20)
        Me.SourcePathTB.TabIndex = 4
        '
        'HasHeadersCbx
        '
        Me.HasHeadersCbx.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.HasHeadersCbx, 2)
        Me.HasHeadersCbx.Location = New System.Drawing.Point(3, 32)
        Me.HasHeadersCbx.Name = "HasHeadersCbx"
        Me.HasHeadersCbx.Size = New System.Drawing.Size(126, 17)
        Me.HasHeadersCbx.TabIndex = 2
        Me.HasHeadersCbx.Text = "First row has headers"
        Me.HasHeadersCbx.UseVisualStyleBackColor = True
        '
        'BrowseBtn
        '
        Me.BrowseBtn.Location = New System.Drawing.Point(332, 3)
        Me.BrowseBtn.Name = "BrowseBtn"
        Me.BrowseBtn.Size = New System.Drawing.Size(25, 23)
        Me.BrowseBtn.TabIndex = 8
        Me.BrowseBtn.Text = "..."
        Me.BrowseBtn.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.AutoSize = True
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel2)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(366, 77)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "File"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.SourcePathTB, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.BrowseBtn, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.HasHeadersCbx, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(360, 58)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.AutoSize = True
        Me.GroupBox2.Controls.Add(Me.TableLayoutPanel1)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox2.Location = New System.Drawing.Point(0, 87)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(366, 136)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Format"
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 77)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.Panel1.Size = New System.Drawing.Size(366, 10)
        Me.Panel1.TabIndex = 3
        '
        'TextViewControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "TextViewControl"
        Me.Size = New System.Drawing.Size(366, 243)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents SourcePathTB As System.Windows.Forms.TextBox
    Friend WithEvents TextQualifiedCbx As System.Windows.Forms.CheckBox
    Friend WithEvents DelimiterTB As System.Windows.Forms.TextBox
    Friend WithEvents HasHeadersCbx As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents AutoDetectTypeCbx As System.Windows.Forms.CheckBox
    Friend WithEvents DateFormatCB As System.Windows.Forms.ComboBox
    Friend WithEvents BrowseBtn As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SampleLbl As System.Windows.Forms.Label
End Class
