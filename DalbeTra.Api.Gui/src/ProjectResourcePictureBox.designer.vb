Namespace DalbeTra.Api.Gui
Partial Class ProjectResourcePictureBox
    Inherits System.Windows.Forms.PictureBox

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
            If _Node IsNot Nothing Then RemoveHandler _Node.Images.ListChanged, AddressOf Node_ImagesChanged
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents MainCM As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents BrowseMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearMI As System.Windows.Forms.ToolStripMenuItem


    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MainCM = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.BrowseMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainCM.SuspendLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainCM
        '
        Me.MainCM.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BrowseMI, Me.ClearMI})
        Me.MainCM.Name = "MainCM"
        Me.MainCM.Size = New System.Drawing.Size(113, 48)
        '
        'BrowseMI
        '
        Me.BrowseMI.Name = "BrowseMI"
        Me.BrowseMI.Size = New System.Drawing.Size(112, 22)
        Me.BrowseMI.Text = "Browse"
        '
        'ClearMI
        '
        Me.ClearMI.Image = My.Resources.Resources.Delete_Hot
        Me.ClearMI.Name = "ClearMI"
        Me.ClearMI.Size = New System.Drawing.Size(112, 22)
        Me.ClearMI.Text = "Clear"
        '
        'ProjectResourcePictureBox
        '
        Me.BackgroundImage = My.Resources.Resources.Browse
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.MainCM.ResumeLayout(False)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
