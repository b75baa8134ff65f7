<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ServerConfigUF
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
        Me.LicDirLbl = New System.Windows.Forms.Label()
        Me.LicDirTxt = New System.Windows.Forms.TextBox()
        Me.BrowseBtn = New System.Windows.Forms.Button()
        Me.AddressLbl = New System.Windows.Forms.Label()
        Me.AddressTxt = New System.Windows.Forms.TextBox()
        Me.IntervalLbl = New System.Windows.Forms.Label()
        Me.IntervalNum = New System.Windows.Forms.NumericUpDown()
        Me.MaxDurationLbl = New System.Windows.Forms.Label()
        Me.MaxDurationNum = New System.Windows.Forms.NumericUpDown()
        Me.StateLbl = New System.Windows.Forms.Label()
        Me.StateValueLbl = New System.Windows.Forms.Label()
        Me.InstallBtn = New System.Windows.Forms.Button()
        Me.UninstallBtn = New System.Windows.Forms.Button()
        Me.StartBtn = New System.Windows.Forms.Button()
        Me.StopBtn = New System.Windows.Forms.Button()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.CancelBtn = New System.Windows.Forms.Button()
        CType(Me.IntervalNum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MaxDurationNum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LicDirLbl
        '
        Me.LicDirLbl.AutoSize = True
        Me.LicDirLbl.Location = New System.Drawing.Point(12, 15)
        Me.LicDirLbl.Name = "LicDirLbl"
        Me.LicDirLbl.Text = "Licences folder"
        '
        'LicDirTxt
        '
        Me.LicDirTxt.Location = New System.Drawing.Point(240, 12)
        Me.LicDirTxt.Name = "LicDirTxt"
        Me.LicDirTxt.Size = New System.Drawing.Size(220, 20)
        Me.LicDirTxt.TabIndex = 0
        '
        'BrowseBtn
        '
        Me.BrowseBtn.Location = New System.Drawing.Point(466, 10)
        Me.BrowseBtn.Name = "BrowseBtn"
        Me.BrowseBtn.Size = New System.Drawing.Size(30, 23)
        Me.BrowseBtn.TabIndex = 1
        Me.BrowseBtn.Text = "..."
        Me.BrowseBtn.UseVisualStyleBackColor = True
        '
        'AddressLbl
        '
        Me.AddressLbl.AutoSize = True
        Me.AddressLbl.Location = New System.Drawing.Point(12, 44)
        Me.AddressLbl.Name = "AddressLbl"
        Me.AddressLbl.Text = "Server base address (http://host:port/path)"
        '
        'AddressTxt
        '
        Me.AddressTxt.Location = New System.Drawing.Point(240, 41)
        Me.AddressTxt.Name = "AddressTxt"
        Me.AddressTxt.Size = New System.Drawing.Size(256, 20)
        Me.AddressTxt.TabIndex = 2
        '
        'IntervalLbl
        '
        Me.IntervalLbl.AutoSize = True
        Me.IntervalLbl.Location = New System.Drawing.Point(12, 73)
        Me.IntervalLbl.Name = "IntervalLbl"
        Me.IntervalLbl.Text = "Lease check interval (minutes)"
        '
        'IntervalNum
        '
        Me.IntervalNum.Location = New System.Drawing.Point(240, 70)
        Me.IntervalNum.Maximum = New Decimal(New Integer() {1440, 0, 0, 0})
        Me.IntervalNum.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.IntervalNum.Name = "IntervalNum"
        Me.IntervalNum.Size = New System.Drawing.Size(80, 20)
        Me.IntervalNum.TabIndex = 3
        Me.IntervalNum.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'MaxDurationLbl
        '
        Me.MaxDurationLbl.AutoSize = True
        Me.MaxDurationLbl.Location = New System.Drawing.Point(12, 102)
        Me.MaxDurationLbl.Name = "MaxDurationLbl"
        Me.MaxDurationLbl.Text = "Maximum borrow duration (days)"
        '
        'MaxDurationNum
        '
        Me.MaxDurationNum.Location = New System.Drawing.Point(240, 99)
        Me.MaxDurationNum.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.MaxDurationNum.Name = "MaxDurationNum"
        Me.MaxDurationNum.Size = New System.Drawing.Size(80, 20)
        Me.MaxDurationNum.TabIndex = 4
        Me.MaxDurationNum.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'StateLbl
        '
        Me.StateLbl.AutoSize = True
        Me.StateLbl.Location = New System.Drawing.Point(12, 140)
        Me.StateLbl.Name = "StateLbl"
        Me.StateLbl.Text = "Service state"
        '
        'StateValueLbl
        '
        Me.StateValueLbl.AutoSize = True
        Me.StateValueLbl.Location = New System.Drawing.Point(240, 140)
        Me.StateValueLbl.Name = "StateValueLbl"
        Me.StateValueLbl.Text = "-"
        '
        'InstallBtn
        '
        Me.InstallBtn.Location = New System.Drawing.Point(12, 165)
        Me.InstallBtn.Name = "InstallBtn"
        Me.InstallBtn.Size = New System.Drawing.Size(115, 23)
        Me.InstallBtn.TabIndex = 5
        Me.InstallBtn.Text = "&Install"
        Me.InstallBtn.UseVisualStyleBackColor = True
        '
        'UninstallBtn
        '
        Me.UninstallBtn.Location = New System.Drawing.Point(133, 165)
        Me.UninstallBtn.Name = "UninstallBtn"
        Me.UninstallBtn.Size = New System.Drawing.Size(115, 23)
        Me.UninstallBtn.TabIndex = 6
        Me.UninstallBtn.Text = "&Uninstall"
        Me.UninstallBtn.UseVisualStyleBackColor = True
        '
        'StartBtn
        '
        Me.StartBtn.Location = New System.Drawing.Point(260, 165)
        Me.StartBtn.Name = "StartBtn"
        Me.StartBtn.Size = New System.Drawing.Size(115, 23)
        Me.StartBtn.TabIndex = 7
        Me.StartBtn.Text = "Save and &start"
        Me.StartBtn.UseVisualStyleBackColor = True
        '
        'StopBtn
        '
        Me.StopBtn.Location = New System.Drawing.Point(381, 165)
        Me.StopBtn.Name = "StopBtn"
        Me.StopBtn.Size = New System.Drawing.Size(115, 23)
        Me.StopBtn.TabIndex = 8
        Me.StopBtn.Text = "S&top"
        Me.StopBtn.UseVisualStyleBackColor = True
        '
        'OKBtn
        '
        Me.OKBtn.Location = New System.Drawing.Point(340, 210)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 9
        Me.OKBtn.Text = "&Save"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'CancelBtn
        '
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Location = New System.Drawing.Point(421, 210)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 10
        Me.CancelBtn.Text = "&Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'ServerConfigUF
        '
        Me.AcceptButton = Me.OKBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(508, 245)
        Me.Controls.Add(Me.LicDirLbl)
        Me.Controls.Add(Me.LicDirTxt)
        Me.Controls.Add(Me.BrowseBtn)
        Me.Controls.Add(Me.AddressLbl)
        Me.Controls.Add(Me.AddressTxt)
        Me.Controls.Add(Me.IntervalLbl)
        Me.Controls.Add(Me.IntervalNum)
        Me.Controls.Add(Me.MaxDurationLbl)
        Me.Controls.Add(Me.MaxDurationNum)
        Me.Controls.Add(Me.StateLbl)
        Me.Controls.Add(Me.StateValueLbl)
        Me.Controls.Add(Me.InstallBtn)
        Me.Controls.Add(Me.UninstallBtn)
        Me.Controls.Add(Me.StartBtn)
        Me.Controls.Add(Me.StopBtn)
        Me.Controls.Add(Me.OKBtn)
        Me.Controls.Add(Me.CancelBtn)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ServerConfigUF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DalbeTra Licences Server - Configuration Assistant"
        CType(Me.IntervalNum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MaxDurationNum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LicDirLbl As System.Windows.Forms.Label
    Friend WithEvents LicDirTxt As System.Windows.Forms.TextBox
    Friend WithEvents BrowseBtn As System.Windows.Forms.Button
    Friend WithEvents AddressLbl As System.Windows.Forms.Label
    Friend WithEvents AddressTxt As System.Windows.Forms.TextBox
    Friend WithEvents IntervalLbl As System.Windows.Forms.Label
    Friend WithEvents IntervalNum As System.Windows.Forms.NumericUpDown
    Friend WithEvents MaxDurationLbl As System.Windows.Forms.Label
    Friend WithEvents MaxDurationNum As System.Windows.Forms.NumericUpDown
    Friend WithEvents StateLbl As System.Windows.Forms.Label
    Friend WithEvents StateValueLbl As System.Windows.Forms.Label
    Friend WithEvents InstallBtn As System.Windows.Forms.Button
    Friend WithEvents UninstallBtn As System.Windows.Forms.Button
    Friend WithEvents StartBtn As System.Windows.Forms.Button
    Friend WithEvents StopBtn As System.Windows.Forms.Button
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
End Class
