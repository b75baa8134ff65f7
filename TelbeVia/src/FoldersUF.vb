''' <summary>
''' Dialog that shows a workspace's folders as a tree for the user to pick one. The constructor
''' recursively adds a node for the root and for every subfolder beneath it, storing each folder in
''' its node's Tag. SelectedFolder reads that Tag back from the selected node, or returns Nothing
''' when no node is selected.
''' </summary>
Public Class FoldersUF

    Private _Workspace As AsiteWorkspace
    Public Sub New(workspace As AsiteWorkspace)
        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        _Workspace = workspace

        AddFolderNode(_Workspace.RootFolder, Nothing)
    End Sub

    Private Sub AddFolderNode(folder As AsiteFolder, parentNode As TreeNode)
        Dim nd As New TreeNode(folder.Name)
        nd.Tag = folder
        nd.Name = folder.Name
        If parentNode Is Nothing Then
            FoldersTvw.Nodes.Add(nd)
        Else
            parentNode.Nodes.Add(nd)
        End If
        For Each subfolder As AsiteFolder In folder.Folders
            AddFolderNode(subfolder, nd)
        Next
    End Sub

    Public ReadOnly Property SelectedFolder As AsiteFolder
        Get
            If Not FoldersTvw.SelectedNode Is Nothing Then
                Return CType(FoldersTvw.SelectedNode.Tag, AsiteFolder)
            Else
                Return Nothing
            End If
        End Get
    End Property
End Class
