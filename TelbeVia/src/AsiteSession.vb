''' <summary>
''' A logged-in connection to Asite, and the workspaces the user can see.
''' </summary>
Public Class AsiteSession
    Private Const URI_WORKSPACES As String = "/api/workspace/workspacelist"

    Private _Client As AsiteClient
    Private _Workspaces As List(Of AsiteWorkspace)

    Public Sub New(Url As String, EmailId As String, Password As String)
        _Client = New AsiteClient(Url)
        _Client.Login(EmailId, Password)
    End Sub

    Public ReadOnly Property Client As AsiteClient
        Get
            Return _Client
        End Get
    End Property

    ''' <summary>
    ''' Requested once, on first access.
    ''' </summary>
    Public ReadOnly Property Workspaces As List(Of AsiteWorkspace)
        Get
            If _Workspaces Is Nothing Then
                Dim doc As Xml.XmlDocument = Client.GetXmlResponse(Client.Url & URI_WORKSPACES, RequestType.GET)
                _Workspaces = doc.DocumentElement.GetElementsByTagName(AsiteWorkspace.XML_NAME).Cast(Of Xml.XmlElement).Select(Function(e) New AsiteWorkspace(e, Me)).ToList()
            End If
            Return _Workspaces
        End Get
    End Property
End Class
