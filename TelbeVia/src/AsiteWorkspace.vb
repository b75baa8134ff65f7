' Wraps one workspace built from an XML element, keeping its id, name and a folders URI read from
' that element, plus the session used for requests. The root folder is requested lazily by POSTing
' to the folders URI through the session's client, then cached. Path lookups start at that root
' and descend one child name at a time.
Imports DalbeTra.Api

Public Class AsiteWorkspace

    Public Const XML_NAME As String = "workspaceVO"
    Private Const XML_WORKSPACE_ID As String = "Workspace_Id"
    Private Const XML_WORKSPACE_NAME As String = "Workspace_Name"
    Private Const XML_URI As String = "URI"
    Private Const URI_E_FOLDERS As String = "/folders"

    Private _Id As String
    Private _session As AsiteSession
    Private _Name As String
    Private _foldersUri As String

    Private _RootFolder As AsiteFolder

    Public Sub New(elt As Xml.XmlElement, session As AsiteSession)
        _Id = elt.GetFirstElementText(XML_WORKSPACE_ID)
        _Name = elt.GetFirstElementText(XML_WORKSPACE_NAME)
        _foldersUri = elt.GetFirstElementText(XML_URI, URI_E_FOLDERS)
        _session = session
    End Sub

    Public ReadOnly Property Id As String
        Get
            Return _Id
        End Get
    End Property

    Public ReadOnly Property session As AsiteSession
        Get
            Return _session
        End Get
    End Property

    Public ReadOnly Property Name As String
        Get
            Return _Name
        End Get
    End Property

    Public ReadOnly Property RootFolder As AsiteFolder
        Get
            ' Only the first read sends a request, and later reads return the same cached folder.
            If _RootFolder Is Nothing Then
                Dim folderEltsDoc As Xml.XmlDocument = session.Client.GetXmlResponse(_foldersUri, RequestType.POST)
                ' The root is built from the first child of the response's document element, and
                ' any further children are ignored.
                _RootFolder = New AsiteFolder(CType(folderEltsDoc.DocumentElement.FirstChild, Xml.XmlElement), Me)
            End If
            Return _RootFolder
        End Get
    End Property

    Public Function Folder(Path As String) As AsiteFolder
        ' The first two backslash segments are dropped: "\Root\A\B" splits into "", "Root", "A"
        ' and "B", so only A then B are walked below the root.
        Dim PathArray As String() = Split(Path, "\").Skip(2).ToArray
        Dim CurrentFolder As AsiteFolder = RootFolder
        For Each folderName As String In PathArray
            CurrentFolder = Folder(folderName, CurrentFolder)
            ' Stops with Nothing as soon as any path segment has no matching child.
            If CurrentFolder Is Nothing Then
                Return Nothing
            End If
        Next
        Return CurrentFolder
    End Function

    Public Function Folder(Name As String, Parent As AsiteFolder) As AsiteFolder
        ' Returns the first child whose name equals Name, or Nothing when none matches.
        Return Parent.Folders.FirstOrDefault(Function(x) x.Name = Name)
    End Function

    Public Overrides Function ToString() As String
        Return String.Format("{0} ({1})", Name, Id)
    End Function
End Class
