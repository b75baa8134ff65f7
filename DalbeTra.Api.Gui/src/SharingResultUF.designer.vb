Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SharingResultUF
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SharingResultUF))
        Me.UrlTB = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.MainTT = New System.Windows.Forms.ToolTip(Me.components)
        Me.CopyBtn = New System.Windows.Forms.Button()
        Me.ShareBtn = New System.Windows.Forms.Button()
        Me.OpenBtn = New System.Windows.Forms.Button()
        Me.LinkBtn = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'UrlTB
        '
        Me.UrlTB.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.UrlTB.Dock = System.Windows.Forms.DockStyle.Top
        Me.UrlTB.Location = New System.Drawing.Point(13, 13)
        Me.UrlTB.Margin = New System.Windows.Forms.Padding(3, 4, 10, 4)
        Me.UrlTB.Name = "UrlTB"
        Me.UrlTB.ReadOnly = True
        Me.UrlTB.Size = New System.Drawing.Size(346, 13)
        Me.UrlTB.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(35, 59)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(371, 42)
        Me.Panel1.TabIndex = 1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.UrlTB, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(369, 40)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'MainTT
        '
        '
        'CopyBtn
        '
        Me.CopyBtn.BackColor = System.Drawing.SystemColors.Window
        Me.CopyBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.CopyBtn.Dock = System.Windows.Forms.DockStyle.Top
        Me.CopyBtn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.CopyBtn.FlatAppearance.BorderSize = 0
        Me.CopyBtn.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Window
        Me.CopyBtn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CopyBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CopyBtn.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CopyBtn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(183, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(41, Byte), Integer))
        Me.CopyBtn.Image = Global.My.Resources.Resources.Copy_Orange
        Me.CopyBtn.Location = New System.Drawing.Point(556, 59)
        Me.CopyBtn.Margin = New System.Windows.Forms.Padding(0)
        Me.CopyBtn.Name = "CopyBtn"
        Me.CopyBtn.Size = New System.Drawing.Size(50, 42)
        Me.CopyBtn.TabIndex = 1
        Me.CopyBtn.Text = vbCrLf & "Copy"
        Me.CopyBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.MainTT.SetToolTip(Me.CopyBtn, "Copy the address to the Clipboard" &
                Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(so you can... paste it somewhere?)")
        Me.CopyBtn.UseVisualStyleBackColor = False
        '
        'ShareBtn
        '
        Me.ShareBtn.BackColor = System.Drawing.SystemColors.Window
        Me.ShareBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ShareBtn.Dock = System.Windows.Forms.DockStyle.Top
        Me.ShareBtn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.ShareBtn.FlatAppearance.BorderSize = 0
        Me.ShareBtn.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Window
        Me.ShareBtn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ShareBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ShareBtn.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ShareBtn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(183, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(41, Byte), Integer))
        Me.ShareBtn.Image = Global.My.Resources.Resources.Share_Orange
        Me.ShareBtn.Location = New System.Drawing.Point(506, 59)
        Me.ShareBtn.Margin = New System.Windows.Forms.Padding(0)
        Me.ShareBtn.Name = "ShareBtn"
        Me.ShareBtn.Size = New System.Drawing.Size(50, 42)
        Me.ShareBtn.TabIndex = 1
        Me.ShareBtn.Text = vbCrLf & "Share"
        Me.ShareBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.MainTT.SetToolTip(Me.ShareBtn, "Create a draft email in your favourite Mailbox" &
                Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(but you send it)")
        Me.ShareBtn.UseVisualStyleBackColor = False
        '
        'OpenBtn
        '
        Me.OpenBtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(183, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(41, Byte), Integer))
        Me.OpenBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.OpenBtn.Dock = System.Windows.Forms.DockStyle.Top
        Me.OpenBtn.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(183, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(41, Byte), Integer))
        Me.OpenBtn.FlatAppearance.BorderSize = 0
        Me.OpenBtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(183, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(41, Byte), Integer))
        Me.OpenBtn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(43, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.OpenBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OpenBtn.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OpenBtn.ForeColor = System.Drawing.Color.White
        Me.OpenBtn.Image = Global.My.Resources.Resources.Open_White
        Me.OpenBtn.Location = New System.Drawing.Point(406, 59)
        Me.OpenBtn.Margin = New System.Windows.Forms.Padding(0)
        Me.OpenBtn.Name = "OpenBtn"
        Me.OpenBtn.Size = New System.Drawing.Size(50, 42)
        Me.OpenBtn.TabIndex = 1
        Me.OpenBtn.Text = vbCrLf & "Open"
        Me.OpenBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.MainTT.SetToolTip(Me.OpenBtn, "Open your new Web App")
        Me.OpenBtn.UseVisualStyleBackColor = False
        '
        'LinkBtn
        '
        Me.LinkBtn.BackColor = System.Drawing.SystemColors.Window
        Me.LinkBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.LinkBtn.Dock = System.Windows.Forms.DockStyle.Top
        Me.LinkBtn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.LinkBtn.FlatAppearance.BorderSize = 0
        Me.LinkBtn.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Window
        Me.LinkBtn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LinkBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LinkBtn.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkBtn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(183, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(41, Byte), Integer))
        Me.LinkBtn.Image = Global.My.Resources.Resources.Share_Link
        Me.LinkBtn.Location = New System.Drawing.Point(456, 59)
        Me.LinkBtn.Margin = New System.Windows.Forms.Padding(0)
        Me.LinkBtn.Name = "LinkBtn"
        Me.LinkBtn.Size = New System.Drawing.Size(50, 42)
        Me.LinkBtn.TabIndex = 1
        Me.LinkBtn.Text = vbCrLf & "Link"
        Me.LinkBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.MainTT.SetToolTip(Me.LinkBtn, "Link the published data back into" &
                Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "your Project as a new Data Source")
        Me.LinkBtn.UseVisualStyleBackColor = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.CopyBtn, 4, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.OpenBtn, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.LinkBtn, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.ShareBtn, 3, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.Padding = New System.Windows.Forms.Padding(35)
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(641, 161)
        Me.TableLayoutPanel2.TabIndex = 2
        '
        'SharingResultUF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(641, 161)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SharingResultUF"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Web App Ready"
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UrlTB As TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CopyBtn As Button
    Friend WithEvents ShareBtn As Button
    Friend WithEvents MainTT As System.Windows.Forms.ToolTip
    Friend WithEvents OpenBtn As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents LinkBtn As Button
End Class
End Namespace
