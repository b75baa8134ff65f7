Imports DalbeTra.Api

''' <summary>
''' Defines a data source that can read from a DalbeTra
'''   web service.
''' </summary>
<SensDataSource("Site Sense Material Tracking", EmbeddedIcon:="SiteSense_Icon.png",
                 ToolTip:="Connection to the site sense Web database for " &
                 "RFID and barcode material tracking.")>
Public Class SiteSenseDataSource
  Inherits SensDataSource
  Implements Gui.IUserConfigurable

  ''' <summary>
  ''' Attribute names shared by GetXmlNamedElement and LoadXmlElementData, and passed to SetProperty
  ''' with each setting; renaming one changes the saved configuration format.
  ''' </summary>
  Public Const XML_CFG_URL As String = "Url"
  Public Const XML_CFG_AUTHENTICATE_BY_KEY As String = "AuthenticateByKey"

  Private _Url As String = "https://www.sitesenseweb.com"
  Private _AuthenticateByKey As Boolean = True
  Private _IsConfigured As Boolean = True

  Public Sub New()
    SetEntropy()
    ' Index 0 of SupportedAuthenticationModes is the key mode, which matches _AuthenticateByKey
    ' starting as True.
    EnabledAuthenticationModes.Add(SupportedAuthenticationModes()(0))
  End Sub

  Private Sub SetEntropy()
    EncryptionEntropy = New Byte() {&H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0,
                                     &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0,
                                     &H0, &H0, &H0}
  End Sub

  Public Property Url As String
    Set(value As String)
      SetProperty(_Url, value, XML_CFG_URL)
    End Set
    Get
      Return _Url
    End Get
  End Property

  Public Property AuthenticateByKey As Boolean
    Set(value As Boolean)
      ' The enabled mode is replaced only when SetProperty returns True; True picks index 0 (Key)
      ' and False index 1 (Login), so after a switch the list holds exactly one mode.
      If SetProperty(_AuthenticateByKey, value, XML_CFG_AUTHENTICATE_BY_KEY) Then
        EnabledAuthenticationModes.Clear()
        EnabledAuthenticationModes.Add(SupportedAuthenticationModes()(If(value, 0, 1)))
        OnPropertyChanged(NameOf(AuthenticationMode))
      End If
    End Set
    Get
      Return _AuthenticateByKey
    End Get
  End Property

  Public Shadows Function GetDataStream(
      DataQuery As String,
      Format As String,
      Optional ProjectId As String = Nothing,
      Optional SchemaId As String = Nothing
                                        ) As System.IO.MemoryStream
    ' Example: Url U, Format "Xml", key "a/b", query "GetResourceProgress" and SchemaId "17" give
    ' U/Api/Xml/a%2Fb/GetResourceProgress/SchemaID=17; escaping keeps a "/" or "#" in the key or
    ' login from splitting the path or starting a fragment.
    Dim requestUrl As String = Me.Url & "/Api/" & Format

    If AuthenticateByKey Then
      requestUrl &= "/" & Uri.EscapeDataString(If(_Password, ""))
    Else
      requestUrl &= "/username=" & Uri.EscapeDataString(If(Login, "")) & ",password=" & Uri.EscapeDataString(If(_Password, ""))
    End If

    requestUrl &= "/" & DataQuery

    ' In Visual Basic a Nothing string compares equal to "", so Nothing and "" both leave out the
    ' project segment, which is how the view asks for the default project.
    If ProjectId <> "" Then requestUrl = requestUrl & "/ProjectID=" & ProjectId

    If SchemaId <> "" Then requestUrl &= "/SchemaID=" & SchemaId

    ' Create a request for the URL.        
    Dim request As Net.HttpWebRequest = Net.WebRequest.Create(requestUrl)

    ' If required by the server, set the credentials.
    request.Proxy.Credentials = System.Net.CredentialCache.DefaultCredentials

    ' Get the response.
    Dim r As New IO.MemoryStream
    ' GetResponse throws a WebException for an error status, so only bodies of successful
    ' responses reach the caller.
    Using response As Net.HttpWebResponse = request.GetResponse()
      response.GetResponseStream.CopyTo(r)
    End Using

    ' CopyTo leaves the stream positioned at its end; the caller must rewind before reading, as
    ' RefreshData does.
    Return r
  End Function

  ''' <summary>
  ''' Create a new web data view without loading
  '''   from the configuration file.
  ''' </summary>
  Public Overrides Function NewView() As SensDataView
    Return New SiteSenseDataView(Me, "ResourceProgress")
  End Function

  ''' <summary>
  ''' Gets the description of the data source connection,
  '''   for example server name.
  ''' </summary>
  Public Overrides ReadOnly Property Info As String
    Get
      Return String.Format("Server: " & Url)
    End Get
  End Property

  ''' <summary>
  ''' The key alone, or a login and its password; AuthenticateByKey enables the one in use.
  ''' </summary>
  Public Overrides Function SupportedAuthenticationModes() As AuthenticationMode()
    ' The order matters: the constructor and the AuthenticateByKey setter pick these modes by
    ' index 0 and 1, not by their ids.
    Return {New AuthenticationMode(1, "Key", UserAuthenticationType.KeyOrPassword, "Login", "Key"),
            New AuthenticationMode(2, "Login", UserAuthenticationType.LoginAndPassword)}
  End Function

  Public Function GetConfigurationControl() As Windows.Forms.UserControl Implements Gui.IUserConfigurable.GetConfigurationControl
    Return New SiteSenseSourceControl(Me)
  End Function

  Public ReadOnly Property IsConfigured As Boolean Implements Gui.IUserConfigurable.IsConfigured
    Get
      Return Me._IsConfigured
    End Get
  End Property

  Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx,
                                                  rootName As String) As Xml.XmlElement
    ' The base builds the element; the two settings are added as attributes that
    ' LoadXmlElementData reads back by the same names.
    GetXmlNamedElement = MyBase.GetXmlNamedElement(xmlDoc, rootName)
    GetXmlNamedElement.SetAttribute(XML_CFG_URL, Url)
    GetXmlNamedElement.SetAttribute(XML_CFG_AUTHENTICATE_BY_KEY, AuthenticateByKey.ToString)
  End Function

  Protected Overrides Sub LoadXmlElementData(Elt As Xml.XmlElement)
    Dim attr As Xml.XmlAttribute
    ' The base data is loaded first; each attribute then goes through its property setter, so
    ' AuthenticateByKey="False" also switches the enabled mode to Login.
    MyBase.LoadXmlElementData(Elt)
    For Each attr In Elt.Attributes
      Select Case attr.Name
        Case XML_CFG_URL
          Url = attr.Value
        Case XML_CFG_AUTHENTICATE_BY_KEY
          ' Boolean.Parse accepts the "True" or "False" written by GetXmlNamedElement, ignoring
          ' case, and throws FormatException on any other text.
          AuthenticateByKey = Boolean.Parse(attr.Value)
        ' Attributes not named here, including those the base handles, are ignored.
        Case Else
      End Select
    Next
  End Sub

End Class
