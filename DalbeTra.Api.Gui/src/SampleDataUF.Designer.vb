Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SampleDataUF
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

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.Button1 = New System.Windows.Forms.Button()
    Me.SampleDataDG = New System.Windows.Forms.DataGridView()
    Me.Panel1 = New System.Windows.Forms.Panel()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.EmptyPnl = New System.Windows.Forms.TableLayoutPanel()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.Panel2 = New System.Windows.Forms.Panel()
    CType(Me.SampleDataDG, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.Panel1.SuspendLayout()
    Me.EmptyPnl.SuspendLayout()
    Me.Panel2.SuspendLayout()
    Me.SuspendLayout()
    '
    'Button1
    '
    Me.Button1.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Button1.Dock = System.Windows.Forms.DockStyle.Right
    Me.Button1.Location = New System.Drawing.Point(571, 3)
    Me.Button1.MaximumSize = New System.Drawing.Size(75, 23)
    Me.Button1.Name = "Button1"
    Me.Button1.Size = New System.Drawing.Size(75, 22)
    Me.Button1.TabIndex = 0
    Me.Button1.Text = "&Close"
    Me.Button1.UseVisualStyleBackColor = True
    '
    'SampleDataDG
    '
    Me.SampleDataDG.AllowUserToAddRows = False
    Me.SampleDataDG.AllowUserToDeleteRows = False
    Me.SampleDataDG.AllowUserToResizeRows = False
    Me.SampleDataDG.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
    Me.SampleDataDG.BackgroundColor = System.Drawing.SystemColors.Window
    Me.SampleDataDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.SampleDataDG.Dock = System.Windows.Forms.DockStyle.Fill
    Me.SampleDataDG.Location = New System.Drawing.Point(10, 10)
    Me.SampleDataDG.Name = "SampleDataDG"
    Me.SampleDataDG.ReadOnly = True
    Me.SampleDataDG.RowHeadersVisible = False
    Me.SampleDataDG.RowTemplate.Height = 25
    Me.SampleDataDG.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
    Me.SampleDataDG.Size = New System.Drawing.Size(629, 134)
    Me.SampleDataDG.TabIndex = 1
    '
    'Panel1
    '
    Me.Panel1.Controls.Add(Me.Button1)
    Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.Panel1.Location = New System.Drawing.Point(0, 265)
    Me.Panel1.Name = "Panel1"
    Me.Panel1.Padding = New System.Windows.Forms.Padding(3)
    Me.Panel1.Size = New System.Drawing.Size(649, 28)
    Me.Panel1.TabIndex = 2
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label1.Location = New System.Drawing.Point(171, 32)
    Me.Label1.Margin = New System.Windows.Forms.Padding(0)
    Me.Label1.Name = "Label1"
    Me.Label1.Padding = New System.Windows.Forms.Padding(0, 5, 0, 2)
    Me.Label1.Size = New System.Drawing.Size(286, 27)
    Me.Label1.TabIndex = 15
    Me.Label1.Text = "Nothing to show here..."
    Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'EmptyPnl
    '
    Me.EmptyPnl.BackColor = System.Drawing.SystemColors.Window
    Me.EmptyPnl.ColumnCount = 3
    Me.EmptyPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.EmptyPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
    Me.EmptyPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.EmptyPnl.Controls.Add(Me.Label2, 1, 2)
    Me.EmptyPnl.Controls.Add(Me.Label1, 1, 1)
    Me.EmptyPnl.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.EmptyPnl.Location = New System.Drawing.Point(10, 144)
    Me.EmptyPnl.Name = "EmptyPnl"
    Me.EmptyPnl.RowCount = 4
    Me.EmptyPnl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.EmptyPnl.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.EmptyPnl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
    Me.EmptyPnl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.EmptyPnl.Size = New System.Drawing.Size(629, 111)
    Me.EmptyPnl.TabIndex = 16
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label2.ForeColor = System.Drawing.SystemColors.ControlDarkDark
    Me.Label2.Location = New System.Drawing.Point(171, 59)
    Me.Label2.Margin = New System.Windows.Forms.Padding(0)
    Me.Label2.Name = "Label2"
    Me.Label2.Padding = New System.Windows.Forms.Padding(0, 5, 0, 2)
    Me.Label2.Size = New System.Drawing.Size(286, 20)
    Me.Label2.TabIndex = 16
    Me.Label2.Text = "You may have picked an empty data set or blank pivot item"
    Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'Panel2
    '
    Me.Panel2.BackColor = System.Drawing.SystemColors.Window
    Me.Panel2.Controls.Add(Me.SampleDataDG)
    Me.Panel2.Controls.Add(Me.EmptyPnl)
    Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Panel2.Location = New System.Drawing.Point(0, 0)
    Me.Panel2.Name = "Panel2"
    Me.Panel2.Padding = New System.Windows.Forms.Padding(10)
    Me.Panel2.Size = New System.Drawing.Size(649, 265)
    Me.Panel2.TabIndex = 17
    '
    'SampleDataUF
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(649, 293)
    Me.Controls.Add(Me.Panel2)
    Me.Controls.Add(Me.Panel1)
    Me.Icon = Global.My.Resources.Resources.DalbeTra
    Me.MinimizeBox = False
    Me.Name = "SampleDataUF"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Data Sample"
    CType(Me.SampleDataDG, System.ComponentModel.ISupportInitialize).EndInit()
    Me.Panel1.ResumeLayout(False)
    Me.EmptyPnl.ResumeLayout(False)
    Me.EmptyPnl.PerformLayout()
    Me.Panel2.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents Button1 As System.Windows.Forms.Button
  Friend WithEvents SampleDataDG As System.Windows.Forms.DataGridView
  Friend WithEvents Panel1 As System.Windows.Forms.Panel
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents EmptyPnl As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents Panel2 As System.Windows.Forms.Panel
End Class
End Namespace
