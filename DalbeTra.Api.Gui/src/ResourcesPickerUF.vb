Imports System.IO

Namespace DalbeTra.Api.Gui
''' <summary>
''' Picks one of a project's images, after adding images from files or removing some.
''' </summary>
Public Class ResourcesPickerUF

    Private ReadOnly _Node As SensDataNode

    Public Sub New(ByVal Node As SensDataNode)
        InitializeComponent()
        _Node = Node
        ImagesLbx.DisplayMember = NameOf(SensImage.Name)
        ImagesLbx.DataSource = Node.Images
        SyncSelection()
    End Sub

    ''' <summary>
    ''' The picked image, Nothing when there is none.
    ''' </summary>
    Public ReadOnly Property SelectedResource As SensImage
        Get
            Return TryCast(ImagesLbx.SelectedItem, SensImage)
        End Get
    End Property

    ''' <summary>
    ''' Shows the picker on the node's images; Nothing on Cancel or when nothing is picked.
    ''' </summary>
    Public Shared Function BrowseResources(ByVal Owner As IWin32Window, ByVal Node As SensDataNode) As SensImage
        Using picker As New ResourcesPickerUF(Node)
            If picker.ShowDialog(Owner) <> DialogResult.OK Then Return Nothing
            Return picker.SelectedResource
        End Using
    End Function

    Private Sub ImagesLbx_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ImagesLbx.SelectedIndexChanged
        SyncSelection()
    End Sub

    Private Sub SyncSelection()
        PreviewPB.Image = SelectedResource?.Image
        RemoveBtn.Enabled = SelectedResource IsNot Nothing
    End Sub

    Private Sub AddBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AddBtn.Click
        Using ofd As New OpenFileDialog() With {.Title = "Add images", .Multiselect = True,
                                                 .Filter = "Images|*.png;*.jpg;*.jpeg;*.bmp;*.gif;*.ico|All Files|*.*"}
            If ofd.ShowDialog(Me) <> DialogResult.OK Then Return
            Try
                For Each f In ofd.FileNames
                    ' The bitmap is copied so the file is not kept open.
                    Using fileImage As New Bitmap(f)
                        _Node.Images.Add(New SensImage(Path.GetFileNameWithoutExtension(f), New Bitmap(fileImage)))
                    End Using
                Next
                ImagesLbx.SelectedIndex = ImagesLbx.Items.Count - 1
            Catch ex As Exception
                MessageBox.Show("The image cannot be added: " & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Using
    End Sub

    Private Sub RemoveBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RemoveBtn.Click
        If SelectedResource IsNot Nothing Then _Node.Images.Remove(SelectedResource)
    End Sub

    Private Sub ImagesLbx_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles ImagesLbx.DoubleClick
        If SelectedResource IsNot Nothing Then DialogResult = DialogResult.OK
    End Sub

End Class
End Namespace
