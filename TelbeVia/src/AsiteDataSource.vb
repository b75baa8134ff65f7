Imports DalbeTra.Api
Imports DalbeTra.Api.Gui

''' <summary>
''' Asite data source: a connection, with the user's email and password, to the Asite web API at Url. Its views list
''' the documents of a workspace folder.
''' </summary>
<SensDataSource("Asite", EmbeddedIcon:="Asite_Icon.png",
                ToolTip:="Connection to the Asite web API, listing the documents of a workspace folder and downloading them.",
                Categories:={DataSourceCategory.DocumentControl})>
Public Class AsiteDataSource
    Inherits SensDataSource
    Implements IUserConfigurable

    ''' <summary>
    ''' The attribute name under which Url is saved and loaded, also passed to SetProperty.
    ''' </summary>
    Public Const XML_ADS_URL As String = "Url"

    Private _Url As String
    ''' <summary>
    ''' Made when the source initializes and dropped when it terminates; views reach it through
    ''' Session.
    ''' </summary>
    Private _Session As AsiteSession

    Public Sub New()
        EncryptionEntropy = New Byte() {&H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0}
        ' The only mode offered is enabled at construction, so the email and password mode is
        ' always on.
        EnabledAuthenticationModes.Add(SupportedAuthenticationModes()(0))
    End Sub

    ''' <summary>
    ''' The address of the Asite web API.
    ''' </summary>
    Public Property Url As String
        Get
            Return _Url
        End Get
        Set(value As String)
            ' Goes through SetProperty with the attribute name rather than assigning the field
            ' directly.
            SetProperty(_Url, value, XML_ADS_URL)
        End Set
    End Property

    ''' <summary>
    ''' The logged-in session; Nothing until the source is initialized.
    ''' </summary>
    Public ReadOnly Property Session As AsiteSession
        Get
            Return _Session
        End Get
    End Property

    Public Overrides Function SupportedAuthenticationModes() As AuthenticationMode()
        ' One mode, id 1, whose two prompts are labelled Email and Password.
        Return {New AuthenticationMode(1, "Email & Password", UserAuthenticationType.LoginAndPassword, "Email", "Password")}
    End Function

    Protected Overrides Sub OnSourceInitializing(e As SensDataSourceEventArgs)
        MyBase.OnSourceInitializing(e)
        ' The base runs first; the session takes Url and the credentials as they are now, so a
        ' later change to Url only reaches a session built at the next initialization.
        _Session = New AsiteSession(Url, Login, _Password)
    End Sub

    Protected Overrides Sub OnSourceTerminating(e As SensDataSourceEventArgs)
        MyBase.OnSourceTerminating(e)
        ' After the base has terminated, Session reads Nothing again.
        _Session = Nothing
    End Sub

    Public Overrides Function NewView() As SensDataView
        ' The default name is numbered one past the current view count: with two views the new one
        ' is "Documents 3".
        Return New AsiteDataView(Me, "Documents " & (DataViews.Count + 1))
    End Function

    Public Overrides ReadOnly Property Info As String
        Get
            Return String.Format("Url: {0}, User: {1}", Url, Login)
        End Get
    End Property

    Public Overrides ReadOnly Property IsConfigured As Boolean Implements IUserConfigurable.IsConfigured
        Get
            ' Only Url decides; the credentials are not checked here.
            Return Not String.IsNullOrEmpty(Url)
        End Get
    End Property

    Public Function GetConfigurationControl() As UserControl Implements IUserConfigurable.GetConfigurationControl
        Return New AsiteDataSourceControl(Me)
    End Function

    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As Xml.XmlElement
        Dim root As Xml.XmlElement = MyBase.GetXmlNamedElement(xmlDoc, rootName)
        root.SetAttribute(XML_ADS_URL, Url)
        Return root
    End Function

    Protected Overrides Sub LoadXmlElementData(Elt As Xml.XmlElement)
        MyBase.LoadXmlElementData(Elt)
        ' A missing attribute leaves Url as it was; loading goes through the property, so
        ' SetProperty runs as for a user edit.
        If Elt.HasAttribute(XML_ADS_URL) Then Url = Elt.GetAttribute(XML_ADS_URL)
    End Sub
End Class
