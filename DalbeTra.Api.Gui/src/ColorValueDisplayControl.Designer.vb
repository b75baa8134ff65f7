Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ColorValueDisplayControl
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
        Me.ColorControl = New DalbeTra.Api.Gui.TransparentColorControl()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ShowInKeyCbx = New System.Windows.Forms.CheckBox()
        Me.KeyLbl = New System.Windows.Forms.Label()
        Me.ModelLbl = New System.Windows.Forms.Label()
        Me.ShowCBx = New System.Windows.Forms.CheckBox()
        Me.AliasLbl = New System.Windows.Forms.Label()
        Me.KeyAliasTB = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ColorControl
        '
        Me.ColorControl.ARGBColor = System.Drawing.Color.LightGray
        Me.ColorControl.ColorTransparency = 0
        Me.ColorControl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ColorControl.Location = New System.Drawing.Point(0, 13)
        Me.ColorControl.Margin = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.ColorControl.Name = "ColorControl"
        Me.ColorControl.RGBColor = System.Drawing.Color.LightGray
        Me.ColorControl.Size = New System.Drawing.Size(186, 33)
        Me.ColorControl.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.ShowInKeyCbx, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.AliasLbl, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.KeyLbl, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ColorControl, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ModelLbl, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ShowCBx, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.KeyAliasTB, 3, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(450, 46)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'ShowInKeyCbx
        '
        Me.ShowInKeyCbx.AutoSize = True
        Me.ShowInKeyCbx.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ShowInKeyCbx.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShowInKeyCbx.Location = New System.Drawing.Point(253, 16)
        Me.ShowInKeyCbx.Name = "ShowInKeyCbx"
        Me.ShowInKeyCbx.Size = New System.Drawing.Size(45, 27)
        Me.ShowInKeyCbx.TabIndex = 6
        Me.ShowInKeyCbx.UseVisualStyleBackColor = True
        '
        'KeyLbl
        '
        Me.KeyLbl.AutoSize = True
        Me.KeyLbl.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.KeyLbl.Location = New System.Drawing.Point(257, 0)
        Me.KeyLbl.Margin = New System.Windows.Forms.Padding(7, 0, 7, 0)
        Me.KeyLbl.Name = "KeyLbl"
        Me.KeyLbl.Size = New System.Drawing.Size(37, 13)
        Me.KeyLbl.TabIndex = 2
        Me.KeyLbl.Text = "In Key"
        Me.KeyLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ModelLbl
        '
        Me.ModelLbl.AutoSize = True
        Me.ModelLbl.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ModelLbl.Location = New System.Drawing.Point(199, 0)
        Me.ModelLbl.Name = "ModelLbl"
        Me.ModelLbl.Size = New System.Drawing.Size(48, 13)
        Me.ModelLbl.TabIndex = 1
        Me.ModelLbl.Text = "In Model"
        Me.ModelLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ShowCBx
        '
        Me.ShowCBx.AutoSize = True
        Me.ShowCBx.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ShowCBx.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShowCBx.Location = New System.Drawing.Point(199, 16)
        Me.ShowCBx.Name = "ShowCBx"
        Me.ShowCBx.Size = New System.Drawing.Size(48, 27)
        Me.ShowCBx.TabIndex = 4
        Me.ShowCBx.UseVisualStyleBackColor = True
        '
        'AliasLbl
        '
        Me.AliasLbl.AutoSize = True
        Me.AliasLbl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AliasLbl.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.AliasLbl.Location = New System.Drawing.Point(304, 0)
        Me.AliasLbl.Name = "AliasLbl"
        Me.AliasLbl.Size = New System.Drawing.Size(143, 13)
        Me.AliasLbl.TabIndex = 3
        Me.AliasLbl.Text = "Name in Key"
        Me.AliasLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'KeyAliasTB
        '
        Me.KeyAliasTB.Location = New System.Drawing.Point(304, 16)
        Me.KeyAliasTB.Name = "KeyAliasTB"
        Me.KeyAliasTB.Size = New System.Drawing.Size(143, 20)
        Me.KeyAliasTB.TabIndex = 5
        '
        'ColorValueDisplayControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ColorValueDisplayControl"
        Me.Size = New System.Drawing.Size(453, 49)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ColorControl As DalbeTra.Api.Gui.TransparentColorControl
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents KeyLbl As System.Windows.Forms.Label
    Friend WithEvents ModelLbl As System.Windows.Forms.Label
    Friend WithEvents ShowInKeyCbx As System.Windows.Forms.CheckBox
    Friend WithEvents ShowCBx As System.Windows.Forms.CheckBox
    Friend WithEvents AliasLbl As Label
    Friend WithEvents KeyAliasTB As TextBox
End Class
End Namespace
