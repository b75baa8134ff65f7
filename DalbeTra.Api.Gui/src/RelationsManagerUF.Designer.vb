Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RelationsManagerUF
    Inherits DalbeTraLicensedForm

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.RelationsLbx = New System.Windows.Forms.ListBox()
        Me.XRefRelationsPnlContainer = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CommandsTS = New System.Windows.Forms.ToolStrip()
        Me.NewBtn = New System.Windows.Forms.ToolStripButton()
        Me.EditBtn = New System.Windows.Forms.ToolStripButton()
        Me.DeleteBtn = New System.Windows.Forms.ToolStripButton()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.XRefRelationsPnlContainer.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.CommandsTS.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.CancelBtn, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OKBtn, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 359)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(379, 33)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'CancelBtn
        '
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Location = New System.Drawing.Point(303, 5)
        Me.CancelBtn.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.CancelBtn.MaximumSize = New System.Drawing.Size(73, 25)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(73, 23)
        Me.CancelBtn.TabIndex = 0
        Me.CancelBtn.Text = "&Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'OKBtn
        '
        Me.OKBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBtn.Location = New System.Drawing.Point(224, 5)
        Me.OKBtn.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.OKBtn.MaximumSize = New System.Drawing.Size(73, 25)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(73, 23)
        Me.OKBtn.TabIndex = 1
        Me.OKBtn.Text = "&OK"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.RelationsLbx)
        Me.Panel1.Controls.Add(Me.XRefRelationsPnlContainer)
        Me.Panel1.Controls.Add(Me.CommandsTS)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel1.Size = New System.Drawing.Size(379, 359)
        Me.Panel1.TabIndex = 5
        '
        'RelationsLbx
        '
        Me.RelationsLbx.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RelationsLbx.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RelationsLbx.FormattingEnabled = True
        Me.RelationsLbx.IntegralHeight = False
        Me.RelationsLbx.ItemHeight = 16
        Me.RelationsLbx.Location = New System.Drawing.Point(10, 35)
        Me.RelationsLbx.Name = "RelationsLbx"
        Me.RelationsLbx.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.RelationsLbx.Size = New System.Drawing.Size(359, 278)
        Me.RelationsLbx.TabIndex = 0
        '
        'XRefRelationsPnlContainer
        '
        Me.XRefRelationsPnlContainer.AutoSize = True
        Me.XRefRelationsPnlContainer.BackColor = System.Drawing.Color.AliceBlue
        Me.XRefRelationsPnlContainer.ColumnCount = 3
        Me.XRefRelationsPnlContainer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.XRefRelationsPnlContainer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.XRefRelationsPnlContainer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.XRefRelationsPnlContainer.Controls.Add(Me.PictureBox2, 0, 0)
        Me.XRefRelationsPnlContainer.Controls.Add(Me.Panel2, 0, 0)
        Me.XRefRelationsPnlContainer.Controls.Add(Me.FlowLayoutPanel3, 2, 0)
        Me.XRefRelationsPnlContainer.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.XRefRelationsPnlContainer.Location = New System.Drawing.Point(10, 313)
        Me.XRefRelationsPnlContainer.Margin = New System.Windows.Forms.Padding(0)
        Me.XRefRelationsPnlContainer.Name = "XRefRelationsPnlContainer"
        Me.XRefRelationsPnlContainer.RowCount = 1
        Me.XRefRelationsPnlContainer.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.XRefRelationsPnlContainer.Size = New System.Drawing.Size(359, 36)
        Me.XRefRelationsPnlContainer.TabIndex = 18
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
        Me.Panel2.TabIndex = 34
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.AutoSize = True
        Me.FlowLayoutPanel3.Controls.Add(Me.Label7)
        Me.FlowLayoutPanel3.Controls.Add(Me.Label9)
        Me.FlowLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(24, 0)
        Me.FlowLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Padding = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(335, 36)
        Me.FlowLayoutPanel3.TabIndex = 15
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(0, 5)
        Me.Label7.Margin = New System.Windows.Forms.Padding(0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(322, 26)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Additional relations are active from External Projects References in Boards"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.FlowLayoutPanel3.SetFlowBreak(Me.Label9, True)
        Me.Label9.Location = New System.Drawing.Point(322, 10)
        Me.Label9.Margin = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(0, 13)
        Me.Label9.TabIndex = 16
        '
        'CommandsTS
        '
        Me.CommandsTS.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.CommandsTS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewBtn, Me.EditBtn, Me.DeleteBtn})
        Me.CommandsTS.Location = New System.Drawing.Point(10, 10)
        Me.CommandsTS.Name = "CommandsTS"
        Me.CommandsTS.Size = New System.Drawing.Size(359, 25)
        Me.CommandsTS.TabIndex = 17
        '
        'NewBtn
        '
        Me.NewBtn.Image = My.Resources.Resources.Add
        Me.NewBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NewBtn.Name = "NewBtn"
        Me.NewBtn.Size = New System.Drawing.Size(97, 22)
        Me.NewBtn.Text = "New Relation"
        '
        'EditBtn
        '
        Me.EditBtn.Enabled = False
        Me.EditBtn.Image = My.Resources.Resources.Edit
        Me.EditBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EditBtn.Name = "EditBtn"
        Me.EditBtn.Size = New System.Drawing.Size(47, 22)
        Me.EditBtn.Text = "Edit"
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
        Me.DeleteBtn.Text = "Delete"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2.Image = My.Resources.Resources.Information
        Me.PictureBox2.Location = New System.Drawing.Point(7, 3)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 35
        Me.PictureBox2.TabStop = False
        '
        'RelationsManagerUF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(379, 392)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = My.Resources.Resources.DalbeTra
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RelationsManagerUF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Relations"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.XRefRelationsPnlContainer.ResumeLayout(False)
        Me.XRefRelationsPnlContainer.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel3.PerformLayout()
        Me.CommandsTS.ResumeLayout(False)
        Me.CommandsTS.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents RelationsLbx As ListBox
    Friend WithEvents CommandsTS As ToolStrip
    Friend WithEvents NewBtn As ToolStripButton
    Friend WithEvents EditBtn As ToolStripButton
    Friend WithEvents DeleteBtn As ToolStripButton
    Friend WithEvents XRefRelationsPnlContainer As TableLayoutPanel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents FlowLayoutPanel3 As FlowLayoutPanel
    Friend WithEvents Label7 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents PictureBox2 As PictureBox
End Class
End Namespace
