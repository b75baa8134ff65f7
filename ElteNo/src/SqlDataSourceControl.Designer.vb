<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.ComponentModel.ToolboxItem(False)> _
Partial Class SqlDataSourceControl
    Inherits System.Windows.Forms.UserControl

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TestConnectionBtn = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DatabaseCB = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.TimeoutNUD = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ServerCB = New System.Windows.Forms.ComboBox()
        Me.ComboMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ForgetMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ForgetAllMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.AuthCtrl = New DalbeTra.Api.Gui.SourceAuthenticationPicker()
        Me.EncryptCBx = New System.Windows.Forms.CheckBox()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TrustCertificateCBx = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        CType(Me.TimeoutNUD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ComboMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(3, 3)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 21)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Server"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TestConnectionBtn
        '
        Me.TestConnectionBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TestConnectionBtn.Location = New System.Drawing.Point(283, 181)
        Me.TestConnectionBtn.Name = "TestConnectionBtn"
        Me.TestConnectionBtn.Size = New System.Drawing.Size(75, 23)
        Me.TestConnectionBtn.TabIndex = 5
        Me.TestConnectionBtn.Text = "Test"
        Me.TestConnectionBtn.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(3, 128)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 21)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Database"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatabaseCB
        '
        Me.DatabaseCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DatabaseCB.FormattingEnabled = True
        Me.DatabaseCB.Location = New System.Drawing.Point(84, 128)
        Me.DatabaseCB.Margin = New System.Windows.Forms.Padding(3, 3, 50, 3)
        Me.DatabaseCB.Name = "DatabaseCB"
        Me.DatabaseCB.Size = New System.Drawing.Size(227, 21)
        Me.DatabaseCB.TabIndex = 16
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.DatabaseCB, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.TestConnectionBtn, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.ServerCB, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.AuthCtrl, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TrustCertificateCBx, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.EncryptCBx, 1, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 8
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(361, 217)
        Me.TableLayoutPanel1.TabIndex = 17
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(3, 30)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 26)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Authentication"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Location = New System.Drawing.Point(3, 155)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(75, 20)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Timeout"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.Controls.Add(Me.TimeoutNUD)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label6)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(81, 152)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(280, 26)
        Me.FlowLayoutPanel1.TabIndex = 19
        '
        'TimeoutNUD
        '
        Me.TimeoutNUD.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.TimeoutNUD.Location = New System.Drawing.Point(3, 3)
        Me.TimeoutNUD.Maximum = New Decimal(New Integer() {360000, 0, 0, 0})
        Me.TimeoutNUD.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.TimeoutNUD.Name = "TimeoutNUD"
        Me.TimeoutNUD.Size = New System.Drawing.Size(63, 20)
        Me.TimeoutNUD.TabIndex = 18
        Me.TimeoutNUD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TimeoutNUD.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(74, 7)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5, 7, 5, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 13)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "second(s)"
        '
        'ServerCB
        '
        Me.ServerCB.ContextMenuStrip = Me.ComboMenu
        Me.ServerCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ServerCB.FormattingEnabled = True
        Me.ServerCB.Location = New System.Drawing.Point(84, 3)
        Me.ServerCB.Name = "ServerCB"
        Me.ServerCB.Size = New System.Drawing.Size(274, 21)
        Me.ServerCB.TabIndex = 20
        '
        'ComboMenu
        '
        Me.ComboMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ForgetMI, Me.ForgetAllMI})
        Me.ComboMenu.Name = "ComboMenu"
        Me.ComboMenu.Size = New System.Drawing.Size(126, 48)
        '
        'ForgetMI
        '
        Me.ForgetMI.Name = "ForgetMI"
        Me.ForgetMI.Size = New System.Drawing.Size(125, 22)
        Me.ForgetMI.Text = "&Forget"
        '
        'ForgetAllMI
        '
        Me.ForgetAllMI.Name = "ForgetAllMI"
        Me.ForgetAllMI.Size = New System.Drawing.Size(125, 22)
        Me.ForgetAllMI.Text = "Forget &All"
        '
        'AuthCtrl
        '
        Me.AuthCtrl.AutoSize = True
        Me.AuthCtrl.BackColor = System.Drawing.SystemColors.Window
        Me.AuthCtrl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AuthCtrl.Dock = System.Windows.Forms.DockStyle.Top
        Me.AuthCtrl.Location = New System.Drawing.Point(84, 30)
        Me.AuthCtrl.MinimumSize = New System.Drawing.Size(50, 26)
        Me.AuthCtrl.Name = "AuthCtrl"
        Me.AuthCtrl.Size = New System.Drawing.Size(274, 26)
        Me.AuthCtrl.TabIndex = 21
        '
        'EncryptCBx
        '
        Me.EncryptCBx.AutoSize = True
        Me.EncryptCBx.Location = New System.Drawing.Point(84, 62)
        Me.EncryptCBx.Name = "EncryptCBx"
        Me.EncryptCBx.Size = New System.Drawing.Size(62, 17)
        Me.EncryptCBx.TabIndex = 24
        Me.EncryptCBx.Text = "Encrypt"
        Me.EncryptCBx.UseVisualStyleBackColor = True
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "ColumnName"
        Me.DataGridViewTextBoxColumn1.HeaderText = "Column"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "TableName"
        Me.DataGridViewTextBoxColumn2.HeaderText = "in Table"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "IDColumnName"
        Me.DataGridViewTextBoxColumn3.HeaderText = "Table's ID Column"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 131
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "Name"
        Me.DataGridViewTextBoxColumn4.HeaderText = "Name"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "Command"
        Me.DataGridViewTextBoxColumn5.HeaderText = "Command"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "Name"
        Me.DataGridViewTextBoxColumn6.FillWeight = 70.0!
        Me.DataGridViewTextBoxColumn6.HeaderText = "Parameter"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "DisplayName"
        Me.DataGridViewTextBoxColumn7.FillWeight = 80.0!
        Me.DataGridViewTextBoxColumn7.HeaderText = "Display Name"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "DefaultValueSource"
        Me.DataGridViewTextBoxColumn8.HeaderText = "Default Value Or Row Field"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'TrustCertificateCBx
        '
        Me.TrustCertificateCBx.AutoSize = True
        Me.TrustCertificateCBx.Location = New System.Drawing.Point(84, 85)
        Me.TrustCertificateCBx.Name = "TrustCertificateCBx"
        Me.TrustCertificateCBx.Size = New System.Drawing.Size(134, 17)
        Me.TrustCertificateCBx.TabIndex = 24
        Me.TrustCertificateCBx.Text = "Trust Server Certificate"
        Me.TrustCertificateCBx.UseVisualStyleBackColor = True
        '
        'SqlDataSourceControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "SqlDataSourceControl"
        Me.Size = New System.Drawing.Size(361, 217)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        CType(Me.TimeoutNUD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ComboMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As DataGridViewTextBoxColumn
    Friend WithEvents Label1 As Label
    Friend WithEvents TestConnectionBtn As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents DatabaseCB As ComboBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label5 As Label
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents TimeoutNUD As NumericUpDown
    Friend WithEvents Label6 As Label
    Friend WithEvents ServerCB As ComboBox
    Friend WithEvents ComboMenu As ContextMenuStrip
    Friend WithEvents ForgetMI As ToolStripMenuItem
    Friend WithEvents ForgetAllMI As ToolStripMenuItem
    Friend WithEvents Label3 As Label
    Friend WithEvents AuthCtrl As DalbeTra.Api.Gui.SourceAuthenticationPicker
    Friend WithEvents EncryptCBx As CheckBox
    Friend WithEvents TrustCertificateCBx As CheckBox
End Class
