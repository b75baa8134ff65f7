<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.ComponentModel.ToolboxItem(False)> _
Partial Class SqlViewControl
    Inherits System.Windows.Forms.UserControl

    Protected Overrides Sub Dispose(disposing As Boolean)
        Try
            If disposing Then
                If components IsNot Nothing Then
                    components.Dispose()
                End If
                RemoveHandler _View.ColumnsInfo.ListChanged, AddressOf ColumnInfo_Changed
                RemoveHandler _View.Actionables.ListChanged, AddressOf Actionables_Changed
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
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ConfigurationTC = New System.Windows.Forms.TabControl()
        Me.Read_Page = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.HelpPnl = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.SelectQueryTB = New DalbeTra.Api.Gui.TextBoxCue()
        Me.TestQueryBtn = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.OpenInSqlEditorLlbl = New System.Windows.Forms.LinkLabel()
        Me.Write_Page = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.InfoPnl2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.ObjectBrowserLlbl = New System.Windows.Forms.LinkLabel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.HelpLlbl = New System.Windows.Forms.LinkLabel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ColumnsDG = New DalbeTra.Api.Gui.DalbeTraGridView()
        Me.PermissionsBtn = New System.Windows.Forms.Button()
        Me.AdvancedPage = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.InfoPnl3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.ActionsDG = New DalbeTra.Api.Gui.DalbeTraGridView()
        Me.ActionableNameDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ActionableActionTypeDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ActionableCommandDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DefaultDGC = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ActionTS = New System.Windows.Forms.ToolStrip()
        Me.NewActionBtn = New System.Windows.Forms.ToolStripButton()
        Me.EditActionBtn = New System.Windows.Forms.ToolStripButton()
        Me.DeleteBtn = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.UpBtn = New System.Windows.Forms.ToolStripButton()
        Me.DownBtn = New System.Windows.Forms.ToolStripButton()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.NotificationsTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.TestNotificationsBtn = New System.Windows.Forms.Button()
        Me.NotificationsFromCustomQueriesRBtn = New System.Windows.Forms.RadioButton()
        Me.NotificationsFromSelectQueryRBtn = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CustomNotificationsQueriesDG = New System.Windows.Forms.DataGridView()
        Me.QueryDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SubscribeToNotificationsCbx = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TargetDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TableDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnNameDGC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AllowedValuesDGC = New System.Windows.Forms.DataGridViewLinkColumn()
        Me.CustomQueryDGC = New System.Windows.Forms.DataGridViewLinkColumn()
        Me.ConfigurationTC.SuspendLayout()
        Me.Read_Page.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.HelpPnl.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Write_Page.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.InfoPnl2.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnsDG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AdvancedPage.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.InfoPnl3.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ActionsDG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ActionTS.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.NotificationsTLP.SuspendLayout()
        CType(Me.CustomNotificationsQueriesDG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ConfigurationTC
        '
        Me.ConfigurationTC.Controls.Add(Me.Read_Page)
        Me.ConfigurationTC.Controls.Add(Me.Write_Page)
        Me.ConfigurationTC.Controls.Add(Me.AdvancedPage)
        Me.ConfigurationTC.Controls.Add(Me.TabPage1)
        Me.ConfigurationTC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ConfigurationTC.ItemSize = New System.Drawing.Size(80, 25)
        Me.ConfigurationTC.Location = New System.Drawing.Point(0, 0)
        Me.ConfigurationTC.Name = "ConfigurationTC"
        Me.ConfigurationTC.SelectedIndex = 0
        Me.ConfigurationTC.Size = New System.Drawing.Size(654, 458)
        Me.ConfigurationTC.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.ConfigurationTC.TabIndex = 6
        '
        'Read_Page
        '
        Me.Read_Page.BackColor = System.Drawing.SystemColors.Window
        Me.Read_Page.Controls.Add(Me.TableLayoutPanel1)
        Me.Read_Page.Location = New System.Drawing.Point(4, 29)
        Me.Read_Page.Name = "Read_Page"
        Me.Read_Page.Padding = New System.Windows.Forms.Padding(10, 3, 10, 3)
        Me.Read_Page.Size = New System.Drawing.Size(581, 396)
        Me.Read_Page.TabIndex = 0
        Me.Read_Page.Text = "Read"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.HelpPnl, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.SelectQueryTB, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TestQueryBtn, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OpenInSqlEditorLlbl, 0, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(10, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(561, 390)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'HelpPnl
        '
        Me.HelpPnl.AutoSize = True
        Me.HelpPnl.BackColor = System.Drawing.Color.AliceBlue
        Me.HelpPnl.ColumnCount = 3
        Me.TableLayoutPanel1.SetColumnSpan(Me.HelpPnl, 3)
        Me.HelpPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.HelpPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.HelpPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.HelpPnl.Controls.Add(Me.Panel5, 0, 0)
        Me.HelpPnl.Controls.Add(Me.FlowLayoutPanel2, 1, 0)
        Me.HelpPnl.Controls.Add(Me.PictureBox2, 1, 0)
        Me.HelpPnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.HelpPnl.Location = New System.Drawing.Point(0, 30)
        Me.HelpPnl.Margin = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.HelpPnl.Name = "HelpPnl"
        Me.HelpPnl.RowCount = 1
        Me.HelpPnl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.HelpPnl.Size = New System.Drawing.Size(561, 36)
        Me.HelpPnl.TabIndex = 21
        '
        'Panel5
        '
        Me.Panel5.AutoSize = True
        Me.Panel5.BackColor = System.Drawing.Color.Teal
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(4, 36)
        Me.Panel5.TabIndex = 36
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.AutoSize = True
        Me.FlowLayoutPanel2.Controls.Add(Me.Label4)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(23, 0)
        Me.FlowLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Padding = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(538, 36)
        Me.FlowLayoutPanel2.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel2.SetFlowBreak(Me.Label4, True)
        Me.Label4.Location = New System.Drawing.Point(0, 5)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(530, 26)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Type an SQL query to run on the server to get the data. It can be a simple SELECT" & _
    " statement, include JOIN or even be a stored procedure..." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = My.Resources.Resources.Information
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2.Location = New System.Drawing.Point(7, 3)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 31
        Me.PictureBox2.TabStop = False
        '
        'SelectQueryTB
        '
        Me.SelectQueryTB.AcceptsReturn = True
        Me.SelectQueryTB.AcceptsTab = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.SelectQueryTB, 3)
        Me.SelectQueryTB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SelectQueryTB.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectQueryTB.HideSelection = False
        Me.SelectQueryTB.Location = New System.Drawing.Point(0, 71)
        Me.SelectQueryTB.Margin = New System.Windows.Forms.Padding(0)
        Me.SelectQueryTB.Multiline = True
        Me.SelectQueryTB.Name = "SelectQueryTB"
        Me.SelectQueryTB.PlaceHolder = "SELECT * FROM [Table Name]" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "or" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "EXEC spProcedureThatReturnsTable" & _
    "Data" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "etc."
        Me.SelectQueryTB.PlaceHolderOnFocus = False
        Me.SelectQueryTB.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.SelectQueryTB.Size = New System.Drawing.Size(561, 290)
        Me.SelectQueryTB.TabIndex = 0
        '
        'TestQueryBtn
        '
        Me.TestQueryBtn.Dock = System.Windows.Forms.DockStyle.Right
        Me.TestQueryBtn.Location = New System.Drawing.Point(486, 364)
        Me.TestQueryBtn.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.TestQueryBtn.MaximumSize = New System.Drawing.Size(75, 23)
        Me.TestQueryBtn.Name = "TestQueryBtn"
        Me.TestQueryBtn.Size = New System.Drawing.Size(75, 23)
        Me.TestQueryBtn.TabIndex = 5
        Me.TestQueryBtn.Text = "Test"
        Me.TestQueryBtn.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label5, 3)
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Teal
        Me.Label5.Location = New System.Drawing.Point(3, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Padding = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.Label5.Size = New System.Drawing.Size(226, 30)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Reading Data from the Server"
        '
        'OpenInSqlEditorLlbl
        '
        Me.OpenInSqlEditorLlbl.AutoSize = True
        Me.OpenInSqlEditorLlbl.LinkColor = System.Drawing.Color.Teal
        Me.OpenInSqlEditorLlbl.Location = New System.Drawing.Point(0, 369)
        Me.OpenInSqlEditorLlbl.Margin = New System.Windows.Forms.Padding(0, 8, 3, 0)
        Me.OpenInSqlEditorLlbl.Name = "OpenInSqlEditorLlbl"
        Me.OpenInSqlEditorLlbl.Size = New System.Drawing.Size(98, 13)
        Me.OpenInSqlEditorLlbl.TabIndex = 22
        Me.OpenInSqlEditorLlbl.TabStop = True
        Me.OpenInSqlEditorLlbl.Text = "Open in SQL Editor"
        '
        'Write_Page
        '
        Me.Write_Page.BackColor = System.Drawing.SystemColors.Window
        Me.Write_Page.Controls.Add(Me.TableLayoutPanel2)
        Me.Write_Page.Location = New System.Drawing.Point(4, 29)
        Me.Write_Page.Name = "Write_Page"
        Me.Write_Page.Padding = New System.Windows.Forms.Padding(10, 3, 10, 3)
        Me.Write_Page.Size = New System.Drawing.Size(646, 425)
        Me.Write_Page.TabIndex = 1
        Me.Write_Page.Text = "Write"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.InfoPnl2, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label8, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ColumnsDG, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.PermissionsBtn, 0, 3)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(10, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(626, 419)
        Me.TableLayoutPanel2.TabIndex = 7
        '
        'InfoPnl2
        '
        Me.InfoPnl2.AutoSize = True
        Me.InfoPnl2.BackColor = System.Drawing.Color.AliceBlue
        Me.InfoPnl2.ColumnCount = 3
        Me.InfoPnl2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.InfoPnl2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.InfoPnl2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.InfoPnl2.Controls.Add(Me.Panel1, 0, 0)
        Me.InfoPnl2.Controls.Add(Me.FlowLayoutPanel1, 1, 0)
        Me.InfoPnl2.Controls.Add(Me.PictureBox1, 1, 0)
        Me.InfoPnl2.Dock = System.Windows.Forms.DockStyle.Top
        Me.InfoPnl2.Location = New System.Drawing.Point(0, 310)
        Me.InfoPnl2.Margin = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.InfoPnl2.Name = "InfoPnl2"
        Me.InfoPnl2.RowCount = 1
        Me.InfoPnl2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.InfoPnl2.Size = New System.Drawing.Size(626, 75)
        Me.InfoPnl2.TabIndex = 22
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.BackColor = System.Drawing.Color.Teal
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(4, 75)
        Me.Panel1.TabIndex = 37
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.Controls.Add(Me.ObjectBrowserLlbl)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label7)
        Me.FlowLayoutPanel1.Controls.Add(Me.HelpLlbl)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(23, 0)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Padding = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(603, 75)
        Me.FlowLayoutPanel1.TabIndex = 10
        '
        'ObjectBrowserLlbl
        '
        Me.ObjectBrowserLlbl.AutoSize = True
        Me.FlowLayoutPanel1.SetFlowBreak(Me.ObjectBrowserLlbl, True)
        Me.ObjectBrowserLlbl.LinkArea = New System.Windows.Forms.LinkArea(7, 22)
        Me.ObjectBrowserLlbl.LinkColor = System.Drawing.Color.Teal
        Me.ObjectBrowserLlbl.Location = New System.Drawing.Point(0, 5)
        Me.ObjectBrowserLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.ObjectBrowserLlbl.Name = "ObjectBrowserLlbl"
        Me.ObjectBrowserLlbl.Size = New System.Drawing.Size(445, 17)
        Me.ObjectBrowserLlbl.TabIndex = 11
        Me.ObjectBrowserLlbl.TabStop = True
        Me.ObjectBrowserLlbl.Text = "Click 'See Server Permissions' to use the Object Browser and easily add columns t" & _
    "o edit"
        Me.ObjectBrowserLlbl.UseCompatibleTextRendering = True
        Me.ObjectBrowserLlbl.VisitedLinkColor = System.Drawing.Color.Teal
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel1.SetFlowBreak(Me.Label7, True)
        Me.Label7.Location = New System.Drawing.Point(0, 22)
        Me.Label7.Margin = New System.Windows.Forms.Padding(0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(553, 26)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "For a Column to be editable, its name must be the same on the server as in the dat" & _
    "a returned from the query. The ID Column(s) will be use to identify the row(s) to" & _
    " update on the target Table."
        '
        'HelpLlbl
        '
        Me.HelpLlbl.AutoSize = True
        Me.HelpLlbl.LinkArea = New System.Windows.Forms.LinkArea(22, 11)
        Me.HelpLlbl.LinkColor = System.Drawing.Color.Teal
        Me.HelpLlbl.Location = New System.Drawing.Point(0, 53)
        Me.HelpLlbl.Margin = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.HelpLlbl.Name = "HelpLlbl"
        Me.HelpLlbl.Size = New System.Drawing.Size(280, 17)
        Me.HelpLlbl.TabIndex = 12
        Me.HelpLlbl.TabStop = True
        Me.HelpLlbl.Text = "Press F1 or check the Online Help for more information"
        Me.HelpLlbl.UseCompatibleTextRendering = True
        Me.HelpLlbl.VisitedLinkColor = System.Drawing.Color.Teal
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.Information
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox1.Location = New System.Drawing.Point(7, 3)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 31
        Me.PictureBox1.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Teal
        Me.Label8.Location = New System.Drawing.Point(3, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Padding = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.Label8.Size = New System.Drawing.Size(210, 30)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Columns that can be Edited"
        '
        'ColumnsDG
        '
        Me.ColumnsDG.AllowUserToResizeRows = False
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ColumnsDG.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle13
        Me.ColumnsDG.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.ColumnsDG.BackgroundColor = System.Drawing.SystemColors.Window
        Me.ColumnsDG.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ColumnsDG.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleVertical
        Me.ColumnsDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ColumnsDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColumnDGC, Me.TargetDGC, Me.TableDGC, Me.ColumnNameDGC, Me.AllowedValuesDGC, Me.CustomQueryDGC})
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ColumnsDG.DefaultCellStyle = DataGridViewCellStyle14
        Me.ColumnsDG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ColumnsDG.GridColor = System.Drawing.Color.Gainsboro
        Me.ColumnsDG.Location = New System.Drawing.Point(0, 33)
        Me.ColumnsDG.ManualSort = DalbeTra.Api.Gui.DataGridViewManualSortMode.None
        Me.ColumnsDG.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.ColumnsDG.Name = "ColumnsDG"
        Me.ColumnsDG.RaiseRestoreStateSelectionEvents = False
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(249, Byte), Integer))
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.ControlText
        Me.ColumnsDG.RowHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.ColumnsDG.RowHeadersWidth = 25
        DataGridViewCellStyle16.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.ColumnsDG.RowsDefaultCellStyle = DataGridViewCellStyle16
        Me.ColumnsDG.RowTemplate.Height = 25
        Me.ColumnsDG.Size = New System.Drawing.Size(626, 277)
        Me.ColumnsDG.TabIndex = 2
        '
        'PermissionsBtn
        '
        Me.PermissionsBtn.Location = New System.Drawing.Point(0, 393)
        Me.PermissionsBtn.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.PermissionsBtn.Name = "PermissionsBtn"
        Me.PermissionsBtn.Size = New System.Drawing.Size(177, 23)
        Me.PermissionsBtn.TabIndex = 8
        Me.PermissionsBtn.Text = "See Server Permissions..."
        Me.PermissionsBtn.UseVisualStyleBackColor = True
        '
        'AdvancedPage
        '
        Me.AdvancedPage.BackColor = System.Drawing.SystemColors.Window
        Me.AdvancedPage.Controls.Add(Me.TableLayoutPanel4)
        Me.AdvancedPage.Location = New System.Drawing.Point(4, 29)
        Me.AdvancedPage.Name = "AdvancedPage"
        Me.AdvancedPage.Padding = New System.Windows.Forms.Padding(10, 3, 10, 3)
        Me.AdvancedPage.Size = New System.Drawing.Size(514, 353)
        Me.AdvancedPage.TabIndex = 3
        Me.AdvancedPage.Text = "Actions"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.InfoPnl3, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.ActionsDG, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.Label11, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.ActionTS, 0, 2)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(10, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 4
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(494, 347)
        Me.TableLayoutPanel4.TabIndex = 1
        '
        'InfoPnl3
        '
        Me.InfoPnl3.AutoSize = True
        Me.InfoPnl3.BackColor = System.Drawing.Color.AliceBlue
        Me.InfoPnl3.ColumnCount = 3
        Me.InfoPnl3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.InfoPnl3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.InfoPnl3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.InfoPnl3.Controls.Add(Me.Panel2, 0, 0)
        Me.InfoPnl3.Controls.Add(Me.FlowLayoutPanel3, 1, 0)
        Me.InfoPnl3.Controls.Add(Me.PictureBox3, 1, 0)
        Me.InfoPnl3.Dock = System.Windows.Forms.DockStyle.Top
        Me.InfoPnl3.Location = New System.Drawing.Point(0, 35)
        Me.InfoPnl3.Margin = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.InfoPnl3.Name = "InfoPnl3"
        Me.InfoPnl3.RowCount = 1
        Me.InfoPnl3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.InfoPnl3.Size = New System.Drawing.Size(494, 36)
        Me.InfoPnl3.TabIndex = 23
        '
        'Panel2
        '
        Me.Panel2.AutoSize = True
        Me.Panel2.BackColor = System.Drawing.Color.Teal
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(4, 36)
        Me.Panel2.TabIndex = 37
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.AutoSize = True
        Me.FlowLayoutPanel3.Controls.Add(Me.Label6)
        Me.FlowLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(23, 0)
        Me.FlowLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Padding = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(471, 36)
        Me.FlowLayoutPanel3.TabIndex = 10
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel3.SetFlowBreak(Me.Label6, True)
        Me.Label6.Location = New System.Drawing.Point(0, 5)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(417, 26)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Using actions you can add buttons to DalbeTra interface to execute SQL statements " & _
    "or procedures on the server."
        '
        'PictureBox3
        '
        Me.PictureBox3.BackgroundImage = My.Resources.Resources.Information
        Me.PictureBox3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox3.Location = New System.Drawing.Point(7, 3)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox3.TabIndex = 31
        Me.PictureBox3.TabStop = False
        '
        'ActionsDG
        '
        Me.ActionsDG.AllowUserToAddRows = False
        Me.ActionsDG.AllowUserToDeleteRows = False
        Me.ActionsDG.AllowUserToResizeRows = False
        Me.ActionsDG.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle13
        Me.ActionsDG.BackgroundColor = System.Drawing.SystemColors.Window
        Me.ActionsDG.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ActionsDG.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleVertical
        Me.ActionsDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ActionsDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ActionableNameDGC, Me.ActionableActionTypeDGC, Me.ActionableCommandDGC, Me.DefaultDGC})
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ActionsDG.DefaultCellStyle = DataGridViewCellStyle17
        Me.ActionsDG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ActionsDG.GridColor = System.Drawing.Color.Gainsboro
        Me.ActionsDG.Location = New System.Drawing.Point(0, 101)
        Me.ActionsDG.ManualSort = DalbeTra.Api.Gui.DataGridViewManualSortMode.SingleRow
        Me.ActionsDG.Margin = New System.Windows.Forms.Padding(0)
        Me.ActionsDG.Name = "ActionsDG"
        Me.ActionsDG.RaiseRestoreStateSelectionEvents = False
        Me.ActionsDG.ReadOnly = True
        DataGridViewCellStyle18.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(249, Byte), Integer))
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.ControlText
        Me.ActionsDG.RowHeadersDefaultCellStyle = DataGridViewCellStyle18
        Me.ActionsDG.RowHeadersVisible = False
        Me.ActionsDG.RowHeadersWidth = 25
        DataGridViewCellStyle19.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.ActionsDG.RowsDefaultCellStyle = DataGridViewCellStyle19
        Me.ActionsDG.RowTemplate.Height = 25
        Me.ActionsDG.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ActionsDG.Size = New System.Drawing.Size(494, 246)
        Me.ActionsDG.TabIndex = 11
        '
        'ActionableNameDGC
        '
        Me.ActionableNameDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ActionableNameDGC.DataPropertyName = "Name"
        Me.ActionableNameDGC.HeaderText = "Action Name"
        Me.ActionableNameDGC.Name = "ActionableNameDGC"
        Me.ActionableNameDGC.ReadOnly = True
        '
        'ActionableActionTypeDGC
        '
        Me.ActionableActionTypeDGC.DataPropertyName = "ActionType"
        Me.ActionableActionTypeDGC.HeaderText = "Type"
        Me.ActionableActionTypeDGC.Name = "ActionableActionTypeDGC"
        Me.ActionableActionTypeDGC.ReadOnly = True
        Me.ActionableActionTypeDGC.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ActionableActionTypeDGC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ActionableCommandDGC
        '
        Me.ActionableCommandDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ActionableCommandDGC.DataPropertyName = "Description"
        Me.ActionableCommandDGC.HeaderText = "Description"
        Me.ActionableCommandDGC.Name = "ActionableCommandDGC"
        Me.ActionableCommandDGC.ReadOnly = True
        Me.ActionableCommandDGC.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'DefaultDGC
        '
        Me.DefaultDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.DefaultDGC.DataPropertyName = "IsDefaultAction"
        Me.DefaultDGC.HeaderText = "Default"
        Me.DefaultDGC.Name = "DefaultDGC"
        Me.DefaultDGC.ReadOnly = True
        Me.DefaultDGC.Width = 47
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Teal
        Me.Label11.Location = New System.Drawing.Point(3, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Padding = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.Label11.Size = New System.Drawing.Size(346, 30)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "Create, Delete and other Advanced Operations"
        '
        'ActionTS
        '
        Me.ActionTS.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ActionTS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewActionBtn, Me.EditActionBtn, Me.DeleteBtn, Me.ToolStripSeparator1, Me.UpBtn, Me.DownBtn})
        Me.ActionTS.Location = New System.Drawing.Point(0, 76)
        Me.ActionTS.Name = "ActionTS"
        Me.ActionTS.Size = New System.Drawing.Size(494, 25)
        Me.ActionTS.TabIndex = 12
        Me.ActionTS.Text = "ToolStrip1"
        '
        'NewActionBtn
        '
        Me.NewActionBtn.Image = My.Resources.Resources.Add
        Me.NewActionBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NewActionBtn.Name = "NewActionBtn"
        Me.NewActionBtn.Size = New System.Drawing.Size(89, 22)
        Me.NewActionBtn.Text = "New Action"
        '
        'EditActionBtn
        '
        Me.EditActionBtn.Enabled = False
        Me.EditActionBtn.Image = My.Resources.Resources.Edit
        Me.EditActionBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EditActionBtn.Name = "EditActionBtn"
        Me.EditActionBtn.Size = New System.Drawing.Size(47, 22)
        Me.EditActionBtn.Text = "Edit"
        '
        'DeleteBtn
        '
        Me.DeleteBtn.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.DeleteBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DeleteBtn.Enabled = False
        Me.DeleteBtn.Image = My.Resources.Resources.Delete_Hot
        Me.DeleteBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DeleteBtn.Name = "DeleteBtn"
        Me.DeleteBtn.Size = New System.Drawing.Size(23, 22)
        Me.DeleteBtn.Text = "Delete Action"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'UpBtn
        '
        Me.UpBtn.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.UpBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.UpBtn.Enabled = False
        Me.UpBtn.Image = My.Resources.Resources.Up
        Me.UpBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.UpBtn.Name = "UpBtn"
        Me.UpBtn.Size = New System.Drawing.Size(23, 22)
        Me.UpBtn.Text = "Move Up"
        '
        'DownBtn
        '
        Me.DownBtn.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.DownBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DownBtn.Enabled = False
        Me.DownBtn.Image = My.Resources.Resources.Down
        Me.DownBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DownBtn.Name = "DownBtn"
        Me.DownBtn.Size = New System.Drawing.Size(23, 22)
        Me.DownBtn.Text = "Move Down"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage1.Controls.Add(Me.NotificationsTLP)
        Me.TabPage1.Controls.Add(Me.SubscribeToNotificationsCbx)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 29)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(10, 3, 10, 3)
        Me.TabPage1.Size = New System.Drawing.Size(514, 353)
        Me.TabPage1.TabIndex = 4
        Me.TabPage1.Text = "Notifications"
        '
        'NotificationsTLP
        '
        Me.NotificationsTLP.ColumnCount = 1
        Me.NotificationsTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.NotificationsTLP.Controls.Add(Me.TestNotificationsBtn, 0, 5)
        Me.NotificationsTLP.Controls.Add(Me.NotificationsFromCustomQueriesRBtn, 0, 2)
        Me.NotificationsTLP.Controls.Add(Me.NotificationsFromSelectQueryRBtn, 0, 0)
        Me.NotificationsTLP.Controls.Add(Me.Label1, 0, 1)
        Me.NotificationsTLP.Controls.Add(Me.Label2, 0, 3)
        Me.NotificationsTLP.Controls.Add(Me.CustomNotificationsQueriesDG, 0, 4)
        Me.NotificationsTLP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NotificationsTLP.Location = New System.Drawing.Point(10, 50)
        Me.NotificationsTLP.Name = "NotificationsTLP"
        Me.NotificationsTLP.RowCount = 6
        Me.NotificationsTLP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.NotificationsTLP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.NotificationsTLP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.NotificationsTLP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.NotificationsTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.NotificationsTLP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.NotificationsTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.NotificationsTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.NotificationsTLP.Size = New System.Drawing.Size(494, 300)
        Me.NotificationsTLP.TabIndex = 3
        '
        'TestNotificationsBtn
        '
        Me.TestNotificationsBtn.Dock = System.Windows.Forms.DockStyle.Right
        Me.TestNotificationsBtn.Location = New System.Drawing.Point(364, 274)
        Me.TestNotificationsBtn.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.TestNotificationsBtn.MaximumSize = New System.Drawing.Size(130, 23)
        Me.TestNotificationsBtn.Name = "TestNotificationsBtn"
        Me.TestNotificationsBtn.Size = New System.Drawing.Size(130, 23)
        Me.TestNotificationsBtn.TabIndex = 6
        Me.TestNotificationsBtn.Text = "Try Subscription(s)"
        Me.TestNotificationsBtn.UseVisualStyleBackColor = True
        '
        'NotificationsFromCustomQueriesRBtn
        '
        Me.NotificationsFromCustomQueriesRBtn.AutoSize = True
        Me.NotificationsFromCustomQueriesRBtn.Location = New System.Drawing.Point(3, 57)
        Me.NotificationsFromCustomQueriesRBtn.Name = "NotificationsFromCustomQueriesRBtn"
        Me.NotificationsFromCustomQueriesRBtn.Padding = New System.Windows.Forms.Padding(10, 5, 0, 0)
        Me.NotificationsFromCustomQueriesRBtn.Size = New System.Drawing.Size(135, 22)
        Me.NotificationsFromCustomQueriesRBtn.TabIndex = 1
        Me.NotificationsFromCustomQueriesRBtn.TabStop = True
        Me.NotificationsFromCustomQueriesRBtn.Text = "From Custom Queries"
        Me.NotificationsFromCustomQueriesRBtn.UseVisualStyleBackColor = True
        '
        'NotificationsFromSelectQueryRBtn
        '
        Me.NotificationsFromSelectQueryRBtn.AutoSize = True
        Me.NotificationsFromSelectQueryRBtn.Location = New System.Drawing.Point(3, 3)
        Me.NotificationsFromSelectQueryRBtn.Name = "NotificationsFromSelectQueryRBtn"
        Me.NotificationsFromSelectQueryRBtn.Padding = New System.Windows.Forms.Padding(10, 5, 0, 0)
        Me.NotificationsFromSelectQueryRBtn.Size = New System.Drawing.Size(193, 22)
        Me.NotificationsFromSelectQueryRBtn.TabIndex = 1
        Me.NotificationsFromSelectQueryRBtn.TabStop = True
        Me.NotificationsFromSelectQueryRBtn.Text = "From the Query used to read data"
        Me.NotificationsFromSelectQueryRBtn.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label1.Location = New System.Drawing.Point(3, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.Label1.Size = New System.Drawing.Size(487, 26)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Listenning to data change events on the main Query is more performant, but there " & _
    "are restrictions on the query format and scope."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label2.Location = New System.Drawing.Point(3, 82)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(10, 0, 0, 3)
        Me.Label2.Size = New System.Drawing.Size(448, 29)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "You can define one or several queries to listen too, each query must comply with t" & _
    "he format restrictions."
        '
        'CustomNotificationsQueriesDG
        '
        Me.CustomNotificationsQueriesDG.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.CustomNotificationsQueriesDG.BackgroundColor = System.Drawing.SystemColors.Window
        Me.CustomNotificationsQueriesDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.CustomNotificationsQueriesDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.QueryDGC})
        Me.CustomNotificationsQueriesDG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CustomNotificationsQueriesDG.Location = New System.Drawing.Point(13, 114)
        Me.CustomNotificationsQueriesDG.Margin = New System.Windows.Forms.Padding(13, 3, 3, 3)
        Me.CustomNotificationsQueriesDG.MultiSelect = False
        Me.CustomNotificationsQueriesDG.Name = "CustomNotificationsQueriesDG"
        Me.CustomNotificationsQueriesDG.RowHeadersWidth = 25
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CustomNotificationsQueriesDG.RowsDefaultCellStyle = DataGridViewCellStyle20
        Me.CustomNotificationsQueriesDG.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.CustomNotificationsQueriesDG.Size = New System.Drawing.Size(478, 154)
        Me.CustomNotificationsQueriesDG.TabIndex = 3
        '
        'QueryDGC
        '
        Me.QueryDGC.DataPropertyName = "Value"
        Me.QueryDGC.HeaderText = "Query"
        Me.QueryDGC.Name = "QueryDGC"
        '
        'SubscribeToNotificationsCbx
        '
        Me.SubscribeToNotificationsCbx.AutoSize = True
        Me.SubscribeToNotificationsCbx.Dock = System.Windows.Forms.DockStyle.Top
        Me.SubscribeToNotificationsCbx.Location = New System.Drawing.Point(10, 33)
        Me.SubscribeToNotificationsCbx.Name = "SubscribeToNotificationsCbx"
        Me.SubscribeToNotificationsCbx.Size = New System.Drawing.Size(494, 17)
        Me.SubscribeToNotificationsCbx.TabIndex = 0
        Me.SubscribeToNotificationsCbx.Text = "Subscribe to Notifications"
        Me.SubscribeToNotificationsCbx.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Teal
        Me.Label3.Location = New System.Drawing.Point(10, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.Label3.Size = New System.Drawing.Size(268, 30)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Getting Server Change Notifications"
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "ColumnName"
        Me.DataGridViewTextBoxColumn1.HeaderText = "Column"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 114
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "TableName"
        Me.DataGridViewTextBoxColumn2.HeaderText = "in Table"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 114
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "IDColumnName"
        Me.DataGridViewTextBoxColumn3.HeaderText = "Table's ID Column"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 114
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
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "Value"
        Me.DataGridViewTextBoxColumn9.HeaderText = "Query"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.Width = 332
        '
        'ColumnDGC
        '
        Me.ColumnDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColumnDGC.DataPropertyName = "ColumnName"
        Me.ColumnDGC.FillWeight = 71.06602!
        Me.ColumnDGC.HeaderText = "Column"
        Me.ColumnDGC.Name = "ColumnDGC"
        Me.ColumnDGC.ToolTipText = "The name of the editable column in the loaded View"
        Me.ColumnDGC.Width = 67
        '
        'TargetDGC
        '
        Me.TargetDGC.DataPropertyName = "OverrideTargetColumnName"
        Me.TargetDGC.HeaderText = "Target"
        Me.TargetDGC.Name = "TargetDGC"
        Me.TargetDGC.ToolTipText = "The name of the column in the target Table" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Default is the same as the Colu" & _
    "mnName"
        '
        'TableDGC
        '
        Me.TableDGC.DataPropertyName = "TableName"
        Me.TableDGC.FillWeight = 123.5014!
        Me.TableDGC.HeaderText = "Table"
        Me.TableDGC.Name = "TableDGC"
        Me.TableDGC.ToolTipText = "The name of the Table to update on the server" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Use fully qualified na" & _
    "me to avoid conflicts"
        '
        'ColumnNameDGC
        '
        Me.ColumnNameDGC.DataPropertyName = "IDColumnsNames"
        Me.ColumnNameDGC.FillWeight = 123.5014!
        Me.ColumnNameDGC.HeaderText = "ID Column(s)"
        Me.ColumnNameDGC.Name = "ColumnNameDGC"
        Me.ColumnNameDGC.ToolTipText = "The name(s) of the columns to use to identify row(s) to update" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Use c" & _
    "omma delimited names for composite keys"
        '
        'AllowedValuesDGC
        '
        Me.AllowedValuesDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.AllowedValuesDGC.DataPropertyName = "ValuesCount"
        DataGridViewCellStyle21.Format = "Explicit (0);SQL Query;<Any>"
        Me.AllowedValuesDGC.DefaultCellStyle = DataGridViewCellStyle21
        Me.AllowedValuesDGC.HeaderText = "Values"
        Me.AllowedValuesDGC.LinkColor = System.Drawing.Color.Teal
        Me.AllowedValuesDGC.Name = "AllowedValuesDGC"
        Me.AllowedValuesDGC.ReadOnly = True
        Me.AllowedValuesDGC.Text = ""
        Me.AllowedValuesDGC.ToolTipText = "Set the Allowed Values for that column"
        Me.AllowedValuesDGC.Width = 45
        '
        'CustomQueryDGC
        '
        Me.CustomQueryDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.CustomQueryDGC.DataPropertyName = "CustomQueryInfo"
        Me.CustomQueryDGC.HeaderText = "Script"
        Me.CustomQueryDGC.LinkColor = System.Drawing.Color.Teal
        Me.CustomQueryDGC.Name = "CustomQueryDGC"
        Me.CustomQueryDGC.ReadOnly = True
        Me.CustomQueryDGC.ToolTipText = "Define a custom update T-SQL script"
        Me.CustomQueryDGC.Width = 41
        '
        'SqlViewControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ConfigurationTC)
        Me.Name = "SqlViewControl"
        Me.Size = New System.Drawing.Size(654, 458)
        Me.ConfigurationTC.ResumeLayout(False)
        Me.Read_Page.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.HelpPnl.ResumeLayout(False)
        Me.HelpPnl.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Write_Page.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.InfoPnl2.ResumeLayout(False)
        Me.InfoPnl2.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnsDG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AdvancedPage.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.InfoPnl3.ResumeLayout(False)
        Me.InfoPnl3.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel3.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ActionsDG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ActionTS.ResumeLayout(False)
        Me.ActionTS.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.NotificationsTLP.ResumeLayout(False)
        Me.NotificationsTLP.PerformLayout()
        CType(Me.CustomNotificationsQueriesDG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ConfigurationTC As System.Windows.Forms.TabControl
    Friend WithEvents Read_Page As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SelectQueryTB As DalbeTra.Api.Gui.TextBoxCue
    Friend WithEvents TestQueryBtn As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Write_Page As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ColumnsDG As DalbeTra.Api.Gui.DalbeTraGridView
    Friend WithEvents AdvancedPage As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ActionsDG As DalbeTra.Api.Gui.DalbeTraGridView
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents NotificationsFromCustomQueriesRBtn As System.Windows.Forms.RadioButton
    Friend WithEvents NotificationsFromSelectQueryRBtn As System.Windows.Forms.RadioButton
    Friend WithEvents SubscribeToNotificationsCbx As System.Windows.Forms.CheckBox
    Friend WithEvents NotificationsTLP As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CustomNotificationsQueriesDG As System.Windows.Forms.DataGridView
    Friend WithEvents QueryDGC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TestNotificationsBtn As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PermissionsBtn As System.Windows.Forms.Button
    Friend WithEvents ActionTS As System.Windows.Forms.ToolStrip
    Friend WithEvents NewActionBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents EditActionBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents DeleteBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents UpBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents DownBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents ActionableNameDGC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ActionableActionTypeDGC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ActionableCommandDGC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DefaultDGC As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents HelpPnl As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents InfoPnl2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents InfoPnl3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents ObjectBrowserLlbl As LinkLabel
    Friend WithEvents HelpLlbl As LinkLabel
    Friend WithEvents OpenInSqlEditorLlbl As LinkLabel
    Friend WithEvents ColumnDGC As DataGridViewTextBoxColumn
    Friend WithEvents TargetDGC As DataGridViewTextBoxColumn
    Friend WithEvents TableDGC As DataGridViewTextBoxColumn
    Friend WithEvents ColumnNameDGC As DataGridViewTextBoxColumn
    Friend WithEvents AllowedValuesDGC As DataGridViewLinkColumn
    Friend WithEvents CustomQueryDGC As DataGridViewLinkColumn
End Class
