Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TransferConfigurationUF
    Inherits DalbeTraLicensedForm

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            RemoveHandler _Transfer.ConfigurationRequested, AddressOf Transfer_ConfigurationRequested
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
        Me.ControlHostPnl = New System.Windows.Forms.Panel()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.RunBtn = New System.Windows.Forms.Button()
        Me.IxmlTS = New System.Windows.Forms.ToolStrip()
        Me.ImportExportBtn = New System.Windows.Forms.ToolStripDropDownButton()
        Me.SaveBtn = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadBtn = New System.Windows.Forms.ToolStripMenuItem()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.PreviewBtn = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.NameLE = New DalbeTra.Api.Gui.LabelEditable()
        Me.LinePnl = New System.Windows.Forms.Panel()
        Me.LineColor = New System.Windows.Forms.Panel()
        Me.IxmlTS.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.LinePnl.SuspendLayout()
        Me.SuspendLayout()
        '
        'ControlHostPnl
        '
        Me.ControlHostPnl.AutoScroll = True
        Me.ControlHostPnl.BackColor = System.Drawing.SystemColors.Window
        Me.ControlHostPnl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ControlHostPnl.Location = New System.Drawing.Point(0, 52)
        Me.ControlHostPnl.Margin = New System.Windows.Forms.Padding(0)
        Me.ControlHostPnl.Name = "ControlHostPnl"
        Me.ControlHostPnl.Padding = New System.Windows.Forms.Padding(10)
        Me.ControlHostPnl.Size = New System.Drawing.Size(455, 261)
        Me.ControlHostPnl.TabIndex = 1
        '
        'CancelBtn
        '
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Location = New System.Drawing.Point(377, 5)
        Me.CancelBtn.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.CancelBtn.MaximumSize = New System.Drawing.Size(75, 23)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 0
        Me.CancelBtn.Text = "&Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'RunBtn
        '
        Me.RunBtn.Location = New System.Drawing.Point(208, 5)
        Me.RunBtn.Margin = New System.Windows.Forms.Padding(3, 5, 10, 5)
        Me.RunBtn.Name = "RunBtn"
        Me.RunBtn.Size = New System.Drawing.Size(75, 23)
        Me.RunBtn.TabIndex = 3
        Me.RunBtn.Text = "&Run"
        Me.RunBtn.UseVisualStyleBackColor = True
        '
        'IxmlTS
        '
        Me.IxmlTS.BackColor = System.Drawing.SystemColors.Control
        Me.IxmlTS.Dock = System.Windows.Forms.DockStyle.Left
        Me.IxmlTS.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.IxmlTS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportExportBtn})
        Me.IxmlTS.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.IxmlTS.Location = New System.Drawing.Point(3, 0)
        Me.IxmlTS.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.IxmlTS.Name = "IxmlTS"
        Me.IxmlTS.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.IxmlTS.Size = New System.Drawing.Size(32, 33)
        Me.IxmlTS.TabIndex = 5
        Me.IxmlTS.Text = "ToolStrip2"
        '
        'ImportExportBtn
        '
        Me.ImportExportBtn.AutoToolTip = False
        Me.ImportExportBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ImportExportBtn.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveBtn, Me.LoadBtn})
        Me.ImportExportBtn.Image = My.Resources.Resources.ImportExport
        Me.ImportExportBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImportExportBtn.Name = "ImportExportBtn"
        Me.ImportExportBtn.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.ImportExportBtn.Size = New System.Drawing.Size(29, 30)
        Me.ImportExportBtn.Text = "I/O"
        '
        'SaveBtn
        '
        Me.SaveBtn.Name = "SaveBtn"
        Me.SaveBtn.Size = New System.Drawing.Size(167, 22)
        Me.SaveBtn.Text = "Save Transfer As..."
        '
        'LoadBtn
        '
        Me.LoadBtn.Name = "LoadBtn"
        Me.LoadBtn.Size = New System.Drawing.Size(167, 22)
        Me.LoadBtn.Text = "Load Transfer"
        '
        'OKBtn
        '
        Me.OKBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBtn.Location = New System.Drawing.Point(296, 5)
        Me.OKBtn.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.OKBtn.MaximumSize = New System.Drawing.Size(75, 23)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 2
        Me.OKBtn.Text = "&OK"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.IxmlTS, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.CancelBtn, 5, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.OKBtn, 4, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.RunBtn, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.PreviewBtn, 2, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 313)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(455, 33)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'PreviewBtn
        '
        Me.PreviewBtn.Location = New System.Drawing.Point(127, 5)
        Me.PreviewBtn.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.PreviewBtn.Name = "PreviewBtn"
        Me.PreviewBtn.Size = New System.Drawing.Size(75, 23)
        Me.PreviewBtn.TabIndex = 4
        Me.PreviewBtn.Text = "&Preview"
        Me.PreviewBtn.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.Controls.Add(Me.NameLE)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel1.Size = New System.Drawing.Size(455, 51)
        Me.Panel1.TabIndex = 0
        '
        'NameLE
        '
        Me.NameLE.AutoSize = True
        Me.NameLE.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.NameLE.Dock = System.Windows.Forms.DockStyle.Top
        Me.NameLE.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameLE.ForeColor = System.Drawing.Color.Teal
        Me.NameLE.Location = New System.Drawing.Point(10, 10)
        Me.NameLE.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.NameLE.MaxAutoWidth = 300
        Me.NameLE.MinAutoWidth = 50
        Me.NameLE.Name = "NameLE"
        Me.NameLE.Size = New System.Drawing.Size(435, 31)
        Me.NameLE.TabIndex = 12
        Me.NameLE.Text = "Transfer Name"
        '
        'LinePnl
        '
        Me.LinePnl.Controls.Add(Me.LineColor)
        Me.LinePnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.LinePnl.Location = New System.Drawing.Point(0, 51)
        Me.LinePnl.Name = "LinePnl"
        Me.LinePnl.Padding = New System.Windows.Forms.Padding(7, 0, 7, 0)
        Me.LinePnl.Size = New System.Drawing.Size(455, 1)
        Me.LinePnl.TabIndex = 17
        '
        'LineColor
        '
        Me.LineColor.BackColor = System.Drawing.SystemColors.ControlDark
        Me.LineColor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LineColor.Location = New System.Drawing.Point(7, 0)
        Me.LineColor.Name = "LineColor"
        Me.LineColor.Size = New System.Drawing.Size(441, 1)
        Me.LineColor.TabIndex = 1
        '
        'TransferConfigurationUF
        '
        Me.AcceptButton = Me.RunBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(455, 346)
        Me.Controls.Add(Me.ControlHostPnl)
        Me.Controls.Add(Me.LinePnl)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = My.Resources.Resources.DalbeTra
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TransferConfigurationUF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Transfer Configuration"
        Me.IxmlTS.ResumeLayout(False)
        Me.IxmlTS.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.LinePnl.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ControlHostPnl As System.Windows.Forms.Panel
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents RunBtn As System.Windows.Forms.Button
    Friend WithEvents IxmlTS As System.Windows.Forms.ToolStrip
    Friend WithEvents ImportExportBtn As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents SaveBtn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadBtn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PreviewBtn As System.Windows.Forms.Button
    Friend WithEvents NameLE As LabelEditable
    Friend WithEvents LinePnl As System.Windows.Forms.Panel
    Friend WithEvents LineColor As System.Windows.Forms.Panel

End Class
End Namespace
