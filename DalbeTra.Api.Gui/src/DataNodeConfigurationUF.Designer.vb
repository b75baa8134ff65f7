Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DataNodeConfigurationUF
    Inherits DalbeTraLicensedForm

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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MainTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.NameLbl = New System.Windows.Forms.Label()
        Me.NameTB = New System.Windows.Forms.TextBox()
        Me.BackupLbl = New System.Windows.Forms.Label()
        Me.BackupCB = New System.Windows.Forms.ComboBox()
        Me.BackupDirLbl = New System.Windows.Forms.Label()
        Me.BackupDirTB = New System.Windows.Forms.TextBox()
        Me.BackupSuffixLbl = New System.Windows.Forms.Label()
        Me.BackupSuffixTB = New System.Windows.Forms.TextBox()
        Me.PromptReadonlyCbx = New System.Windows.Forms.CheckBox()
        Me.WebSharingCbx = New System.Windows.Forms.CheckBox()
        Me.AppImageLbl = New System.Windows.Forms.Label()
        Me.AppImagePB = New DalbeTra.Api.Gui.ProjectResourcePictureBox()
        Me.FooterImageLbl = New System.Windows.Forms.Label()
        Me.FooterImagePB = New DalbeTra.Api.Gui.ProjectResourcePictureBox()
        Me.ButtonsPnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.MainTLP.SuspendLayout()
        Me.ButtonsPnl.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainTLP
        '
        Me.MainTLP.ColumnCount = 2
        Me.MainTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.MainTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.MainTLP.Controls.Add(Me.NameLbl, 0, 0)
        Me.MainTLP.Controls.Add(Me.NameTB, 1, 0)
        Me.MainTLP.Controls.Add(Me.BackupLbl, 0, 1)
        Me.MainTLP.Controls.Add(Me.BackupCB, 1, 1)
        Me.MainTLP.Controls.Add(Me.BackupDirLbl, 0, 2)
        Me.MainTLP.Controls.Add(Me.BackupDirTB, 1, 2)
        Me.MainTLP.Controls.Add(Me.BackupSuffixLbl, 0, 3)
        Me.MainTLP.Controls.Add(Me.BackupSuffixTB, 1, 3)
        Me.MainTLP.Controls.Add(Me.PromptReadonlyCbx, 1, 4)
        Me.MainTLP.Controls.Add(Me.WebSharingCbx, 1, 5)
        Me.MainTLP.Controls.Add(Me.AppImageLbl, 0, 6)
        Me.MainTLP.Controls.Add(Me.AppImagePB, 1, 6)
        Me.MainTLP.Controls.Add(Me.FooterImageLbl, 0, 7)
        Me.MainTLP.Controls.Add(Me.FooterImagePB, 1, 7)
        Me.MainTLP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainTLP.Name = "MainTLP"
        Me.MainTLP.Padding = New System.Windows.Forms.Padding(8)
        Me.MainTLP.RowCount = 9
        For i As Integer = 1 To 8
            Me.MainTLP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Next
        Me.MainTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        '
        'NameLbl
        '
        Me.NameLbl.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.NameLbl.AutoSize = True
        Me.NameLbl.Name = "NameLbl"
        Me.NameLbl.Text = "Name:"
        '
        'NameTB
        '
        Me.NameTB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NameTB.Name = "NameTB"
        Me.NameTB.TabIndex = 0
        '
        'BackupLbl
        '
        Me.BackupLbl.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.BackupLbl.AutoSize = True
        Me.BackupLbl.Name = "BackupLbl"
        Me.BackupLbl.Text = "Backup on save:"
        '
        'BackupCB
        '
        Me.BackupCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BackupCB.Name = "BackupCB"
        Me.BackupCB.Size = New System.Drawing.Size(150, 21)
        Me.BackupCB.TabIndex = 1
        '
        'BackupDirLbl
        '
        Me.BackupDirLbl.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.BackupDirLbl.AutoSize = True
        Me.BackupDirLbl.Name = "BackupDirLbl"
        Me.BackupDirLbl.Text = "Backup folder:"
        '
        'BackupDirTB
        '
        Me.BackupDirTB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BackupDirTB.Name = "BackupDirTB"
        Me.BackupDirTB.TabIndex = 2
        '
        'BackupSuffixLbl
        '
        Me.BackupSuffixLbl.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.BackupSuffixLbl.AutoSize = True
        Me.BackupSuffixLbl.Name = "BackupSuffixLbl"
        Me.BackupSuffixLbl.Text = "Backup file suffix:"
        '
        'BackupSuffixTB
        '
        Me.BackupSuffixTB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BackupSuffixTB.Name = "BackupSuffixTB"
        Me.BackupSuffixTB.TabIndex = 3
        '
        'PromptReadonlyCbx
        '
        Me.PromptReadonlyCbx.AutoSize = True
        Me.PromptReadonlyCbx.Name = "PromptReadonlyCbx"
        Me.PromptReadonlyCbx.TabIndex = 4
        Me.PromptReadonlyCbx.Text = "Offer to override a read-only project file"
        '
        'WebSharingCbx
        '
        Me.WebSharingCbx.AutoSize = True
        Me.WebSharingCbx.Name = "WebSharingCbx"
        Me.WebSharingCbx.TabIndex = 5
        Me.WebSharingCbx.Text = "Allow web sharing"
        '
        'AppImageLbl
        '
        Me.AppImageLbl.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.AppImageLbl.AutoSize = True
        Me.AppImageLbl.Name = "AppImageLbl"
        Me.AppImageLbl.Text = "Project icon:"
        '
        'AppImagePB
        '
        Me.AppImagePB.Name = "AppImagePB"
        Me.AppImagePB.Size = New System.Drawing.Size(48, 48)
        Me.AppImagePB.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'FooterImageLbl
        '
        Me.FooterImageLbl.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.FooterImageLbl.AutoSize = True
        Me.FooterImageLbl.Name = "FooterImageLbl"
        Me.FooterImageLbl.Text = "Footer image:"
        '
        'FooterImagePB
        '
        Me.FooterImagePB.Name = "FooterImagePB"
        Me.FooterImagePB.Size = New System.Drawing.Size(160, 48)
        Me.FooterImagePB.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'ButtonsPnl
        '
        Me.ButtonsPnl.AutoSize = True
        Me.ButtonsPnl.Controls.Add(Me.CancelBtn)
        Me.ButtonsPnl.Controls.Add(Me.OKBtn)
        Me.ButtonsPnl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonsPnl.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.ButtonsPnl.Name = "ButtonsPnl"
        '
        'CancelBtn
        '
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 7
        Me.CancelBtn.Text = "&Cancel"
        '
        'OKBtn
        '
        Me.OKBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 6
        Me.OKBtn.Text = "&OK"
        '
        'DataNodeConfigurationUF
        '
        Me.AcceptButton = Me.OKBtn
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(434, 331)
        Me.Controls.Add(Me.MainTLP)
        Me.Controls.Add(Me.ButtonsPnl)
        Me.Icon = My.Resources.Resources.DalbeTra
        Me.MinimizeBox = False
        Me.Name = "DataNodeConfigurationUF"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Project configuration"
        Me.MainTLP.ResumeLayout(False)
        Me.MainTLP.PerformLayout()
        Me.ButtonsPnl.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MainTLP As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents NameLbl As System.Windows.Forms.Label
    Friend WithEvents NameTB As System.Windows.Forms.TextBox
    Friend WithEvents BackupLbl As System.Windows.Forms.Label
    Friend WithEvents BackupCB As System.Windows.Forms.ComboBox
    Friend WithEvents BackupDirLbl As System.Windows.Forms.Label
    Friend WithEvents BackupDirTB As System.Windows.Forms.TextBox
    Friend WithEvents BackupSuffixLbl As System.Windows.Forms.Label
    Friend WithEvents BackupSuffixTB As System.Windows.Forms.TextBox
    Friend WithEvents PromptReadonlyCbx As System.Windows.Forms.CheckBox
    Friend WithEvents WebSharingCbx As System.Windows.Forms.CheckBox
    Friend WithEvents AppImageLbl As System.Windows.Forms.Label
    Friend WithEvents AppImagePB As DalbeTra.Api.Gui.ProjectResourcePictureBox
    Friend WithEvents FooterImageLbl As System.Windows.Forms.Label
    Friend WithEvents FooterImagePB As DalbeTra.Api.Gui.ProjectResourcePictureBox
    Friend WithEvents ButtonsPnl As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents OKBtn As System.Windows.Forms.Button
End Class
End Namespace
