Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ImageEditingControl
    Inherits System.Windows.Forms.UserControl

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If _Field IsNot Nothing Then DetachHandlers()
                If components IsNot Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.ImagePB = New System.Windows.Forms.PictureBox()
        Me.BrowseLlbl = New System.Windows.Forms.LinkLabel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PasteBtn = New System.Windows.Forms.LinkLabel()
        CType(Me.ImagePB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImagePB
        '
        Me.ImagePB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ImagePB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ImagePB.InitialImage = Nothing
        Me.ImagePB.Location = New System.Drawing.Point(2, 2)
        Me.ImagePB.Name = "ImagePB"
        Me.ImagePB.Size = New System.Drawing.Size(231, 149)
        Me.ImagePB.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.ImagePB.TabIndex = 0
        Me.ImagePB.TabStop = False
        '
        'BrowseLlbl
        '
        Me.BrowseLlbl.AutoSize = True
        Me.BrowseLlbl.Dock = System.Windows.Forms.DockStyle.Left
        Me.BrowseLlbl.LinkColor = System.Drawing.SystemColors.Window
        Me.BrowseLlbl.Location = New System.Drawing.Point(8, 5)
        Me.BrowseLlbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.BrowseLlbl.Name = "BrowseLlbl"
        Me.BrowseLlbl.Size = New System.Drawing.Size(51, 13)
        Me.BrowseLlbl.TabIndex = 0
        Me.BrowseLlbl.TabStop = True
        Me.BrowseLlbl.Text = "Browse..."
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.FlowLayoutPanel1.Controls.Add(Me.BrowseLlbl)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label1)
        Me.FlowLayoutPanel1.Controls.Add(Me.PasteBtn)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(2, 128)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Padding = New System.Windows.Forms.Padding(5)
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(231, 23)
        Me.FlowLayoutPanel1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.Window
        Me.Label1.Location = New System.Drawing.Point(59, 5)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(9, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "|"
        '
        'PasteBtn
        '
        Me.PasteBtn.AutoSize = True
        Me.PasteBtn.Dock = System.Windows.Forms.DockStyle.Left
        Me.PasteBtn.Enabled = False
        Me.PasteBtn.LinkColor = System.Drawing.SystemColors.Window
        Me.PasteBtn.Location = New System.Drawing.Point(68, 5)
        Me.PasteBtn.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.PasteBtn.Name = "PasteBtn"
        Me.PasteBtn.Size = New System.Drawing.Size(34, 13)
        Me.PasteBtn.TabIndex = 2
        Me.PasteBtn.TabStop = True
        Me.PasteBtn.Text = "Paste"
        '
        'ImageEditingControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.ImagePB)
        Me.Name = "ImageEditingControl"
        Me.Padding = New System.Windows.Forms.Padding(2)
        Me.Size = New System.Drawing.Size(235, 153)
        CType(Me.ImagePB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ImagePB As System.Windows.Forms.PictureBox
    Friend WithEvents BrowseLlbl As System.Windows.Forms.LinkLabel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PasteBtn As System.Windows.Forms.LinkLabel

#End Region

End Class
End Namespace
