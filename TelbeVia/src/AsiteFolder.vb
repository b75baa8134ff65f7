''' <summary>
''' A folder of a workspace, read from a folderVO element with its sub-folders.
''' </summary>
Public Class AsiteFolder
    Public Const XML_NAME As String = "folderVO"
    Private Const XML_FOLDER_ID As String = "Folder_Id"
    Private Const XML_FOLDER_NAME As String = "Folder_Name"
    Private Const XML_URI As String = "URI"
    Private Const XML_FOLDERS As String = "folders"
    Private Const URI_E_DOCUMENTS As String = "/documents"
    Public Const XML_DOCUMENT As String = "documentVO"

    Private _Id As String
    Private _Name As String
    Private _DocumentsUri As String
    Private _Workspace As AsiteWorkspace
    Private _Parent As AsiteFolder
    Private _Folders As New List(Of AsiteFolder)

    Public Sub New(elt As Xml.XmlElement, workspace As AsiteWorkspace, Optional parent As AsiteFolder = Nothing)
        _Id = elt.GetFirstElementText(XML_FOLDER_ID)
        _Name = elt.GetFirstElementText(XML_FOLDER_NAME)
        _DocumentsUri = elt.GetFirstElementText(XML_URI, URI_E_DOCUMENTS)
        _Workspace = workspace
        _Parent = parent
        Dim subFolders As Xml.XmlElement = elt.Item(XML_FOLDERS)
        If subFolders IsNot Nothing Then
            For Each subFolder As Xml.XmlElement In subFolders.ChildNodes.OfType(Of Xml.XmlElement).Where(Function(e) e.Name = XML_NAME)
                _Folders.Add(New AsiteFolder(subFolder, workspace, Me))
            Next
        End If
    End Sub

    Public ReadOnly Property Id As String
        Get
            Return _Id
        End Get
    End Property

    Public ReadOnly Property Name As String
        Get
            Return _Name
        End Get
    End Property

    Public ReadOnly Property Folders As List(Of AsiteFolder)
        Get
            Return _Folders
        End Get
    End Property

    ''' <summary>
    ''' The folder names from the root folder down to this one, separated by "\", after the workspace name when
    ''' IncludeWorkspace is True (the form that AsiteWorkspace.Folder reads back).
    ''' </summary>
    Public Function GetPath(IncludeWorkspace As Boolean) As String
        Dim path As String = If(_Parent Is Nothing, Name, _Parent.GetPath(False) & "\" & Name)
        Return If(IncludeWorkspace, _Workspace.Name & "\" & path, path)
    End Function

    ''' <summary>
    ''' The documentVO elements of the documents in this folder (not in its sub-folders).
    ''' </summary>
    Public Function GetDocuments() As List(Of Xml.XmlElement)
        Dim doc As Xml.XmlDocument = _Workspace.session.Client.GetXmlResponse(_DocumentsUri, RequestType.GET)
        Return doc.DocumentElement.GetElementsByTagName(XML_DOCUMENT).Cast(Of Xml.XmlElement).ToList()
    End Function

    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class
