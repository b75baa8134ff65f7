<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SiteSenseSourceControl
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SiteSenseUrlCB = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LoginPasswordRBtn = New System.Windows.Forms.RadioButton()
        Me.LoginTB = New System.Windows.Forms.TextBox()
        Me.PasswordTB = New System.Windows.Forms.TextBox()
        Me.LoginLbl = New System.Windows.Forms.Label()
        Me.PasswordLbl = New System.Windows.Forms.Label()
        Me.KeyTB = New System.Windows.Forms.TextBox()
        Me.ByKeyRBtn = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.SiteSenseUrlCB, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LoginPasswordRBtn, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LoginTB, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.PasswordTB, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.LoginLbl, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.PasswordLbl, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.KeyTB, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ByKeyRBtn, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(404, 163)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 27)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Site Sense Url"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SiteSenseUrlCB
        '
        Me.SiteSenseUrlCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SiteSenseUrlCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SiteSenseUrlCB.FormattingEnabled = True
        Me.SiteSenseUrlCB.Items.AddRange(New Object() {"https://www.sitesenseweb.com", "https://www.sitesense.me.uk", "https://www.sitesense.net.au"})
        Me.SiteSenseUrlCB.Location = New System.Drawing.Point(84, 3)
        Me.SiteSenseUrlCB.Name = "SiteSenseUrlCB"
        Me.SiteSenseUrlCB.Size = New System.Drawing.Size(317, 21)
        Me.SiteSenseUrlCB.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(3, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(0, 7, 0, 7)
        Me.Label2.Size = New System.Drawing.Size(75, 27)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Authentication"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LoginPasswordRBtn
        '
        Me.LoginPasswordRBtn.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.LoginPasswordRBtn, 2)
        Me.LoginPasswordRBtn.Location = New System.Drawing.Point(15, 83)
        Me.LoginPasswordRBtn.Margin = New System.Windows.Forms.Padding(15, 3, 3, 3)
        Me.LoginPasswordRBtn.Name = "LoginPasswordRBtn"
        Me.LoginPasswordRBtn.Size = New System.Drawing.Size(109, 17)
        Me.LoginPasswordRBtn.TabIndex = 3
        Me.LoginPasswordRBtn.Text = "Login && Password"
        Me.LoginPasswordRBtn.UseVisualStyleBackColor = True
        '
        'LoginTB
        '
        Me.LoginTB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LoginTB.Location = New System.Drawing.Point(84, 106)
        Me.LoginTB.Name = "LoginTB"
        Me.LoginTB.Size = New System.Drawing.Size(317, 20)
        Me.LoginTB.TabIndex = 4
        '
        'PasswordTB
        '
        Me.PasswordTB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PasswordTB.Location = New System.Drawing.Point(84, 132)
        Me.PasswordTB.Name = "PasswordTB"
        Me.PasswordTB.Size = New System.Drawing.Size(317, 20)
        Me.PasswordTB.TabIndex = 5
        Me.PasswordTB.UseSystemPasswordChar = True
        '
        'LoginLbl
        '
        Me.LoginLbl.AutoSize = True
        Me.LoginLbl.Dock = System.Windows.Forms.DockStyle.Right
        Me.LoginLbl.Location = New System.Drawing.Point(45, 103)
        Me.LoginLbl.Name = "LoginLbl"
        Me.LoginLbl.Size = New System.Drawing.Size(33, 26)
        Me.LoginLbl.TabIndex = 5
        Me.LoginLbl.Text = "Login"
        Me.LoginLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PasswordLbl
        '
        Me.PasswordLbl.AutoSize = True
        Me.PasswordLbl.Dock = System.Windows.Forms.DockStyle.Right
        Me.PasswordLbl.Location = New System.Drawing.Point(25, 129)
        Me.PasswordLbl.Name = "PasswordLbl"
        Me.PasswordLbl.Size = New System.Drawing.Size(53, 26)
        Me.PasswordLbl.TabIndex = 5
        Me.PasswordLbl.Text = "Password"
        Me.PasswordLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'KeyTB
        '
        Me.KeyTB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.KeyTB.Location = New System.Drawing.Point(84, 57)
        Me.KeyTB.Name = "KeyTB"
        Me.KeyTB.Size = New System.Drawing.Size(317, 20)
        Me.KeyTB.TabIndex = 2
        Me.KeyTB.UseSystemPasswordChar = True
        '
        'ByKeyRBtn
        '
        Me.ByKeyRBtn.AutoSize = True
        Me.ByKeyRBtn.Checked = True
        Me.ByKeyRBtn.Location = New System.Drawing.Point(15, 57)
        Me.ByKeyRBtn.Margin = New System.Windows.Forms.Padding(15, 3, 3, 3)
        Me.ByKeyRBtn.Name = "ByKeyRBtn"
        Me.ByKeyRBtn.Size = New System.Drawing.Size(63, 17)
        Me.ByKeyRBtn.TabIndex = 1
        Me.ByKeyRBtn.TabStop = True
        Me.ByKeyRBtn.Text = "API Key"
        Me.ByKeyRBtn.UseVisualStyleBackColor = True
        '
        'SiteSenseSourceControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "SiteSenseSourceControl"
        Me.Size = New System.Drawing.Size(404, 163)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ByKeyRBtn As System.Windows.Forms.RadioButton
    Friend WithEvents LoginPasswordRBtn As System.Windows.Forms.RadioButton
    Friend WithEvents LoginLbl As System.Windows.Forms.Label
    Friend WithEvents PasswordLbl As System.Windows.Forms.Label
    Friend WithEvents SiteSenseUrlCB As System.Windows.Forms.ComboBox
    Friend WithEvents LoginTB As System.Windows.Forms.TextBox
    Friend WithEvents PasswordTB As System.Windows.Forms.TextBox
    Friend WithEvents KeyTB As System.Windows.Forms.TextBox

End Class
