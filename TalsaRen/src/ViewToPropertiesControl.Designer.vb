<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ViewToPropertiesControl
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
        Me.components = New System.ComponentModel.Container()
        Me.MainTT = New System.Windows.Forms.ToolTip(Me.components)
        Me.MainTLC = New DalbeTra.Api.Gui.TablessControl()
        Me.GeneralTP = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.MergeModeCB = New System.Windows.Forms.ComboBox()
        Me.CategoryNameTB = New System.Windows.Forms.TextBox()
        Me.CleanBtn = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PropertiesTP = New System.Windows.Forms.TabPage()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.AvailableFieldsCbx = New System.Windows.Forms.CheckedListBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SelectToggleBtn = New System.Windows.Forms.LinkLabel()
        Me.SelectedFieldsCbx = New System.Windows.Forms.ListBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.DownBtn = New System.Windows.Forms.Button()
        Me.UpBtn = New System.Windows.Forms.Button()
        Me.DeleteBtn = New System.Windows.Forms.Button()
        Me.OptionsTP = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OnlyTopLevelCbx = New System.Windows.Forms.CheckBox()
        Me.TextDateTransferCBx = New System.Windows.Forms.CheckBox()
        Me.ThrowExCBx = New System.Windows.Forms.CheckBox()
        Me.DateFormatCB = New System.Windows.Forms.ComboBox()
        Me.SampleLabel = New System.Windows.Forms.Label()
        Me.LocationTP = New System.Windows.Forms.TabPage()
        Me.LocationML = New DalbeTra.Api.Gui.MenuLocationUC()
        Me.MainTCT = New DalbeTra.Api.Gui.TablessControlTree()
        Me.MainTLC.SuspendLayout()
        Me.GeneralTP.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.PropertiesTP.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.OptionsTP.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.LocationTP.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainTLC
        '
        Me.MainTLC.Controls.Add(Me.GeneralTP)
        Me.MainTLC.Controls.Add(Me.PropertiesTP)
        Me.MainTLC.Controls.Add(Me.OptionsTP)
        Me.MainTLC.Controls.Add(Me.LocationTP)
        Me.MainTLC.DesignModeHideTab = False
        Me.MainTLC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainTLC.Location = New System.Drawing.Point(121, 0)
        Me.MainTLC.Margin = New System.Windows.Forms.Padding(0)
        Me.MainTLC.Name = "MainTLC"
        Me.MainTLC.SelectedIndex = 0
        Me.MainTLC.Size = New System.Drawing.Size(588, 466)
        Me.MainTLC.TabIndex = 12
        '
        'GeneralTP
        '
        Me.GeneralTP.BackColor = System.Drawing.SystemColors.Window
        Me.GeneralTP.Controls.Add(Me.TableLayoutPanel4)
        Me.GeneralTP.Location = New System.Drawing.Point(4, 22)
        Me.GeneralTP.Name = "GeneralTP"
        Me.GeneralTP.Padding = New System.Windows.Forms.Padding(10)
        Me.GeneralTP.Size = New System.Drawing.Size(580, 440)
        Me.GeneralTP.TabIndex = 0
        Me.GeneralTP.Text = "General"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.MergeModeCB, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.CategoryNameTB, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.CleanBtn, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label5, 0, 1)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(10, 10)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 3
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(560, 87)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'MergeModeCB
        '
        Me.MergeModeCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MergeModeCB.FormattingEnabled = True
        Me.MergeModeCB.Location = New System.Drawing.Point(121, 34)
        Me.MergeModeCB.Margin = New System.Windows.Forms.Padding(3, 8, 3, 3)
        Me.MergeModeCB.Name = "MergeModeCB"
        Me.MergeModeCB.Size = New System.Drawing.Size(134, 21)
        Me.MergeModeCB.TabIndex = 14
        Me.MainTT.SetToolTip(Me.MergeModeCB, "The resolution method when the tab already exists")
        '
        'CategoryNameTB
        '
        Me.CategoryNameTB.Location = New System.Drawing.Point(121, 3)
        Me.CategoryNameTB.MaximumSize = New System.Drawing.Size(200, 50)
        Me.CategoryNameTB.Name = "CategoryNameTB"
        Me.CategoryNameTB.Size = New System.Drawing.Size(174, 20)
        Me.CategoryNameTB.TabIndex = 12
        Me.MainTT.SetToolTip(Me.CategoryNameTB, "The name of the Tab in Navisworks Properties panel")
        '
        'CleanBtn
        '
        Me.CleanBtn.Location = New System.Drawing.Point(121, 61)
        Me.CleanBtn.Name = "CleanBtn"
        Me.CleanBtn.Size = New System.Drawing.Size(90, 23)
        Me.CleanBtn.TabIndex = 9
        Me.CleanBtn.Text = "Delete Now"
        Me.MainTT.SetToolTip(Me.CleanBtn, "Delete the tab with selected name from all objects in the model." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Note: o" & _
        "nly user added tab can be deleted")
        Me.CleanBtn.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(111, 26)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Transfer to Tab Name"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label5.Location = New System.Drawing.Point(0, 31)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0, 5, 3, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(115, 27)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Resolve Name Conflict"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PropertiesTP
        '
        Me.PropertiesTP.BackColor = System.Drawing.SystemColors.Window
        Me.PropertiesTP.Controls.Add(Me.SplitContainer1)
        Me.PropertiesTP.Location = New System.Drawing.Point(4, 22)
        Me.PropertiesTP.Name = "PropertiesTP"
        Me.PropertiesTP.Padding = New System.Windows.Forms.Padding(10, 3, 10, 10)
        Me.PropertiesTP.Size = New System.Drawing.Size(580, 440)
        Me.PropertiesTP.TabIndex = 1
        Me.PropertiesTP.Text = "Properties"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(10, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.AvailableFieldsCbx)
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SelectedFieldsCbx)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TableLayoutPanel3)
        Me.SplitContainer1.Size = New System.Drawing.Size(560, 427)
        Me.SplitContainer1.SplitterDistance = 270
        Me.SplitContainer1.SplitterWidth = 15
        Me.SplitContainer1.TabIndex = 1
        '
        'AvailableFieldsCbx
        '
        Me.AvailableFieldsCbx.CheckOnClick = True
        Me.AvailableFieldsCbx.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AvailableFieldsCbx.FormattingEnabled = True
        Me.AvailableFieldsCbx.IntegralHeight = False
        Me.AvailableFieldsCbx.Location = New System.Drawing.Point(0, 31)
        Me.AvailableFieldsCbx.Name = "AvailableFieldsCbx"
        Me.AvailableFieldsCbx.Size = New System.Drawing.Size(270, 396)
        Me.AvailableFieldsCbx.TabIndex = 1
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.SelectToggleBtn, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(270, 31)
        Me.TableLayoutPanel2.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(0, 3, 0, 15)
        Me.Label3.Size = New System.Drawing.Size(213, 31)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Available Columns"
        '
        'SelectToggleBtn
        '
        Me.SelectToggleBtn.AutoSize = True
        Me.SelectToggleBtn.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.SelectToggleBtn.LinkColor = System.Drawing.Color.Teal
        Me.SelectToggleBtn.Location = New System.Drawing.Point(216, 18)
        Me.SelectToggleBtn.Name = "SelectToggleBtn"
        Me.SelectToggleBtn.Size = New System.Drawing.Size(51, 13)
        Me.SelectToggleBtn.TabIndex = 3
        Me.SelectToggleBtn.TabStop = True
        Me.SelectToggleBtn.Text = "Select All"
        Me.SelectToggleBtn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SelectToggleBtn.VisitedLinkColor = System.Drawing.Color.Teal
        '
        'SelectedFieldsCbx
        '
        Me.SelectedFieldsCbx.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SelectedFieldsCbx.FormattingEnabled = True
        Me.SelectedFieldsCbx.IntegralHeight = False
        Me.SelectedFieldsCbx.Location = New System.Drawing.Point(0, 31)
        Me.SelectedFieldsCbx.Name = "SelectedFieldsCbx"
        Me.SelectedFieldsCbx.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.SelectedFieldsCbx.Size = New System.Drawing.Size(275, 396)
        Me.SelectedFieldsCbx.TabIndex = 2
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.ColumnCount = 4
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.DownBtn, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.UpBtn, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.DeleteBtn, 3, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(275, 31)
        Me.TableLayoutPanel3.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = "Label4"
        Me.Label4.Padding = New System.Windows.Forms.Padding(0, 3, 0, 15)
        Me.Label4.Size = New System.Drawing.Size(209, 31)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Mapped to Model Properties"
        '
        'DownBtn
        '
        Me.DownBtn.BackgroundImage = My.Resources.Resources.Down
        Me.DownBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.DownBtn.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DownBtn.FlatAppearance.BorderSize = 0
        Me.DownBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DownBtn.Location = New System.Drawing.Point(212, 15)
        Me.DownBtn.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.DownBtn.Name = "DownBtn"
        Me.DownBtn.Size = New System.Drawing.Size(16, 16)
        Me.DownBtn.TabIndex = 4
        Me.DownBtn.UseVisualStyleBackColor = True
        '
        'UpBtn
        '
        Me.UpBtn.BackgroundImage = My.Resources.Resources.Up
        Me.UpBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.UpBtn.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UpBtn.FlatAppearance.BorderSize = 0
        Me.UpBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.UpBtn.Location = New System.Drawing.Point(234, 15)
        Me.UpBtn.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.UpBtn.Name = "UpBtn"
        Me.UpBtn.Size = New System.Drawing.Size(16, 16)
        Me.UpBtn.TabIndex = 5
        Me.UpBtn.UseVisualStyleBackColor = True
        '
        'DeleteBtn
        '
        Me.DeleteBtn.BackgroundImage = My.Resources.Resources.Delete
        Me.DeleteBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.DeleteBtn.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DeleteBtn.FlatAppearance.BorderSize = 0
        Me.DeleteBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DeleteBtn.Location = New System.Drawing.Point(256, 15)
        Me.DeleteBtn.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.DeleteBtn.Name = "DeleteBtn"
        Me.DeleteBtn.Size = New System.Drawing.Size(16, 16)
        Me.DeleteBtn.TabIndex = 6
        Me.DeleteBtn.UseVisualStyleBackColor = True
        '
        'OptionsTP
        '
        Me.OptionsTP.BackColor = System.Drawing.SystemColors.Window
        Me.OptionsTP.Controls.Add(Me.TableLayoutPanel1)
        Me.OptionsTP.Location = New System.Drawing.Point(4, 22)
        Me.OptionsTP.Name = "OptionsTP"
        Me.OptionsTP.Padding = New System.Windows.Forms.Padding(10)
        Me.OptionsTP.Size = New System.Drawing.Size(580, 440)
        Me.OptionsTP.TabIndex = 2
        Me.OptionsTP.Text = "Options"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TextDateTransferCBx, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.OnlyTopLevelCbx, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ThrowExCBx, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.DateFormatCB, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.SampleLabel, 1, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(10, 10)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(560, 392)
        Me.TableLayoutPanel1.TabIndex = 10
        '
        'OnlyTopLevelCbx
        '
        Me.OnlyTopLevelCbx.AutoSize = True
        Me.OnlyTopLevelCbx.Checked = True
        Me.OnlyTopLevelCbx.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TableLayoutPanel1.SetColumnSpan(Me.OnlyTopLevelCbx, 2)
        Me.OnlyTopLevelCbx.Location = New System.Drawing.Point(0, 37)
        Me.OnlyTopLevelCbx.Margin = New System.Windows.Forms.Padding(0, 10, 0, 10)
        Me.OnlyTopLevelCbx.Name = "OnlyTopLevelCbx"
        Me.OnlyTopLevelCbx.Size = New System.Drawing.Size(234, 17)
        Me.OnlyTopLevelCbx.TabIndex = 2
        Me.OnlyTopLevelCbx.Text = "Transfer Properties for top level Objects only"
        Me.MainTT.SetToolTip(Me.OnlyTopLevelCbx, "Set whether to set the properties on the object with a" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "direct match onl" & _
        "y, or on all child nodes in the tree as well")
        Me.OnlyTopLevelCbx.UseVisualStyleBackColor = True
        '
        'TextDateTransferCBx
        '
        Me.TextDateTransferCBx.AutoSize = True
        Me.TextDateTransferCBx.Location = New System.Drawing.Point(0, 74)
        Me.TextDateTransferCBx.Margin = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.TextDateTransferCBx.Name = "TextDateTransferCBx"
        Me.TextDateTransferCBx.Size = New System.Drawing.Size(134, 17)
        Me.TextDateTransferCBx.TabIndex = 14
        Me.TextDateTransferCBx.Text = "Transfer Dates as Text"
        Me.MainTT.SetToolTip(Me.TextDateTransferCBx, "Format date as text with custom format")
        Me.TextDateTransferCBx.UseVisualStyleBackColor = True
        '
        'ThrowExCBx
        '
        Me.ThrowExCBx.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.ThrowExCBx, 2)
        Me.ThrowExCBx.Location = New System.Drawing.Point(0, 0)
        Me.ThrowExCBx.Margin = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.ThrowExCBx.Name = "ThrowExCBx"
        Me.ThrowExCBx.Size = New System.Drawing.Size(236, 17)
        Me.ThrowExCBx.TabIndex = 13
        Me.ThrowExCBx.Text = "Terminate the Transfer when an error occurs"
        Me.MainTT.SetToolTip(Me.ThrowExCBx, "Whether the transfer should terminate or continue" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "with other items after an er" & _
        "ror occurs or termin")
        Me.ThrowExCBx.UseVisualStyleBackColor = True
        '
        'DateFormatCB
        '
        Me.DateFormatCB.FormattingEnabled = True
        Me.DateFormatCB.Location = New System.Drawing.Point(137, 71)
        Me.DateFormatCB.Margin = New System.Windows.Forms.Padding(3, 7, 0, 3)
        Me.DateFormatCB.Name = "DateFormatCB"
        Me.DateFormatCB.Size = New System.Drawing.Size(207, 21)
        Me.DateFormatCB.TabIndex = 15
        '
        'SampleLabel
        '
        Me.SampleLabel.AutoSize = True
        Me.SampleLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.SampleLabel.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.SampleLabel.Location = New System.Drawing.Point(137, 97)
        Me.SampleLabel.Margin = New System.Windows.Forms.Padding(3, 2, 25, 5)
        Me.SampleLabel.Name = "SampleLabel"
        Me.SampleLabel.Size = New System.Drawing.Size(398, 13)
        Me.SampleLabel.TabIndex = 16
        Me.SampleLabel.Text = "<Sample>"
        Me.SampleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LocationTP
        '
        Me.LocationTP.BackColor = System.Drawing.SystemColors.Window
        Me.LocationTP.Controls.Add(Me.LocationML)
        Me.LocationTP.Location = New System.Drawing.Point(4, 22)
        Me.LocationTP.Name = "LocationTP"
        Me.LocationTP.Padding = New System.Windows.Forms.Padding(10)
        Me.LocationTP.Size = New System.Drawing.Size(580, 440)
        Me.LocationTP.TabIndex = 3
        Me.LocationTP.Text = "Menu Location"
        '
        'LocationML
        '
        Me.LocationML.AutoSize = True
        Me.LocationML.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.LocationML.Dock = System.Windows.Forms.DockStyle.Top
        Me.LocationML.Location = New System.Drawing.Point(10, 10)
        Me.LocationML.Name = "LocationML"
        Me.LocationML.Size = New System.Drawing.Size(560, 23)
        Me.LocationML.TabIndex = 4
        '
        'MainTCT
        '
        Me.MainTCT.BackColor = System.Drawing.SystemColors.Control
        Me.MainTCT.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.MainTCT.Dock = System.Windows.Forms.DockStyle.Left
        Me.MainTCT.DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawAll
        Me.MainTCT.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.MainTCT.HighlightSelection = True
        Me.MainTCT.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MainTCT.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.MainTCT.ItemHeight = 30
        Me.MainTCT.LinkedTabControl = Me.MainTLC
        Me.MainTCT.Location = New System.Drawing.Point(0, 0)
        Me.MainTCT.Name = "MainTCT"
        Me.MainTCT.RightClickedColor = System.Drawing.Color.AliceBlue
        Me.MainTCT.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MainTCT.Size = New System.Drawing.Size(121, 466)
        Me.MainTCT.TabIndex = 11
        Me.MainTCT.UseExplorerTheme = True
        '
        'ViewToPropertiesControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.MainTLC)
        Me.Controls.Add(Me.MainTCT)
        Me.Name = "ViewToPropertiesControl"
        Me.Size = New System.Drawing.Size(709, 466)
        Me.MainTLC.ResumeLayout(False)
        Me.GeneralTP.ResumeLayout(False)
        Me.GeneralTP.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.PropertiesTP.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.OptionsTP.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.LocationTP.ResumeLayout(False)
        Me.LocationTP.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CleanBtn As System.Windows.Forms.Button
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents AvailableFieldsCbx As System.Windows.Forms.CheckedListBox
    Friend WithEvents SelectedFieldsCbx As System.Windows.Forms.ListBox
    Friend WithEvents OnlyTopLevelCbx As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ThrowExCBx As System.Windows.Forms.CheckBox
    Friend WithEvents TextDateTransferCBx As System.Windows.Forms.CheckBox
    Friend WithEvents DateFormatCB As System.Windows.Forms.ComboBox
    Friend WithEvents SampleLabel As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CategoryNameTB As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents MergeModeCB As System.Windows.Forms.ComboBox
    Friend WithEvents MainTT As System.Windows.Forms.ToolTip
    Friend WithEvents SelectToggleBtn As System.Windows.Forms.LinkLabel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DownBtn As System.Windows.Forms.Button
    Friend WithEvents UpBtn As System.Windows.Forms.Button
    Friend WithEvents DeleteBtn As System.Windows.Forms.Button
    Friend WithEvents MainTCT As DalbeTra.Api.Gui.TablessControlTree
    Friend WithEvents MainTLC As DalbeTra.Api.Gui.TablessControl
    Friend WithEvents GeneralTP As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PropertiesTP As System.Windows.Forms.TabPage
    Friend WithEvents OptionsTP As System.Windows.Forms.TabPage
    Friend WithEvents LocationTP As System.Windows.Forms.TabPage
    Friend WithEvents LocationML As DalbeTra.Api.Gui.MenuLocationUC

End Class
