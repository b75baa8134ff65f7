Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Sticker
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
        Me.StickerLbl = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.DeleteBtn = New DalbeTra.Api.Gui.HoverButton()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StickerLbl
        '
        Me.StickerLbl.AutoSize = True
        Me.StickerLbl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StickerLbl.Location = New System.Drawing.Point(3, 0)
        Me.StickerLbl.Margin = New System.Windows.Forms.Padding(3, 0, 10, 0)
        Me.StickerLbl.Name = "StickerLbl"
        Me.StickerLbl.Size = New System.Drawing.Size(68, 20)
        Me.StickerLbl.TabIndex = 0
        Me.StickerLbl.Text = "<Label>"
        Me.StickerLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.StickerLbl.UseMnemonic = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.StickerLbl, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.DeleteBtn, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(1, 1)
        Me.TableLayoutPanel1.MinimumSize = New System.Drawing.Size(100, 20)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(100, 20)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'DeleteBtn
        '
        Me.DeleteBtn.BackgroundImage = My.Resources.Resources.Close_Information
        Me.DeleteBtn.DisabledImage = Nothing
        Me.DeleteBtn.FlatAppearance.BorderColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.DeleteBtn.FlatAppearance.BorderSize = 0
        Me.DeleteBtn.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.DeleteBtn.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.DeleteBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DeleteBtn.HoverImage = My.Resources.Resources.Close_Information_hover
        Me.DeleteBtn.Location = New System.Drawing.Point(81, 2)
        Me.DeleteBtn.Margin = New System.Windows.Forms.Padding(0, 2, 3, 2)
        Me.DeleteBtn.Name = "DeleteBtn"
        Me.DeleteBtn.Size = New System.Drawing.Size(16, 16)
        Me.DeleteBtn.StandardImage = My.Resources.Resources.Close_Information
        Me.DeleteBtn.SyncFlatAppearanceBackColors = True
        Me.DeleteBtn.TabIndex = 1
        Me.DeleteBtn.UseVisualStyleBackColor = True
        '
        'Sticker
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "Sticker"
        Me.Padding = New System.Windows.Forms.Padding(1)
        Me.Size = New System.Drawing.Size(102, 22)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StickerLbl As System.Windows.Forms.Label
    Friend WithEvents DeleteBtn As DalbeTra.Api.Gui.HoverButton
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel

End Class
End Namespace
