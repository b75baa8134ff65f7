Imports System.ComponentModel
Imports Microsoft.VisualBasic.CompilerServices


<DesignerGenerated()> _
<ToolboxItem(False)> _
Partial Class P6WSDataSourceControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <DebuggerNonUserCode()>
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
    <DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ServerTB = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ConnectBtn = New System.Windows.Forms.Button()
        Me.InstancesCB = New System.Windows.Forms.ComboBox()
        Me.LoginBtn = New System.Windows.Forms.Button()
        Me.ServerGB = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TimeoutNud = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.DatabaseGB = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.AuthCtrl = New DalbeTra.Api.Gui.SourceAuthenticationControl()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PaddingPnl = New System.Windows.Forms.Panel()
        Me.ServerGB.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.TimeoutNud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DatabaseGB.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ServerTB
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.ServerTB, 3)
        Me.ServerTB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ServerTB.Location = New System.Drawing.Point(59, 8)
        Me.ServerTB.Name = "ServerTB"
        Me.ServerTB.Size = New System.Drawing.Size(286, 20)
        Me.ServerTB.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(8, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 26)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Address"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ConnectBtn
        '
        Me.ConnectBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConnectBtn.Location = New System.Drawing.Point(270, 34)
        Me.ConnectBtn.Name = "ConnectBtn"
        Me.ConnectBtn.Size = New System.Drawing.Size(75, 23)
        Me.ConnectBtn.TabIndex = 2
        Me.ConnectBtn.Text = "Connect"
        Me.ConnectBtn.UseVisualStyleBackColor = True
        '
        'InstancesCB
        '
        Me.InstancesCB.DisplayMember = "DatabaseName"
        Me.InstancesCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.InstancesCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.InstancesCB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.InstancesCB.FormattingEnabled = True
        Me.InstancesCB.Location = New System.Drawing.Point(8, 8)
        Me.InstancesCB.Name = "InstancesCB"
        Me.InstancesCB.Size = New System.Drawing.Size(337, 21)
        Me.InstancesCB.TabIndex = 0
        '
        'LoginBtn
        '
        Me.LoginBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LoginBtn.Location = New System.Drawing.Point(270, 97)
        Me.LoginBtn.Name = "LoginBtn"
        Me.LoginBtn.Size = New System.Drawing.Size(75, 23)
        Me.LoginBtn.TabIndex = 3
        Me.LoginBtn.Text = "Login"
        Me.LoginBtn.UseVisualStyleBackColor = True
        '
        'ServerGB
        '
        Me.ServerGB.Controls.Add(Me.TableLayoutPanel2)
        Me.ServerGB.Dock = System.Windows.Forms.DockStyle.Top
        Me.ServerGB.Location = New System.Drawing.Point(0, 0)
        Me.ServerGB.Name = "ServerGB"
        Me.ServerGB.Size = New System.Drawing.Size(359, 77)
        Me.ServerGB.TabIndex = 0
        Me.ServerGB.TabStop = False
        Me.ServerGB.Text = "Server"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ConnectBtn, 3, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TimeoutNud, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label11, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.ServerTB, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label10, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.Padding = New System.Windows.Forms.Padding(5)
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(353, 58)
        Me.TableLayoutPanel2.TabIndex = 4
        '
        'TimeoutNud
        '
        Me.TimeoutNud.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.TimeoutNud.Location = New System.Drawing.Point(59, 34)
        Me.TimeoutNud.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.TimeoutNud.Name = "TimeoutNud"
        Me.TimeoutNud.Size = New System.Drawing.Size(49, 20)
        Me.TimeoutNud.TabIndex = 1
        Me.TimeoutNud.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TimeoutNud.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label11.Location = New System.Drawing.Point(114, 31)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(150, 29)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "seconds"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.Location = New System.Drawing.Point(8, 31)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(45, 29)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "Timeout"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatabaseGB
        '
        Me.DatabaseGB.AutoSize = True
        Me.DatabaseGB.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.DatabaseGB.Controls.Add(Me.TableLayoutPanel1)
        Me.DatabaseGB.Dock = System.Windows.Forms.DockStyle.Top
        Me.DatabaseGB.Location = New System.Drawing.Point(0, 87)
        Me.DatabaseGB.Name = "DatabaseGB"
        Me.DatabaseGB.Size = New System.Drawing.Size(359, 147)
        Me.DatabaseGB.TabIndex = 1
        Me.DatabaseGB.TabStop = False
        Me.DatabaseGB.Text = "Database"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.LoginBtn, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.InstancesCB, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.AuthCtrl, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(5)
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(353, 128)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'AuthCtrl
        '
        Me.AuthCtrl.AutoSize = True
        Me.AuthCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AuthCtrl.Dock = System.Windows.Forms.DockStyle.Top
        Me.AuthCtrl.Location = New System.Drawing.Point(5, 42)
        Me.AuthCtrl.Margin = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.AuthCtrl.MaximumSize = New System.Drawing.Size(300, 0)
        Me.AuthCtrl.Name = "AuthCtrl"
        Me.AuthCtrl.Size = New System.Drawing.Size(300, 52)
        Me.AuthCtrl.TabIndex = 5
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "DispayName"
        Me.DataGridViewTextBoxColumn1.HeaderText = "Name"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "ProjectInternalId"
        Me.DataGridViewTextBoxColumn2.HeaderText = "Id"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "ProjectId"
        Me.DataGridViewTextBoxColumn3.HeaderText = "Code"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "ProjectName"
        Me.DataGridViewTextBoxColumn4.HeaderText = "Project Name"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        '
        'PaddingPnl
        '
        Me.PaddingPnl.AutoSize = True
        Me.PaddingPnl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PaddingPnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.PaddingPnl.Location = New System.Drawing.Point(0, 77)
        Me.PaddingPnl.Name = "PaddingPnl"
        Me.PaddingPnl.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.PaddingPnl.Size = New System.Drawing.Size(359, 10)
        Me.PaddingPnl.TabIndex = 6
        '
        'P6WSDataSourceControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.Controls.Add(Me.DatabaseGB)
        Me.Controls.Add(Me.PaddingPnl)
        Me.Controls.Add(Me.ServerGB)
        Me.Name = "P6WSDataSourceControl"
        Me.Size = New System.Drawing.Size(359, 238)
        Me.ServerGB.ResumeLayout(False)
        Me.ServerGB.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.TimeoutNud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DatabaseGB.ResumeLayout(False)
        Me.DatabaseGB.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ServerTB As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents ConnectBtn As Button
    Friend WithEvents InstancesCB As ComboBox
    Friend WithEvents LoginBtn As Button
    Friend WithEvents ServerGB As GroupBox
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents TimeoutNud As NumericUpDown
    Friend WithEvents Label11 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents DatabaseGB As GroupBox
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents AuthCtrl As DalbeTra.Api.Gui.SourceAuthenticationControl
    Friend WithEvents PaddingPnl As Panel
End Class
