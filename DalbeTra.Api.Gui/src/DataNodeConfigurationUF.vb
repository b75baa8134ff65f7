Namespace DalbeTra.Api.Gui
''' <summary>
''' Edits a project's name, backup and sharing options and branding images. The project is changed
''' only on OK; a refused change keeps the dialog open.
''' </summary>
Public Class DataNodeConfigurationUF

    Private ReadOnly _Node As SensDispatcher

    Public Sub New(ByVal Node As SensDispatcher)
        InitializeComponent()
        _Node = Node
        NameTB.Text = Node.Name
        ' The list holds every BackupFrequency value; the node's current one is selected in Load
        ' rather than here.
        BackupCB.DataSource = [Enum].GetValues(GetType(BackupFrequency))
        BackupDirTB.Text = Node.BackupDirectory
        BackupSuffixTB.Text = Node.BackupVersionSuffix
        PromptReadonlyCbx.Checked = Node.PromptReadonlyOverride
        WebSharingCbx.Checked = Node.AllowWebSharing
        AppImagePB.Node = Node.DataNode
        AppImagePB.ResourceId = Node.DataNode.BrandingAppImageId
        FooterImagePB.Node = Node.DataNode
        FooterImagePB.ResourceId = Node.DataNode.BrandingFooterImageId
    End Sub

    Private Sub DataNodeConfigurationUF_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        BackupCB.SelectedItem = _Node.BackupOnSave
    End Sub

    Private Sub OKBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OKBtn.Click
        ' Assignments run in this order, so one that throws leaves the earlier ones already
        ' applied to the node.
        Try
            _Node.Name = NameTB.Text
            _Node.BackupOnSave = CType(BackupCB.SelectedItem, BackupFrequency)
            _Node.BackupDirectory = BackupDirTB.Text
            _Node.BackupVersionSuffix = BackupSuffixTB.Text
            _Node.PromptReadonlyOverride = PromptReadonlyCbx.Checked
            _Node.AllowWebSharing = WebSharingCbx.Checked
            _Node.DataNode.BrandingAppImageId = AppImagePB.ResourceId
            _Node.DataNode.BrandingFooterImageId = FooterImagePB.ResourceId
        Catch ex As Exception
            MessageBox.Show("The project cannot be configured: " & ex.Message, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Resetting DialogResult cancels the close that OK would cause, so the user can
            ' correct the input and try again.
            DialogResult = DialogResult.None
        End Try
    End Sub

End Class
End Namespace
