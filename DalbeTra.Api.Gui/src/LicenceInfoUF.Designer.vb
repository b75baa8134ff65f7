Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LicenceInfoUF
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                RemoveHandler LicenceHolder.Holder.LicenceStateChanged, AddressOf LicenceStateChanged

                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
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
        Me.components = New System.ComponentModel.Container()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.OrderLicensesLlbl = New System.Windows.Forms.LinkLabel()
        Me.LicensetypeTb = New System.Windows.Forms.TextBox()
        Me.LicensedToTb = New System.Windows.Forms.TextBox()
        Me.IssuedateTb = New System.Windows.Forms.TextBox()
        Me.ExpiryDateTb = New System.Windows.Forms.TextBox()
        Me.CountLbl = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.PepLineLbl = New VerticalFillingLabel()
        Me.KeyTB = New System.Windows.Forms.TextBox()
        Me.SendBtn = New System.Windows.Forms.Button()
        Me.ConfirmBtn = New System.Windows.Forms.Button()
        Me.CloseBtn = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.LicensefileTb = New System.Windows.Forms.TextBox()
        Me.BrowseBtn = New System.Windows.Forms.Button()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CodeLbl = New System.Windows.Forms.Label()
        Me.EmailTB = New System.Windows.Forms.TextBox()
        Me.FlowLayoutPanel5 = New System.Windows.Forms.FlowLayoutPanel()
        Me.AlreadyRegisteredBtn = New System.Windows.Forms.LinkLabel()
        Me.PersonalWarningPnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.TriggerErrorMessageLlbl = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.SupportLlbl = New System.Windows.Forms.LinkLabel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.NeedALicenseLlbl = New System.Windows.Forms.LinkLabel()
        Me.MainTT = New System.Windows.Forms.ToolTip(Me.components)
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.TypeTC = New System.Windows.Forms.TabControl()
        Me.MainPage = New System.Windows.Forms.TabPage()
        Me.LicenceSelectedPanel = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.PersonalBtn = New LicenceModeButton()
        Me.ServerBtn = New LicenceModeButton()
        Me.NodelockBtn = New LicenceModeButton()
        Me.NodelockPage = New System.Windows.Forms.TabPage()
        Me.NodeLockPanel = New System.Windows.Forms.Panel()
        Me.ActivateNodelockPnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.ActivateBtn = New System.Windows.Forms.Button()
        Me.ServerPage = New System.Windows.Forms.TabPage()
        Me.ServerPanel = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.BorrowServerLicence = New System.Windows.Forms.Button()
        Me.GetServerLicenceBtn = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.ViewerRBtn = New System.Windows.Forms.RadioButton()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.ContributorRBtn = New System.Windows.Forms.RadioButton()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.DeveloperRBtn = New System.Windows.Forms.RadioButton()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.ReturnServerLicenceBtn = New System.Windows.Forms.Button()
        Me.LicenceTypePB = New System.Windows.Forms.PictureBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.LeaseExpiresLbl = New System.Windows.Forms.Label()
        Me.LeaseStartedLbl = New System.Windows.Forms.Label()
        Me.ServerLicenceTypeTB = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.ServerUrlWarningPnl = New System.Windows.Forms.TableLayoutPanel()
        Me.FlowLayoutPanel4 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ServerUrlTB = New System.Windows.Forms.TextBox()
        Me.PersoPage = New System.Windows.Forms.TabPage()
        Me.PersoPanel = New System.Windows.Forms.Panel()
        Me.RegisterEmailPnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.PanelsHost = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.BackBtn = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.FlowLayoutPanel5.SuspendLayout()
        Me.PersonalWarningPnl.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TypeTC.SuspendLayout()
        Me.MainPage.SuspendLayout()
        Me.LicenceSelectedPanel.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.NodelockPage.SuspendLayout()
        Me.NodeLockPanel.SuspendLayout()
        Me.ActivateNodelockPnl.SuspendLayout()
        Me.ServerPage.SuspendLayout()
        Me.ServerPanel.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel9.SuspendLayout()
        CType(Me.LicenceTypePB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.ServerUrlWarningPnl.SuspendLayout()
        Me.FlowLayoutPanel4.SuspendLayout()
        Me.PersoPage.SuspendLayout()
        Me.PersoPanel.SuspendLayout()
        Me.RegisterEmailPnl.SuspendLayout()
        Me.PanelsHost.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.label3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.OrderLicensesLlbl, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.LicensetypeTb, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LicensedToTb, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.IssuedateTb, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ExpiryDateTb, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.CountLbl, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel2, 2, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 149)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(20, 30, 20, 10)
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(528, 197)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(23, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 26)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Licence type"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(23, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 26)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Licensed to"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.label3.Location = New System.Drawing.Point(23, 82)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(68, 26)
        Me.label3.TabIndex = 0
        Me.label3.Text = "Issued"
        Me.label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(23, 108)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 26)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Expires"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'OrderLicensesLlbl
        '
        Me.OrderLicensesLlbl.AutoSize = True
        Me.OrderLicensesLlbl.LinkColor = System.Drawing.Color.Teal
        Me.OrderLicensesLlbl.Location = New System.Drawing.Point(97, 137)
        Me.OrderLicensesLlbl.Margin = New System.Windows.Forms.Padding(3)
        Me.OrderLicensesLlbl.Name = "OrderLicensesLlbl"
        Me.OrderLicensesLlbl.Size = New System.Drawing.Size(180, 13)
        Me.OrderLicensesLlbl.TabIndex = 5
        Me.OrderLicensesLlbl.TabStop = True
        Me.OrderLicensesLlbl.Text = "Extend my Licence or get a new one"
        '
        'LicensetypeTb
        '
        Me.LicensetypeTb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LicensetypeTb.Enabled = False
        Me.LicensetypeTb.Location = New System.Drawing.Point(97, 33)
        Me.LicensetypeTb.Margin = New System.Windows.Forms.Padding(3, 3, 25, 3)
        Me.LicensetypeTb.Name = "LicensetypeTb"
        Me.LicensetypeTb.Size = New System.Drawing.Size(310, 20)
        Me.LicensetypeTb.TabIndex = 1
        '
        'LicensedToTb
        '
        Me.LicensedToTb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LicensedToTb.Enabled = False
        Me.LicensedToTb.Location = New System.Drawing.Point(97, 59)
        Me.LicensedToTb.Margin = New System.Windows.Forms.Padding(3, 3, 25, 3)
        Me.LicensedToTb.Name = "LicensedToTb"
        Me.LicensedToTb.Size = New System.Drawing.Size(310, 20)
        Me.LicensedToTb.TabIndex = 2
        '
        'IssuedateTb
        '
        Me.IssuedateTb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IssuedateTb.Enabled = False
        Me.IssuedateTb.Location = New System.Drawing.Point(97, 85)
        Me.IssuedateTb.Margin = New System.Windows.Forms.Padding(3, 3, 25, 3)
        Me.IssuedateTb.Name = "IssuedateTb"
        Me.IssuedateTb.Size = New System.Drawing.Size(310, 20)
        Me.IssuedateTb.TabIndex = 3
        '
        'ExpiryDateTb
        '
        Me.ExpiryDateTb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExpiryDateTb.Enabled = False
        Me.ExpiryDateTb.Location = New System.Drawing.Point(97, 111)
        Me.ExpiryDateTb.Margin = New System.Windows.Forms.Padding(3, 3, 25, 3)
        Me.ExpiryDateTb.Name = "ExpiryDateTb"
        Me.ExpiryDateTb.Size = New System.Drawing.Size(310, 20)
        Me.ExpiryDateTb.TabIndex = 4
        '
        'CountLbl
        '
        Me.CountLbl.AutoSize = True
        Me.CountLbl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CountLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 45.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CountLbl.ForeColor = System.Drawing.Color.Red
        Me.CountLbl.Location = New System.Drawing.Point(435, 30)
        Me.CountLbl.Name = "CountLbl"
        Me.TableLayoutPanel1.SetRowSpan(Me.CountLbl, 3)
        Me.CountLbl.Size = New System.Drawing.Size(70, 78)
        Me.CountLbl.TabIndex = 4
        Me.CountLbl.Text = "--"
        Me.CountLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.AutoSize = True
        Me.FlowLayoutPanel2.Controls.Add(Me.PepLineLbl)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel2.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(435, 111)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.TableLayoutPanel1.SetRowSpan(Me.FlowLayoutPanel2, 3)
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(70, 73)
        Me.FlowLayoutPanel2.TabIndex = 5
        '
        'PepLineLbl
        '
        Me.PepLineLbl.AutoSize = True
        Me.PepLineLbl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PepLineLbl.ForeColor = System.Drawing.Color.Red
        Me.PepLineLbl.Location = New System.Drawing.Point(3, 0)
        Me.PepLineLbl.Name = "PepLineLbl"
        Me.PepLineLbl.Size = New System.Drawing.Size(64, 26)
        Me.PepLineLbl.TabIndex = 4
        Me.PepLineLbl.Text = "No Licence?"
        Me.PepLineLbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'KeyTB
        '
        Me.KeyTB.Location = New System.Drawing.Point(61, 96)
        Me.KeyTB.Name = "KeyTB"
        Me.KeyTB.Size = New System.Drawing.Size(214, 20)
        Me.KeyTB.TabIndex = 7
        Me.MainTT.SetToolTip(Me.KeyTB, "The code you received by email to confirm your registration")
        Me.KeyTB.Visible = False
        '
        'SendBtn
        '
        Me.SendBtn.Enabled = False
        Me.SendBtn.Location = New System.Drawing.Point(3, 3)
        Me.SendBtn.Name = "SendBtn"
        Me.SendBtn.Size = New System.Drawing.Size(75, 23)
        Me.SendBtn.TabIndex = 8
        Me.SendBtn.Text = "Register"
        Me.SendBtn.UseVisualStyleBackColor = True
        '
        'ConfirmBtn
        '
        Me.ConfirmBtn.Location = New System.Drawing.Point(61, 122)
        Me.ConfirmBtn.Name = "ConfirmBtn"
        Me.ConfirmBtn.Size = New System.Drawing.Size(75, 23)
        Me.ConfirmBtn.TabIndex = 8
        Me.ConfirmBtn.Text = "Confirm"
        Me.ConfirmBtn.UseVisualStyleBackColor = True
        Me.ConfirmBtn.Visible = False
        '
        'CloseBtn
        '
        Me.CloseBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseBtn.Location = New System.Drawing.Point(453, 8)
        Me.CloseBtn.Name = "CloseBtn"
        Me.CloseBtn.Size = New System.Drawing.Size(75, 23)
        Me.CloseBtn.TabIndex = 0
        Me.CloseBtn.Text = "&Close"
        Me.CloseBtn.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.Label7, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LicensefileTb, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.BrowseBtn, 2, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.Padding = New System.Windows.Forms.Padding(20, 10, 3, 10)
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(528, 49)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Location = New System.Drawing.Point(23, 10)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(61, 29)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Licence file"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LicensefileTb
        '
        Me.LicensefileTb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LicensefileTb.Location = New System.Drawing.Point(90, 15)
        Me.LicensefileTb.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.LicensefileTb.Name = "LicensefileTb"
        Me.LicensefileTb.ReadOnly = True
        Me.LicensefileTb.Size = New System.Drawing.Size(395, 20)
        Me.LicensefileTb.TabIndex = 0
        '
        'BrowseBtn
        '
        Me.BrowseBtn.Location = New System.Drawing.Point(491, 13)
        Me.BrowseBtn.Margin = New System.Windows.Forms.Padding(3, 3, 10, 3)
        Me.BrowseBtn.Name = "BrowseBtn"
        Me.BrowseBtn.Size = New System.Drawing.Size(24, 23)
        Me.BrowseBtn.TabIndex = 1
        Me.BrowseBtn.Text = "..."
        Me.BrowseBtn.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.Label8, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.CodeLbl, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.KeyTB, 1, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.EmailTB, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.ConfirmBtn, 1, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.FlowLayoutPanel5, 1, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 205)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.Padding = New System.Windows.Forms.Padding(20, 30, 20, 10)
        Me.TableLayoutPanel3.RowCount = 5
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(528, 141)
        Me.TableLayoutPanel3.TabIndex = 2
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Location = New System.Drawing.Point(23, 30)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(32, 26)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Email"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CodeLbl
        '
        Me.CodeLbl.AutoSize = True
        Me.CodeLbl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CodeLbl.Location = New System.Drawing.Point(23, 93)
        Me.CodeLbl.Name = "CodeLbl"
        Me.CodeLbl.Size = New System.Drawing.Size(32, 26)
        Me.CodeLbl.TabIndex = 0
        Me.CodeLbl.Text = "Code"
        Me.CodeLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CodeLbl.Visible = False
        '
        'EmailTB
        '
        Me.EmailTB.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "LIC_EMAIL", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.EmailTB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EmailTB.Location = New System.Drawing.Point(61, 33)
        Me.EmailTB.Name = "EmailTB"
        Me.EmailTB.Size = New System.Drawing.Size(353, 20)
        Me.EmailTB.TabIndex = 7
        Me.EmailTB.Text = My.MySettings.Default.LIC_EMAIL
        Me.MainTT.SetToolTip(Me.EmailTB, "Your email is only use to identify you on the server and send" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "you a confirmation code. We" & _
        " will not send you any publicity," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "nor disclose it to anyone.")
        '
        'FlowLayoutPanel5
        '
        Me.FlowLayoutPanel5.AutoSize = True
        Me.FlowLayoutPanel5.Controls.Add(Me.SendBtn)
        Me.FlowLayoutPanel5.Controls.Add(Me.AlreadyRegisteredBtn)
        Me.FlowLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel5.Location = New System.Drawing.Point(58, 56)
        Me.FlowLayoutPanel5.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel5.Name = "FlowLayoutPanel5"
        Me.FlowLayoutPanel5.Size = New System.Drawing.Size(359, 29)
        Me.FlowLayoutPanel5.TabIndex = 9
        '
        'AlreadyRegisteredBtn
        '
        Me.AlreadyRegisteredBtn.AutoSize = True
        Me.AlreadyRegisteredBtn.LinkColor = System.Drawing.Color.Teal
        Me.AlreadyRegisteredBtn.Location = New System.Drawing.Point(84, 7)
        Me.AlreadyRegisteredBtn.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.AlreadyRegisteredBtn.Name = "AlreadyRegisteredBtn"
        Me.AlreadyRegisteredBtn.Size = New System.Drawing.Size(102, 13)
        Me.AlreadyRegisteredBtn.TabIndex = 9
        Me.AlreadyRegisteredBtn.TabStop = True
        Me.AlreadyRegisteredBtn.Text = "I Already Registered"
        '
        'PersonalWarningPnl
        '
        Me.PersonalWarningPnl.AutoSize = True
        Me.PersonalWarningPnl.BackColor = System.Drawing.Color.PapayaWhip
        Me.PersonalWarningPnl.Controls.Add(Me.Label10)
        Me.PersonalWarningPnl.Controls.Add(Me.Label9)
        Me.PersonalWarningPnl.Controls.Add(Me.TableLayoutPanel8)
        Me.PersonalWarningPnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.PersonalWarningPnl.Location = New System.Drawing.Point(0, 88)
        Me.PersonalWarningPnl.Name = "PersonalWarningPnl"
        Me.PersonalWarningPnl.Padding = New System.Windows.Forms.Padding(20, 5, 20, 10)
        Me.PersonalWarningPnl.Size = New System.Drawing.Size(528, 117)
        Me.PersonalWarningPnl.TabIndex = 14
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.PersonalWarningPnl.SetFlowBreak(Me.Label10, True)
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.OrangeRed
        Me.Label10.Location = New System.Drawing.Point(20, 5)
        Me.Label10.Margin = New System.Windows.Forms.Padding(0)
        Me.Label10.Name = "Label10"
        Me.Label10.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Label10.Size = New System.Drawing.Size(330, 21)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "You are using the Personal version of DalbeTra"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.PersonalWarningPnl.SetFlowBreak(Me.Label9, True)
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.OrangeRed
        Me.Label9.Location = New System.Drawing.Point(20, 26)
        Me.Label9.Margin = New System.Windows.Forms.Padding(0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(394, 13)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "To share your work and collaborate with others, you need to go Pro."
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.AutoSize = True
        Me.TableLayoutPanel8.ColumnCount = 2
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.TriggerErrorMessageLlbl, 1, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.PictureBox1, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.FlowLayoutPanel1, 1, 1)
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(23, 49)
        Me.TableLayoutPanel8.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 2
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(482, 55)
        Me.TableLayoutPanel8.TabIndex = 14
        '
        'TriggerErrorMessageLlbl
        '
        Me.TriggerErrorMessageLlbl.AutoSize = True
        Me.TriggerErrorMessageLlbl.Location = New System.Drawing.Point(60, 5)
        Me.TriggerErrorMessageLlbl.Margin = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.TriggerErrorMessageLlbl.Name = "TriggerErrorMessageLlbl"
        Me.TriggerErrorMessageLlbl.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.TriggerErrorMessageLlbl.Size = New System.Drawing.Size(412, 30)
        Me.TriggerErrorMessageLlbl.TabIndex = 2
        Me.TriggerErrorMessageLlbl.Text = "If you enjoy your Personal Edition, lawfully or not, you can support the developm" & _
    "ent of this freeware, by donating to the colony"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.OneKiloCarot
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.TableLayoutPanel8.SetRowSpan(Me.PictureBox1, 2)
        Me.PictureBox1.Size = New System.Drawing.Size(55, 55)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 13
        Me.PictureBox1.TabStop = False
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.Controls.Add(Me.SupportLlbl)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label5)
        Me.FlowLayoutPanel1.Controls.Add(Me.NeedALicenseLlbl)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(60, 35)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(126, 20)
        Me.FlowLayoutPanel1.TabIndex = 14
        '
        'SupportLlbl
        '
        Me.SupportLlbl.AutoSize = True
        Me.SupportLlbl.LinkColor = System.Drawing.Color.Red
        Me.SupportLlbl.Location = New System.Drawing.Point(0, 0)
        Me.SupportLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.SupportLlbl.Name = "SupportLlbl"
        Me.SupportLlbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.SupportLlbl.Size = New System.Drawing.Size(42, 20)
        Me.SupportLlbl.TabIndex = 9
        Me.SupportLlbl.TabStop = True
        Me.SupportLlbl.Text = "Donate"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(42, 0)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = "Label5"
        Me.Label5.Padding = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.Label5.Size = New System.Drawing.Size(9, 20)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "|"
        '
        'NeedALicenseLlbl
        '
        Me.NeedALicenseLlbl.ActiveLinkColor = System.Drawing.Color.Teal
        Me.NeedALicenseLlbl.AutoSize = True
        Me.NeedALicenseLlbl.LinkColor = System.Drawing.Color.Red
        Me.NeedALicenseLlbl.Location = New System.Drawing.Point(51, 0)
        Me.NeedALicenseLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.NeedALicenseLlbl.Name = "NeedALicenseLlbl"
        Me.NeedALicenseLlbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.NeedALicenseLlbl.Size = New System.Drawing.Size(75, 20)
        Me.NeedALicenseLlbl.TabIndex = 7
        Me.NeedALicenseLlbl.TabStop = True
        Me.NeedALicenseLlbl.Text = "Buy a Licence"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.Information
        Me.PictureBox2.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 31
        Me.PictureBox2.TabStop = False
        Me.MainTT.SetToolTip(Me.PictureBox2, "The Environement Variable DALBETRA_LIC_SRV_ADDRESS has" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "been set and cannot be overriden fr" & _
        "om here..." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "IT, it is always IT!")
        '
        'TypeTC
        '
        Me.TypeTC.Controls.Add(Me.MainPage)
        Me.TypeTC.Controls.Add(Me.NodelockPage)
        Me.TypeTC.Controls.Add(Me.ServerPage)
        Me.TypeTC.Controls.Add(Me.PersoPage)
        Me.TypeTC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TypeTC.ItemSize = New System.Drawing.Size(71, 25)
        Me.TypeTC.Location = New System.Drawing.Point(0, 0)
        Me.TypeTC.Margin = New System.Windows.Forms.Padding(0)
        Me.TypeTC.Name = "TypeTC"
        Me.TypeTC.SelectedIndex = 0
        Me.TypeTC.Size = New System.Drawing.Size(536, 379)
        Me.TypeTC.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TypeTC.TabIndex = 2
        '
        'MainPage
        '
        Me.MainPage.Controls.Add(Me.LicenceSelectedPanel)
        Me.MainPage.Location = New System.Drawing.Point(4, 29)
        Me.MainPage.Name = "MainPage"
        Me.MainPage.Size = New System.Drawing.Size(528, 346)
        Me.MainPage.TabIndex = 3
        Me.MainPage.Text = "MAIN"
        Me.MainPage.UseVisualStyleBackColor = True
        '
        'LicenceSelectedPanel
        '
        Me.LicenceSelectedPanel.Controls.Add(Me.TableLayoutPanel6)
        Me.LicenceSelectedPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LicenceSelectedPanel.Location = New System.Drawing.Point(0, 0)
        Me.LicenceSelectedPanel.Name = "LicenceSelectedPanel"
        Me.LicenceSelectedPanel.Size = New System.Drawing.Size(528, 346)
        Me.LicenceSelectedPanel.TabIndex = 5
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 3
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.Label15, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.PersonalBtn, 1, 5)
        Me.TableLayoutPanel6.Controls.Add(Me.ServerBtn, 1, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.NodelockBtn, 1, 1)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 7
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(528, 346)
        Me.TableLayoutPanel6.TabIndex = 2
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.TableLayoutPanel6.SetColumnSpan(Me.Label15, 3)
        Me.Label15.Location = New System.Drawing.Point(0, 5)
        Me.Label15.Margin = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Padding = New System.Windows.Forms.Padding(10)
        Me.Label15.Size = New System.Drawing.Size(203, 33)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "Select the licence mode to activate..."
        '
        'PersonalBtn
        '
        Me.PersonalBtn.AutoSize = True
        Me.PersonalBtn.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PersonalBtn.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PersonalBtn.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PersonalBtn.Description = "Use the Personal Edition by registering an email address." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Personal Edition cannot be use" & _
        "d for professional stuff and is not compatible with files created for Pro Edition" & _
        "s"
        Me.PersonalBtn.Dock = System.Windows.Forms.DockStyle.Top
        Me.PersonalBtn.LicenceMode = LicenceMode.Personal
        Me.PersonalBtn.Location = New System.Drawing.Point(83, 201)
        Me.PersonalBtn.Name = "PersonalBtn"
        Me.PersonalBtn.Padding = New System.Windows.Forms.Padding(4)
        Me.PersonalBtn.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PersonalBtn.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PersonalBtn.Size = New System.Drawing.Size(362, 67)
        Me.PersonalBtn.TabIndex = 2
        Me.PersonalBtn.Title = "Personal Edition"
        '
        'ServerBtn
        '
        Me.ServerBtn.AutoSize = True
        Me.ServerBtn.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ServerBtn.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ServerBtn.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ServerBtn.Description = "Connect to a server to obtain a licence from a pool"
        Me.ServerBtn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ServerBtn.LicenceMode = LicenceMode.Floating
        Me.ServerBtn.Location = New System.Drawing.Point(83, 139)
        Me.ServerBtn.Name = "ServerBtn"
        Me.ServerBtn.Padding = New System.Windows.Forms.Padding(4)
        Me.ServerBtn.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ServerBtn.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ServerBtn.Size = New System.Drawing.Size(362, 41)
        Me.ServerBtn.TabIndex = 3
        Me.ServerBtn.Title = "Licences Server"
        '
        'NodelockBtn
        '
        Me.NodelockBtn.AutoSize = True
        Me.NodelockBtn.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.NodelockBtn.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.NodelockBtn.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.NodelockBtn.Description = "Use a licence file activated for this computer"
        Me.NodelockBtn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NodelockBtn.LicenceMode = LicenceMode.Nodelock
        Me.NodelockBtn.Location = New System.Drawing.Point(83, 77)
        Me.NodelockBtn.Name = "NodelockBtn"
        Me.NodelockBtn.Padding = New System.Windows.Forms.Padding(4)
        Me.NodelockBtn.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.NodelockBtn.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.NodelockBtn.Size = New System.Drawing.Size(362, 41)
        Me.NodelockBtn.TabIndex = 4
        Me.NodelockBtn.Title = "Nodelock Licence"
        '
        'NodelockPage
        '
        Me.NodelockPage.Controls.Add(Me.NodeLockPanel)
        Me.NodelockPage.Location = New System.Drawing.Point(4, 29)
        Me.NodelockPage.Margin = New System.Windows.Forms.Padding(0)
        Me.NodelockPage.Name = "NodelockPage"
        Me.NodelockPage.Size = New System.Drawing.Size(528, 346)
        Me.NodelockPage.TabIndex = 0
        Me.NodelockPage.Text = "NODELOCK"
        Me.NodelockPage.UseVisualStyleBackColor = True
        '
        'NodeLockPanel
        '
        Me.NodeLockPanel.Controls.Add(Me.TableLayoutPanel1)
        Me.NodeLockPanel.Controls.Add(Me.ActivateNodelockPnl)
        Me.NodeLockPanel.Controls.Add(Me.TableLayoutPanel2)
        Me.NodeLockPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NodeLockPanel.Location = New System.Drawing.Point(0, 0)
        Me.NodeLockPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.NodeLockPanel.Name = "NodeLockPanel"
        Me.NodeLockPanel.Size = New System.Drawing.Size(528, 346)
        Me.NodeLockPanel.TabIndex = 0
        '
        'ActivateNodelockPnl
        '
        Me.ActivateNodelockPnl.AutoSize = True
        Me.ActivateNodelockPnl.BackColor = System.Drawing.Color.AliceBlue
        Me.ActivateNodelockPnl.Controls.Add(Me.Label22)
        Me.ActivateNodelockPnl.Controls.Add(Me.Label24)
        Me.ActivateNodelockPnl.Controls.Add(Me.ActivateBtn)
        Me.ActivateNodelockPnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.ActivateNodelockPnl.Location = New System.Drawing.Point(0, 49)
        Me.ActivateNodelockPnl.Name = "ActivateNodelockPnl"
        Me.ActivateNodelockPnl.Padding = New System.Windows.Forms.Padding(20, 5, 20, 10)
        Me.ActivateNodelockPnl.Size = New System.Drawing.Size(528, 100)
        Me.ActivateNodelockPnl.TabIndex = 14
        Me.ActivateNodelockPnl.Visible = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.ActivateNodelockPnl.SetFlowBreak(Me.Label22, True)
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Teal
        Me.Label22.Location = New System.Drawing.Point(20, 5)
        Me.Label22.Margin = New System.Windows.Forms.Padding(0)
        Me.Label22.Name = "Label22"
        Me.Label22.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Label22.Size = New System.Drawing.Size(363, 21)
        Me.Label22.TabIndex = 12
        Me.Label22.Text = "Almost there, your licence just need to be activated!"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.ActivateNodelockPnl.SetFlowBreak(Me.Label24, True)
        Me.Label24.Location = New System.Drawing.Point(20, 31)
        Me.Label24.Margin = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.Label24.Size = New System.Drawing.Size(486, 30)
        Me.Label24.TabIndex = 13
        Me.Label24.Text = "Activating your licence will lock it for the computer you are currently on. Don't" & _
    " worry if you locked it on the wrong computer, we can unlock it for you... a reas" & _
    "onable number of times"
        '
        'ActivateBtn
        '
        Me.ActivateBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ActivateBtn.Location = New System.Drawing.Point(20, 64)
        Me.ActivateBtn.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.ActivateBtn.Name = "ActivateBtn"
        Me.ActivateBtn.Size = New System.Drawing.Size(166, 23)
        Me.ActivateBtn.TabIndex = 0
        Me.ActivateBtn.Text = "&Activate for this Machine"
        Me.ActivateBtn.UseVisualStyleBackColor = True
        '
        'ServerPage
        '
        Me.ServerPage.Controls.Add(Me.ServerPanel)
        Me.ServerPage.Location = New System.Drawing.Point(4, 29)
        Me.ServerPage.Margin = New System.Windows.Forms.Padding(0)
        Me.ServerPage.Name = "ServerPage"
        Me.ServerPage.Size = New System.Drawing.Size(528, 346)
        Me.ServerPage.TabIndex = 1
        Me.ServerPage.Text = "SERVER"
        Me.ServerPage.UseVisualStyleBackColor = True
        '
        'ServerPanel
        '
        Me.ServerPanel.Controls.Add(Me.SplitContainer1)
        Me.ServerPanel.Controls.Add(Me.TableLayoutPanel5)
        Me.ServerPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ServerPanel.Location = New System.Drawing.Point(0, 0)
        Me.ServerPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.ServerPanel.Name = "ServerPanel"
        Me.ServerPanel.Size = New System.Drawing.Size(528, 346)
        Me.ServerPanel.TabIndex = 1
        Me.ServerPanel.Visible = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 68)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel4)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TableLayoutPanel9)
        Me.SplitContainer1.Size = New System.Drawing.Size(528, 278)
        Me.SplitContainer1.SplitterDistance = 271
        Me.SplitContainer1.TabIndex = 15
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.BorrowServerLicence, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.GetServerLicenceBtn, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.FlowLayoutPanel3, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.Padding = New System.Windows.Forms.Padding(20, 30, 20, 10)
        Me.TableLayoutPanel4.RowCount = 4
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(271, 278)
        Me.TableLayoutPanel4.TabIndex = 2
        '
        'BorrowServerLicence
        '
        Me.BorrowServerLicence.Location = New System.Drawing.Point(104, 238)
        Me.BorrowServerLicence.Name = "BorrowServerLicence"
        Me.BorrowServerLicence.Size = New System.Drawing.Size(75, 23)
        Me.BorrowServerLicence.TabIndex = 7
        Me.BorrowServerLicence.Text = "Borrow"
        Me.BorrowServerLicence.UseVisualStyleBackColor = True
        '
        'GetServerLicenceBtn
        '
        Me.GetServerLicenceBtn.Location = New System.Drawing.Point(23, 238)
        Me.GetServerLicenceBtn.Name = "GetServerLicenceBtn"
        Me.GetServerLicenceBtn.Size = New System.Drawing.Size(75, 23)
        Me.GetServerLicenceBtn.TabIndex = 7
        Me.GetServerLicenceBtn.Text = "Get"
        Me.GetServerLicenceBtn.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.FlowLayoutPanel3, 2)
        Me.FlowLayoutPanel3.Controls.Add(Me.PictureBox3)
        Me.FlowLayoutPanel3.Controls.Add(Me.ViewerRBtn)
        Me.FlowLayoutPanel3.Controls.Add(Me.Label16)
        Me.FlowLayoutPanel3.Controls.Add(Me.PictureBox4)
        Me.FlowLayoutPanel3.Controls.Add(Me.ContributorRBtn)
        Me.FlowLayoutPanel3.Controls.Add(Me.Label17)
        Me.FlowLayoutPanel3.Controls.Add(Me.PictureBox5)
        Me.FlowLayoutPanel3.Controls.Add(Me.DeveloperRBtn)
        Me.FlowLayoutPanel3.Controls.Add(Me.Label18)
        Me.FlowLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(23, 33)
        Me.FlowLayoutPanel3.MaximumSize = New System.Drawing.Size(380, 0)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(225, 179)
        Me.FlowLayoutPanel3.TabIndex = 14
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = My.Resources.Resources.Visible
        Me.PictureBox3.Location = New System.Drawing.Point(0, 4)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox3.TabIndex = 4
        Me.PictureBox3.TabStop = False
        '
        'ViewerRBtn
        '
        Me.ViewerRBtn.AutoSize = True
        Me.ViewerRBtn.Checked = True
        Me.FlowLayoutPanel3.SetFlowBreak(Me.ViewerRBtn, True)
        Me.ViewerRBtn.Location = New System.Drawing.Point(19, 4)
        Me.ViewerRBtn.Margin = New System.Windows.Forms.Padding(3, 4, 3, 0)
        Me.ViewerRBtn.Name = "ViewerRBtn"
        Me.ViewerRBtn.Size = New System.Drawing.Size(57, 17)
        Me.ViewerRBtn.TabIndex = 0
        Me.ViewerRBtn.TabStop = True
        Me.ViewerRBtn.Text = "Viewer"
        Me.ViewerRBtn.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.FlowLayoutPanel3.SetFlowBreak(Me.Label16, True)
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label16.Location = New System.Drawing.Point(3, 21)
        Me.Label16.Margin = New System.Windows.Forms.Padding(3, 0, 3, 5)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(210, 39)
        Me.Label16.TabIndex = 3
        Me.Label16.Text = "Allows to view the data, filter, select and apply existing colour filters. Cannot" & _
    " edit the data"
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = My.Resources.Resources.Edit
        Me.PictureBox4.Location = New System.Drawing.Point(0, 69)
        Me.PictureBox4.Margin = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox4.TabIndex = 5
        Me.PictureBox4.TabStop = False
        '
        'ContributorRBtn
        '
        Me.ContributorRBtn.AutoSize = True
        Me.FlowLayoutPanel3.SetFlowBreak(Me.ContributorRBtn, True)
        Me.ContributorRBtn.Location = New System.Drawing.Point(19, 70)
        Me.ContributorRBtn.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.ContributorRBtn.Name = "ContributorRBtn"
        Me.ContributorRBtn.Size = New System.Drawing.Size(76, 17)
        Me.ContributorRBtn.TabIndex = 1
        Me.ContributorRBtn.Text = "Contributor"
        Me.ContributorRBtn.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.FlowLayoutPanel3.SetFlowBreak(Me.Label17, True)
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label17.Location = New System.Drawing.Point(3, 87)
        Me.Label17.Margin = New System.Windows.Forms.Padding(3, 0, 3, 5)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(213, 39)
        Me.Label17.TabIndex = 3
        Me.Label17.Text = "Also allows to edit the data using forms, run data transfers and actions. Cannot " & _
    "create new data sources"
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = My.Resources.Resources.Admin
        Me.PictureBox5.Location = New System.Drawing.Point(0, 135)
        Me.PictureBox5.Margin = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox5.TabIndex = 6
        Me.PictureBox5.TabStop = False
        '
        'DeveloperRBtn
        '
        Me.DeveloperRBtn.AutoSize = True
        Me.FlowLayoutPanel3.SetFlowBreak(Me.DeveloperRBtn, True)
        Me.DeveloperRBtn.Location = New System.Drawing.Point(19, 136)
        Me.DeveloperRBtn.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.DeveloperRBtn.Name = "DeveloperRBtn"
        Me.DeveloperRBtn.Size = New System.Drawing.Size(74, 17)
        Me.DeveloperRBtn.TabIndex = 2
        Me.DeveloperRBtn.Text = "Developer"
        Me.DeveloperRBtn.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.FlowLayoutPanel3.SetFlowBreak(Me.Label18, True)
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label18.Location = New System.Drawing.Point(3, 153)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(213, 26)
        Me.Label18.TabIndex = 3
        Me.Label18.Text = "Can do everything including setting up new connection, views, layout colour filte" & _
    "rs etc."
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.ColumnCount = 2
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.ReturnServerLicenceBtn, 1, 4)
        Me.TableLayoutPanel9.Controls.Add(Me.LicenceTypePB, 0, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.Label12, 1, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.LeaseExpiresLbl, 1, 3)
        Me.TableLayoutPanel9.Controls.Add(Me.LeaseStartedLbl, 1, 2)
        Me.TableLayoutPanel9.Controls.Add(Me.ServerLicenceTypeTB, 1, 1)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.Padding = New System.Windows.Forms.Padding(20, 30, 20, 10)
        Me.TableLayoutPanel9.RowCount = 5
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(253, 278)
        Me.TableLayoutPanel9.TabIndex = 0
        '
        'ReturnServerLicenceBtn
        '
        Me.ReturnServerLicenceBtn.Location = New System.Drawing.Point(39, 111)
        Me.ReturnServerLicenceBtn.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.ReturnServerLicenceBtn.Name = "ReturnServerLicenceBtn"
        Me.ReturnServerLicenceBtn.Size = New System.Drawing.Size(124, 23)
        Me.ReturnServerLicenceBtn.TabIndex = 8
        Me.ReturnServerLicenceBtn.Text = "Change Licence"
        Me.ReturnServerLicenceBtn.UseVisualStyleBackColor = True
        '
        'LicenceTypePB
        '
        Me.LicenceTypePB.Dock = System.Windows.Forms.DockStyle.Right
        Me.LicenceTypePB.Image = My.Resources.Resources.Visible
        Me.LicenceTypePB.Location = New System.Drawing.Point(20, 43)
        Me.LicenceTypePB.Margin = New System.Windows.Forms.Padding(0)
        Me.LicenceTypePB.Name = "LicenceTypePB"
        Me.LicenceTypePB.Size = New System.Drawing.Size(16, 32)
        Me.LicenceTypePB.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.LicenceTypePB.TabIndex = 14
        Me.LicenceTypePB.TabStop = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label12.Location = New System.Drawing.Point(39, 30)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(191, 13)
        Me.Label12.TabIndex = 13
        Me.Label12.Text = "Current Licence"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LeaseExpiresLbl
        '
        Me.LeaseExpiresLbl.AutoSize = True
        Me.LeaseExpiresLbl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LeaseExpiresLbl.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.LeaseExpiresLbl.Location = New System.Drawing.Point(39, 88)
        Me.LeaseExpiresLbl.Name = "LeaseExpiresLbl"
        Me.LeaseExpiresLbl.Size = New System.Drawing.Size(191, 13)
        Me.LeaseExpiresLbl.TabIndex = 11
        Me.LeaseExpiresLbl.Text = "Lease expiry"
        Me.LeaseExpiresLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LeaseStartedLbl
        '
        Me.LeaseStartedLbl.AutoSize = True
        Me.LeaseStartedLbl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LeaseStartedLbl.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.LeaseStartedLbl.Location = New System.Drawing.Point(39, 75)
        Me.LeaseStartedLbl.Name = "LeaseStartedLbl"
        Me.LeaseStartedLbl.Size = New System.Drawing.Size(191, 13)
        Me.LeaseStartedLbl.TabIndex = 0
        Me.LeaseStartedLbl.Text = "Lease started"
        Me.LeaseStartedLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ServerLicenceTypeTB
        '
        Me.ServerLicenceTypeTB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ServerLicenceTypeTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ServerLicenceTypeTB.Location = New System.Drawing.Point(39, 46)
        Me.ServerLicenceTypeTB.Name = "ServerLicenceTypeTB"
        Me.ServerLicenceTypeTB.ReadOnly = True
        Me.ServerLicenceTypeTB.Size = New System.Drawing.Size(191, 26)
        Me.ServerLicenceTypeTB.TabIndex = 3
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.AutoSize = True
        Me.TableLayoutPanel5.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel5.ColumnCount = 3
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.Controls.Add(Me.ServerUrlWarningPnl, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.Label14, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.ServerUrlTB, 1, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.Padding = New System.Windows.Forms.Padding(20, 10, 3, 10)
        Me.TableLayoutPanel5.RowCount = 2
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(528, 68)
        Me.TableLayoutPanel5.TabIndex = 7
        '
        'ServerUrlWarningPnl
        '
        Me.ServerUrlWarningPnl.AutoSize = True
        Me.ServerUrlWarningPnl.BackColor = System.Drawing.Color.AliceBlue
        Me.ServerUrlWarningPnl.ColumnCount = 2
        Me.ServerUrlWarningPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ServerUrlWarningPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ServerUrlWarningPnl.Controls.Add(Me.FlowLayoutPanel4, 0, 0)
        Me.ServerUrlWarningPnl.Controls.Add(Me.PictureBox2, 0, 0)
        Me.ServerUrlWarningPnl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ServerUrlWarningPnl.Location = New System.Drawing.Point(67, 35)
        Me.ServerUrlWarningPnl.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.ServerUrlWarningPnl.Name = "ServerUrlWarningPnl"
        Me.ServerUrlWarningPnl.RowCount = 1
        Me.ServerUrlWarningPnl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ServerUrlWarningPnl.Size = New System.Drawing.Size(448, 23)
        Me.ServerUrlWarningPnl.TabIndex = 20
        '
        'FlowLayoutPanel4
        '
        Me.FlowLayoutPanel4.AutoSize = True
        Me.FlowLayoutPanel4.Controls.Add(Me.Label23)
        Me.FlowLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel4.Location = New System.Drawing.Point(19, 0)
        Me.FlowLayoutPanel4.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel4.Name = "FlowLayoutPanel4"
        Me.FlowLayoutPanel4.Padding = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.FlowLayoutPanel4.Size = New System.Drawing.Size(429, 23)
        Me.FlowLayoutPanel4.TabIndex = 10
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel4.SetFlowBreak(Me.Label23, True)
        Me.Label23.ForeColor = System.Drawing.Color.Teal
        Me.Label23.Location = New System.Drawing.Point(0, 5)
        Me.Label23.Margin = New System.Windows.Forms.Padding(0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(243, 13)
        Me.Label23.TabIndex = 9
        Me.Label23.Text = "The server address is locked by your Administrator"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label14.Location = New System.Drawing.Point(23, 10)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(38, 25)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Server"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ServerUrlTB
        '
        Me.ServerUrlTB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ServerUrlTB.Location = New System.Drawing.Point(67, 15)
        Me.ServerUrlTB.Margin = New System.Windows.Forms.Padding(3, 5, 10, 0)
        Me.ServerUrlTB.Name = "ServerUrlTB"
        Me.ServerUrlTB.Size = New System.Drawing.Size(448, 20)
        Me.ServerUrlTB.TabIndex = 0
        '
        'PersoPage
        '
        Me.PersoPage.Controls.Add(Me.PersoPanel)
        Me.PersoPage.Location = New System.Drawing.Point(4, 29)
        Me.PersoPage.Margin = New System.Windows.Forms.Padding(0)
        Me.PersoPage.Name = "PersoPage"
        Me.PersoPage.Size = New System.Drawing.Size(528, 346)
        Me.PersoPage.TabIndex = 2
        Me.PersoPage.Text = "PERSO"
        Me.PersoPage.UseVisualStyleBackColor = True
        '
        'PersoPanel
        '
        Me.PersoPanel.Controls.Add(Me.TableLayoutPanel3)
        Me.PersoPanel.Controls.Add(Me.PersonalWarningPnl)
        Me.PersoPanel.Controls.Add(Me.RegisterEmailPnl)
        Me.PersoPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PersoPanel.Location = New System.Drawing.Point(0, 0)
        Me.PersoPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.PersoPanel.Name = "PersoPanel"
        Me.PersoPanel.Size = New System.Drawing.Size(528, 346)
        Me.PersoPanel.TabIndex = 1
        Me.PersoPanel.Visible = False
        '
        'RegisterEmailPnl
        '
        Me.RegisterEmailPnl.AutoSize = True
        Me.RegisterEmailPnl.BackColor = System.Drawing.Color.AliceBlue
        Me.RegisterEmailPnl.Controls.Add(Me.Label11)
        Me.RegisterEmailPnl.Controls.Add(Me.Label6)
        Me.RegisterEmailPnl.Controls.Add(Me.Label21)
        Me.RegisterEmailPnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.RegisterEmailPnl.Location = New System.Drawing.Point(0, 0)
        Me.RegisterEmailPnl.Name = "RegisterEmailPnl"
        Me.RegisterEmailPnl.Padding = New System.Windows.Forms.Padding(20, 5, 20, 10)
        Me.RegisterEmailPnl.Size = New System.Drawing.Size(528, 88)
        Me.RegisterEmailPnl.TabIndex = 13
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.RegisterEmailPnl.SetFlowBreak(Me.Label11, True)
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Teal
        Me.Label11.Location = New System.Drawing.Point(20, 5)
        Me.Label11.Margin = New System.Windows.Forms.Padding(0)
        Me.Label11.Name = "Label11"
        Me.Label11.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Label11.Size = New System.Drawing.Size(408, 21)
        Me.Label11.TabIndex = 12
        Me.Label11.Text = "Please register your email to activate the Personal Edition"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.RegisterEmailPnl.SetFlowBreak(Me.Label6, True)
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Teal
        Me.Label6.Location = New System.Drawing.Point(20, 26)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0)
        Me.Label6.Name = "Label6"
        Me.Label6.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.Label6.Size = New System.Drawing.Size(357, 17)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Your email will be used solely to send you an activation code."
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.RegisterEmailPnl.SetFlowBreak(Me.Label21, True)
        Me.Label21.Location = New System.Drawing.Point(20, 48)
        Me.Label21.Margin = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.Label21.Size = New System.Drawing.Size(446, 30)
        Me.Label21.TabIndex = 13
        Me.Label21.Text = "If you already registered but lost your code, just register your email again and " & _
    "we'll send you a reminder.."
        '
        'PanelsHost
        '
        Me.PanelsHost.Controls.Add(Me.TypeTC)
        Me.PanelsHost.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelsHost.Location = New System.Drawing.Point(0, 0)
        Me.PanelsHost.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelsHost.Name = "PanelsHost"
        Me.PanelsHost.Size = New System.Drawing.Size(536, 379)
        Me.PanelsHost.TabIndex = 2
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.AutoSize = True
        Me.TableLayoutPanel7.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel7.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel7.ColumnCount = 3
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.CloseBtn, 2, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.BackBtn, 0, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(0, 379)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.Padding = New System.Windows.Forms.Padding(5)
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(536, 39)
        Me.TableLayoutPanel7.TabIndex = 2
        '
        'BackBtn
        '
        Me.BackBtn.Location = New System.Drawing.Point(8, 8)
        Me.BackBtn.Name = "BackBtn"
        Me.BackBtn.Size = New System.Drawing.Size(75, 23)
        Me.BackBtn.TabIndex = 2
        Me.BackBtn.Text = "< Back"
        Me.BackBtn.UseVisualStyleBackColor = True
        '
        'LicenceInfoUF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.CancelButton = Me.CloseBtn
        Me.ClientSize = New System.Drawing.Size(536, 418)
        Me.Controls.Add(Me.PanelsHost)
        Me.Controls.Add(Me.TableLayoutPanel7)
        Me.Icon = My.Resources.Resources.DalbeTra
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LicenceInfoUF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Licence Info"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.FlowLayoutPanel5.ResumeLayout(False)
        Me.FlowLayoutPanel5.PerformLayout()
        Me.PersonalWarningPnl.ResumeLayout(False)
        Me.PersonalWarningPnl.PerformLayout()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TypeTC.ResumeLayout(False)
        Me.MainPage.ResumeLayout(False)
        Me.LicenceSelectedPanel.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.NodelockPage.ResumeLayout(False)
        Me.NodeLockPanel.ResumeLayout(False)
        Me.NodeLockPanel.PerformLayout()
        Me.ActivateNodelockPnl.ResumeLayout(False)
        Me.ActivateNodelockPnl.PerformLayout()
        Me.ServerPage.ResumeLayout(False)
        Me.ServerPanel.ResumeLayout(False)
        Me.ServerPanel.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel3.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        CType(Me.LicenceTypePB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.ServerUrlWarningPnl.ResumeLayout(False)
        Me.ServerUrlWarningPnl.PerformLayout()
        Me.FlowLayoutPanel4.ResumeLayout(False)
        Me.FlowLayoutPanel4.PerformLayout()
        Me.PersoPage.ResumeLayout(False)
        Me.PersoPanel.ResumeLayout(False)
        Me.PersoPanel.PerformLayout()
        Me.RegisterEmailPnl.ResumeLayout(False)
        Me.RegisterEmailPnl.PerformLayout()
        Me.PanelsHost.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CloseBtn As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents OrderLicensesLlbl As System.Windows.Forms.LinkLabel
    Friend WithEvents LicensetypeTb As System.Windows.Forms.TextBox
    Friend WithEvents LicensedToTb As System.Windows.Forms.TextBox
    Friend WithEvents IssuedateTb As System.Windows.Forms.TextBox
    Friend WithEvents ExpiryDateTb As System.Windows.Forms.TextBox
    Friend WithEvents CountLbl As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents LicensefileTb As System.Windows.Forms.TextBox
    Friend WithEvents BrowseBtn As System.Windows.Forms.Button
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents PepLineLbl As VerticalFillingLabel
    Friend WithEvents EmailTB As System.Windows.Forms.TextBox
    Friend WithEvents KeyTB As System.Windows.Forms.TextBox
    Friend WithEvents SendBtn As System.Windows.Forms.Button
    Friend WithEvents ConfirmBtn As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents CodeLbl As System.Windows.Forms.Label
    Friend WithEvents PersonalWarningPnl As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents TriggerErrorMessageLlbl As System.Windows.Forms.Label
    Friend WithEvents NeedALicenseLlbl As System.Windows.Forms.LinkLabel
    Friend WithEvents SupportLlbl As System.Windows.Forms.LinkLabel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents MainTT As System.Windows.Forms.ToolTip
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TypeTC As System.Windows.Forms.TabControl
    Friend WithEvents NodelockPage As System.Windows.Forms.TabPage
    Friend WithEvents NodeLockPanel As System.Windows.Forms.Panel
    Friend WithEvents ServerPage As System.Windows.Forms.TabPage
    Friend WithEvents ServerPanel As System.Windows.Forms.Panel
    Friend WithEvents PersoPage As System.Windows.Forms.TabPage
    Friend WithEvents PersoPanel As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LeaseStartedLbl As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents ServerUrlTB As System.Windows.Forms.TextBox
    Friend WithEvents GetServerLicenceBtn As System.Windows.Forms.Button
    Friend WithEvents ReturnServerLicenceBtn As System.Windows.Forms.Button
    Friend WithEvents PanelsHost As System.Windows.Forms.Panel
    Friend WithEvents MainPage As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ViewerRBtn As System.Windows.Forms.RadioButton
    Friend WithEvents ContributorRBtn As System.Windows.Forms.RadioButton
    Friend WithEvents DeveloperRBtn As System.Windows.Forms.RadioButton
    Friend WithEvents RegisterEmailPnl As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents ActivateNodelockPnl As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents PersonalBtn As LicenceModeButton
    Friend WithEvents ServerBtn As LicenceModeButton
    Friend WithEvents NodelockBtn As LicenceModeButton
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BackBtn As System.Windows.Forms.Button
    Friend WithEvents LicenceSelectedPanel As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TableLayoutPanel8 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents LeaseExpiresLbl As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents BorrowServerLicence As System.Windows.Forms.Button
    Friend WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TableLayoutPanel9 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ServerLicenceTypeTB As System.Windows.Forms.TextBox
    Friend WithEvents ServerUrlWarningPnl As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FlowLayoutPanel4 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents LicenceTypePB As System.Windows.Forms.PictureBox
    Friend WithEvents FlowLayoutPanel5 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents AlreadyRegisteredBtn As System.Windows.Forms.LinkLabel
    Friend WithEvents ActivateBtn As System.Windows.Forms.Button
End Class
End Namespace
