<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SqlStandardActionUF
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.FilterPnl = New System.Windows.Forms.TableLayoutPanel()
        Me.CloseSearchPnlBtn = New DalbeTra.Api.Gui.HoverButton()
        Me.FilterTb = New DalbeTra.Api.Gui.TextBoxCue()
        Me.QueryTB = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TargetLbx = New System.Windows.Forms.ListBox()
        Me.CommandCB = New System.Windows.Forms.ComboBox()
        Me.FindBtn = New System.Windows.Forms.Button()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.RefreshBtn = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FilterPnl.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.FilterPnl, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.QueryTB, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TargetLbx, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.CommandCB, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.FindBtn, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(10)
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(388, 429)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'FilterPnl
        '
        Me.FilterPnl.AutoSize = True
        Me.FilterPnl.BackColor = System.Drawing.Color.AliceBlue
        Me.FilterPnl.ColumnCount = 2
        Me.TableLayoutPanel1.SetColumnSpan(Me.FilterPnl, 2)
        Me.FilterPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FilterPnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FilterPnl.Controls.Add(Me.CloseSearchPnlBtn, 0, 0)
        Me.FilterPnl.Controls.Add(Me.FilterTb, 0, 0)
        Me.FilterPnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.FilterPnl.Location = New System.Drawing.Point(10, 44)
        Me.FilterPnl.Margin = New System.Windows.Forms.Padding(0)
        Me.FilterPnl.Name = "FilterPnl"
        Me.FilterPnl.Padding = New System.Windows.Forms.Padding(5, 5, 5, 6)
        Me.FilterPnl.RowCount = 1
        Me.FilterPnl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FilterPnl.Size = New System.Drawing.Size(368, 37)
        Me.FilterPnl.TabIndex = 16
        Me.FilterPnl.Visible = False
        '
        'CloseSearchPnlBtn
        '
        Me.CloseSearchPnlBtn.BackgroundImage = My.Resources.Resources.Close_Information
        Me.CloseSearchPnlBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.CloseSearchPnlBtn.FlatAppearance.BorderColor = System.Drawing.Color.AliceBlue
        Me.CloseSearchPnlBtn.FlatAppearance.BorderSize = 0
        Me.CloseSearchPnlBtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.AliceBlue
        Me.CloseSearchPnlBtn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.AliceBlue
        Me.CloseSearchPnlBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CloseSearchPnlBtn.ForeColor = System.Drawing.Color.Teal
        Me.CloseSearchPnlBtn.HoverImage = My.Resources.Resources.Close_Information_hover
        Me.CloseSearchPnlBtn.Location = New System.Drawing.Point(344, 10)
        Me.CloseSearchPnlBtn.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.CloseSearchPnlBtn.Name = "CloseSearchPnlBtn"
        Me.CloseSearchPnlBtn.Size = New System.Drawing.Size(16, 16)
        Me.CloseSearchPnlBtn.StandardImage = My.Resources.Resources.Close_Information
        Me.CloseSearchPnlBtn.SyncFlatAppearanceBackColors = True
        Me.CloseSearchPnlBtn.TabIndex = 18
        Me.CloseSearchPnlBtn.UseVisualStyleBackColor = False
        '
        'FilterTb
        '
        Me.FilterTb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FilterTb.ForeColor = System.Drawing.Color.Teal
        Me.FilterTb.Location = New System.Drawing.Point(8, 8)
        Me.FilterTb.Name = "FilterTb"
        Me.FilterTb.PlaceHolder = "Search tables..."
        Me.FilterTb.Size = New System.Drawing.Size(330, 20)
        Me.FilterTb.TabIndex = 14
        '
        'QueryTB
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.QueryTB, 2)
        Me.QueryTB.Dock = System.Windows.Forms.DockStyle.Top
        Me.QueryTB.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.QueryTB.Location = New System.Drawing.Point(13, 278)
        Me.QueryTB.Multiline = True
        Me.QueryTB.Name = "QueryTB"
        Me.QueryTB.ReadOnly = True
        Me.QueryTB.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.QueryTB.Size = New System.Drawing.Size(362, 138)
        Me.QueryTB.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label3, 2)
        Me.Label3.Location = New System.Drawing.Point(13, 249)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(0, 10, 0, 3)
        Me.Label3.Size = New System.Drawing.Size(76, 26)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Query Preview"
        '
        'TargetLbx
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.TargetLbx, 2)
        Me.TargetLbx.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TargetLbx.FormattingEnabled = True
        Me.TargetLbx.IntegralHeight = False
        Me.TargetLbx.Location = New System.Drawing.Point(10, 81)
        Me.TargetLbx.Margin = New System.Windows.Forms.Padding(0)
        Me.TargetLbx.Name = "TargetLbx"
        Me.TargetLbx.Size = New System.Drawing.Size(368, 168)
        Me.TargetLbx.TabIndex = 2
        '
        'CommandCB
        '
        Me.CommandCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CommandCB.FormattingEnabled = True
        Me.CommandCB.Location = New System.Drawing.Point(10, 13)
        Me.CommandCB.Margin = New System.Windows.Forms.Padding(0, 3, 3, 10)
        Me.CommandCB.Name = "CommandCB"
        Me.CommandCB.Size = New System.Drawing.Size(160, 21)
        Me.CommandCB.TabIndex = 1
        '
        'FindBtn
        '
        Me.FindBtn.BackgroundImage = My.Resources.Resources.Find
        Me.FindBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.FindBtn.Dock = System.Windows.Forms.DockStyle.Right
        Me.FindBtn.FlatAppearance.BorderSize = 0
        Me.FindBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.FindBtn.Location = New System.Drawing.Point(352, 13)
        Me.FindBtn.MaximumSize = New System.Drawing.Size(23, 23)
        Me.FindBtn.Name = "FindBtn"
        Me.FindBtn.Size = New System.Drawing.Size(23, 23)
        Me.FindBtn.TabIndex = 17
        Me.FindBtn.UseVisualStyleBackColor = True
        '
        'CancelBtn
        '
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Location = New System.Drawing.Point(305, 8)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 0
        Me.CancelBtn.Text = "&Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'OKBtn
        '
        Me.OKBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBtn.Location = New System.Drawing.Point(224, 8)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 1
        Me.OKBtn.Text = "&Use"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.CancelBtn, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.RefreshBtn, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.OKBtn, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 429)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.Padding = New System.Windows.Forms.Padding(5)
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(388, 39)
        Me.TableLayoutPanel2.TabIndex = 8
        '
        'RefreshBtn
        '
        Me.RefreshBtn.Location = New System.Drawing.Point(8, 8)
        Me.RefreshBtn.Name = "RefreshBtn"
        Me.RefreshBtn.Size = New System.Drawing.Size(75, 23)
        Me.RefreshBtn.TabIndex = 7
        Me.RefreshBtn.Text = "&Refresh"
        Me.RefreshBtn.UseVisualStyleBackColor = True
        '
        'SqlStandardActionUF
        '
        Me.AcceptButton = Me.OKBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(388, 468)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Icon = My.Resources.Resources.DalbeTra
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SqlStandardActionUF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Standard Command"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.FilterPnl.ResumeLayout(False)
        Me.FilterPnl.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CommandCB As System.Windows.Forms.ComboBox
    Friend WithEvents TargetLbx As System.Windows.Forms.ListBox
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents QueryTB As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents RefreshBtn As System.Windows.Forms.Button
    Friend WithEvents FilterPnl As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CloseSearchPnlBtn As DalbeTra.Api.Gui.HoverButton
    Friend WithEvents FilterTb As DalbeTra.Api.Gui.TextBoxCue
    Friend WithEvents FindBtn As System.Windows.Forms.Button
End Class
