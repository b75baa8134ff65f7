Imports DalbeTra.Api
Imports P6Co = TorvoTo.Primavera

''' <summary>
''' P6 Web Services Data Source. Manages the connection to a P6 Web services Data Source
''' </summary>
<SensDataSourceAttribute("Primavera P6", EmbeddedIcon:="PrimaveraP6_Icon.gif", EmbeddedSmallIcon:="PrimaveraP6_IconSmall.png",
                         ToolTip:="Connection to Primavera P6 Web Services version 8.2, allowing the visualization of Activities, Activity Codes and User Field from one or multiple Projects." & vbCrLf & " Requires a Primavera login and password supporting at least Web Services.",
                         Categories:={DalbeTra.Api.DataSourceCategory.ProjectManagement})>
Public Class P6WSDataSource
    Inherits SensDataSource
    Implements DalbeTra.Api.Gui.IUserConfigurable

#Region "Attributes"

    'In ObjectDataSource, the AuthenticationManager, Login & Password are inherited from the base DataSource class

    ''' <summary>
    ''' Server URL
    ''' </summary>
    Private _ServerUrl As String = "http://server:port"

    ''' <summary>
    ''' Time-Out delay in seconds
    ''' </summary>
    Private _TimeOutDelay As Integer = 120

    ''' <summary>
    ''' Every proxy field stays Nothing until its property is first read, and goes back to Nothing
    ''' after DisposeServices, so always go through the properties rather than these fields.
    ''' </summary>
    Private _AuthenticationService As P6Co.WS.Authentication.AuthenticationService
    Private _EPSService As P6Co.WS.EPS.EPSService
    Private _ProjectService As P6Co.WS.Project.ProjectService
    Private _ActivityService As P6Co.WS.Activity.ActivityService
    Private _ActivityCodeTypeService As P6Co.WS.ActivityCodeType.ActivityCodeTypeService
    Private _ActivityCodeAssignmentService As P6Co.WS.ActivityCodeAssignment.ActivityCodeAssignmentService
    Private _UDFValueService As P6Co.WS.UDFValue.UDFValueService
    Private _UDFTypeService As P6Co.WS.UDFType.UDFTypeService

    ''' <summary>
    ''' Current Database Id
    ''' </summary>
    Private _DatabaseId As Integer = -1

    ''' <summary>
    ''' Current Database Name
    ''' </summary>
    Private _DatabaseName As String

    ''' <summary>
    ''' Is the user currently connected to the P6 WebService
    ''' </summary>
    Private _IsConfigured As Boolean = False

#End Region 'End Region Attributes

    Public Const XML_P6LDS_SERVER As String = "ServerUrl"
    Public Const XML_P6LDS_TIMEOUT As String = "TimeOutDelay"
    Public Const XML_P6LDS_DATABASE As String = "DatabaseName"
    Public Const XML_P6LDS_DATABASE_ID As String = "DatabaseId"

    Public Sub New()
        EncryptionEntropy = New Byte() {&H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0}
        EnabledAuthenticationModes.Add(SupportedAuthenticationModes()(0))
    End Sub

#Region "Server and Web Services Services Urls"
    ''' <summary>
    ''' Gets or sets the Server URL of the P6 Web Services
    ''' </summary>
    Public Property ServerUrl As String
        Get
            Return _ServerUrl
        End Get
        Set(value As String)
            ' Setting the same URL returns early so existing proxies and their cookies are kept
            ' and no change events fire.
            If value = _ServerUrl Then
                Return
            End If
            _ServerUrl = value
            ' Drops every proxy so the lazy getters rebuild them against the new URL, including a
            ' fresh cookie container.
            DisposeServices()
            OnPropertyChanged(XML_P6LDS_SERVER)
            OnPropertyChanged("AuthenticationServiceUrl")
            OnPropertyChanged("ProjectServiceUrl")
            OnPropertyChanged("EPSServiceUrl")
            OnPropertyChanged("ActivityServiceUrl")
            OnPropertyChanged("ActivityCodeTypeServiceUrl")
            OnPropertyChanged("ActivityCodeAssignmentServiceUrl")
            OnPropertyChanged("UDFValueServiceUrl")
            OnPropertyChanged("UDFTypeServiceUrl")
            OnPropertyChanged("AuthenticationService")
            OnPropertyChanged("EPSService")
            OnPropertyChanged("ProjectService")
            OnPropertyChanged("ActivityService")
            OnPropertyChanged("ActivityCodeTypeService")
            OnPropertyChanged("ActivityCodeAssignmentService")
            OnPropertyChanged("UDFValueService")
            OnPropertyChanged("UDFTypeService")
        End Set
    End Property

    ''' <summary>
    ''' Each proxy is disposed and set to Nothing so the matching property builds a new one on next
    ''' access.
    ''' </summary>
    Private Sub DisposeServices()
        If _AuthenticationService IsNot Nothing Then
            _AuthenticationService.Dispose()
            _AuthenticationService = Nothing
        End If
        If _ProjectService IsNot Nothing Then
            _ProjectService.Dispose()
            _ProjectService = Nothing
        End If
        If _EPSService IsNot Nothing Then
            _EPSService.Dispose()
            _EPSService = Nothing
        End If
        If _ActivityService IsNot Nothing Then
            _ActivityService.Dispose()
            _ActivityService = Nothing
        End If
        If _ActivityCodeTypeService IsNot Nothing Then
            _ActivityCodeTypeService.Dispose()
            _ActivityCodeTypeService = Nothing
        End If
        If _ActivityCodeAssignmentService IsNot Nothing Then
            _ActivityCodeAssignmentService.Dispose()
            _ActivityCodeAssignmentService = Nothing
        End If
        If _UDFValueService IsNot Nothing Then
            _UDFValueService.Dispose()
            _UDFValueService = Nothing
        End If
        If _UDFTypeService IsNot Nothing Then
            _UDFTypeService.Dispose()
            _UDFTypeService = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Gets the Authentication Service URL
    ''' </summary>
    Public ReadOnly Property AuthenticationServiceUrl As String
        Get
            Return _ServerUrl & "/p6ws/services/AuthenticationService?WSDL"
        End Get
    End Property

    ''' <summary>
    ''' Gets the Project Service URL
    ''' </summary>
    Public ReadOnly Property ProjectServiceUrl As String
        Get
            Return _ServerUrl & "/p6ws/services/ProjectService?WSDL"
        End Get
    End Property

    ''' <summary>
    ''' Gets the EPS Service URL
    ''' </summary>
    Public ReadOnly Property EPSServiceUrl As String
        Get
            Return _ServerUrl & "/p6ws/services/EPSService?WSDL"
        End Get
    End Property

    ''' <summary>
    ''' Gets the Activity Service URL
    ''' </summary>
    Public ReadOnly Property ActivityServiceUrl As String
        Get
            Return _ServerUrl & "/p6ws/services/ActivityService?WSDL"
        End Get
    End Property

    ''' <summary>
    ''' Gets the Activity Code Type Service URL
    ''' </summary>
    Public ReadOnly Property ActivityCodeTypeServiceUrl As String
        Get
            Return _ServerUrl & "/p6ws/services/ActivityCodeTypeService?WSDL"
        End Get
    End Property

    ''' <summary>
    ''' Gets the Activity Code Assignment Service URL
    ''' </summary>
    Public ReadOnly Property ActivityCodeAssignmentServiceUrl As String
        Get
            Return _ServerUrl & "/p6ws/services/ActivityCodeAssignmentService?WSDL"
        End Get
    End Property

    ''' <summary>
    ''' Gets the ActivityUDFValueServiceUrl Assignment Service URL
    ''' </summary>
    Public ReadOnly Property UDFValueServiceUrl As String
        Get
            Return _ServerUrl & "/p6ws/services/UDFValueService?WSDL"
        End Get
    End Property

    ''' <summary>
    ''' Gets the UDF Type Assignment Service URL
    ''' </summary>
    Public ReadOnly Property UDFTypeServiceUrl As String
        Get
            Return _ServerUrl & "/p6ws/services/UDFTypeService?WSDL"
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Gets or sets the Time-Out delay for Service connection. In SECONDS.
    ''' Note: This time out delay concerns the timeout if there is no response from the WebServices. A former version of this data source internally implemented
    ''' a connection timeout but there is not MS implementation of this timeout for version 2.0 of .net. A new implementation is in .net 4.5 but it is not native.
    ''' </summary>
    Public Property TimeOutDelay As Integer
        Get
            Return _TimeOutDelay
        End Get
        Set(value As Integer)
            If value = _TimeOutDelay Then
                Return
            End If
            ' Proxies that already exist keep the timeout they were built with; only proxies built
            ' afterwards read the new value.
            _TimeOutDelay = value
            OnPropertyChanged(XML_P6LDS_TIMEOUT)
            OnPropertyChanged("TimeOutDelayMilliseconds")
        End Set
    End Property


    ''' <summary>
    ''' Get the Delay of the Time-Out connection in Milliseconds
    ''' </summary>
    Public ReadOnly Property TimeOutDelayMilliseconds As Integer
        Get
            ' The timeout is stored in seconds and handed to the proxies in milliseconds, for
            ' example 120 s gives 120000 ms. Above 2147483 seconds the product no longer fits in
            ' an Integer.
            Return TimeOutDelay * 1000
        End Get
    End Property

    ''' <summary>
    ''' Gets (or constructs if needed) the Authentication web service proxy
    ''' </summary>
    Public ReadOnly Property AuthenticationService() As P6Co.WS.Authentication.AuthenticationService
        Get
            If _AuthenticationService Is Nothing Then
                _AuthenticationService = New P6Co.WS.Authentication.AuthenticationService()
                ' Each new authentication proxy gets an empty container, so once the proxies are
                ' rebuilt, no service call carries the earlier login cookie until Login runs
                ' again.
                _AuthenticationService.CookieContainer = New System.Net.CookieContainer()
                _AuthenticationService.Url = AuthenticationServiceUrl
                _AuthenticationService.Timeout = TimeOutDelayMilliseconds
                ' The getter raises its own change events the first time it builds the proxy,
                ' including one for the shared cookie container.
                OnPropertyChanged("AuthenticationService")
                OnPropertyChanged("CookieContainer")
            End If
            Return _AuthenticationService
        End Get
    End Property

    Private ReadOnly Property CookieContainer As System.Net.CookieContainer
        Get
            ' Reading this builds the authentication proxy if needed. Every other proxy shares its
            ' container, so the session cookie set by Login is sent on every service call.
            Return AuthenticationService().CookieContainer
        End Get
    End Property

    ''' <summary>
    ''' Gets (or constructs if needed) the EPS web service proxy
    ''' </summary>
    Public ReadOnly Property EPSService() As P6Co.WS.EPS.EPSService
        Get
            If _EPSService Is Nothing Then
                _EPSService = New P6Co.WS.EPS.EPSService()
                ' The cookie container is shared rather than new, so this proxy sends the login
                ' session cookie.
                _EPSService.CookieContainer = CookieContainer
                _EPSService.Url = EPSServiceUrl
                _EPSService.Timeout = TimeOutDelayMilliseconds
                OnPropertyChanged("EPSService")
            End If
            Return _EPSService
        End Get
    End Property

    ''' <summary>
    ''' Gets (or constructs if needed) the Project web service proxy
    ''' </summary>
    Public ReadOnly Property ProjectService() As P6Co.WS.Project.ProjectService
        Get
            If _ProjectService Is Nothing Then
                _ProjectService = New P6Co.WS.Project.ProjectService()
                _ProjectService.CookieContainer = CookieContainer
                _ProjectService.Url = ProjectServiceUrl
                _ProjectService.Timeout = TimeOutDelayMilliseconds
                OnPropertyChanged("ProjectService")
            End If
            Return _ProjectService
        End Get
    End Property

    ''' <summary>
    ''' Gets (or constructs if needed) the Activity web service proxy
    ''' </summary>
    Public ReadOnly Property ActivityService() As P6Co.WS.Activity.ActivityService
        Get
            If _ActivityService Is Nothing Then
                _ActivityService = New P6Co.WS.Activity.ActivityService()
                _ActivityService.CookieContainer = CookieContainer
                _ActivityService.Url = ActivityServiceUrl
                _ActivityService.Timeout = TimeOutDelayMilliseconds
                OnPropertyChanged("ActivityService")
            End If
            Return _ActivityService
        End Get
    End Property

    ''' <summary>
    ''' Gets (or constructs if needed) the Activity Code Type web service proxy
    ''' </summary>
    Public ReadOnly Property ActivityCodeTypeService() As P6Co.WS.ActivityCodeType.ActivityCodeTypeService
        Get
            If _ActivityCodeTypeService Is Nothing Then
                _ActivityCodeTypeService = New P6Co.WS.ActivityCodeType.ActivityCodeTypeService()
                _ActivityCodeTypeService.CookieContainer = CookieContainer
                _ActivityCodeTypeService.Url = ActivityCodeTypeServiceUrl
                _ActivityCodeTypeService.Timeout = TimeOutDelayMilliseconds
                OnPropertyChanged("ActivityCodeTypeService")
            End If
            Return _ActivityCodeTypeService
        End Get
    End Property

    ''' <summary>
    ''' Gets (or constructs if needed) the Activity Code Assignment web service proxy
    ''' </summary>
    Public ReadOnly Property ActivityCodeAssignmentService() As P6Co.WS.ActivityCodeAssignment.ActivityCodeAssignmentService
        Get
            If _ActivityCodeAssignmentService Is Nothing Then
                _ActivityCodeAssignmentService = New P6Co.WS.ActivityCodeAssignment.ActivityCodeAssignmentService()
                _ActivityCodeAssignmentService.CookieContainer = CookieContainer
                _ActivityCodeAssignmentService.Url = ActivityCodeAssignmentServiceUrl
                _ActivityCodeAssignmentService.Timeout = TimeOutDelayMilliseconds
                OnPropertyChanged("ActivityCodeAssignmentService")
            End If
            Return _ActivityCodeAssignmentService
        End Get
    End Property

    ''' <summary>
    ''' Gets (of constructs if needed) the ActivityUDFValue web service proxy
    ''' </summary>
    Public ReadOnly Property UDFValueService() As P6Co.WS.UDFValue.UDFValueService
        Get
            If _UDFValueService Is Nothing Then
                _UDFValueService = New P6Co.WS.UDFValue.UDFValueService()
                _UDFValueService.CookieContainer = CookieContainer
                _UDFValueService.Url = UDFValueServiceUrl
                _UDFValueService.Timeout = TimeOutDelayMilliseconds
                OnPropertyChanged("UDFValueService")
            End If
            Return _UDFValueService
        End Get
    End Property

    ''' <summary>
    ''' Gets (of constructs if needed) the UDF Type web service proxy
    ''' </summary>
    Public ReadOnly Property UDFTypeService() As P6Co.WS.UDFType.UDFTypeService
        Get
            If _UDFTypeService Is Nothing Then
                _UDFTypeService = New P6Co.WS.UDFType.UDFTypeService()
                _UDFTypeService.CookieContainer = CookieContainer
                _UDFTypeService.Url = UDFTypeServiceUrl
                _UDFTypeService.Timeout = TimeOutDelayMilliseconds
                OnPropertyChanged("UDFTypeService")
            End If
            Return _UDFTypeService
        End Get
    End Property

    ''' <summary>
    ''' Gets or Sets the database Id
    ''' </summary>
    Public Property DatabaseId As Integer
        Get
            Return _DatabaseId
        End Get
        Set(value As Integer)
            If value = _DatabaseId Then
                Return
            End If
            _DatabaseId = value
            OnPropertyChanged(XML_P6LDS_DATABASE_ID)
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Database name
    ''' </summary>
    Public Property DatabaseName As String
        Get
            Return _DatabaseName
        End Get
        Set(value As String)
            ' VB string "=" treats Nothing and "" as equal, so switching between them does not
            ' raise a change event.
            If value = _DatabaseName Then
                Return
            End If
            _DatabaseName = value
            OnPropertyChanged(XML_P6LDS_DATABASE)
        End Set
    End Property

    Public Function GetConfigurationControl() As System.Windows.Forms.UserControl Implements DalbeTra.Api.Gui.IUserConfigurable.GetConfigurationControl
        Return New P6WSDataSourceControl(Me)
    End Function

    ''' <summary>
    ''' Gets a boolean indicating if the data source is configured
    ''' To override by derived class
    ''' </summary>
    Public Overrides ReadOnly Property IsConfigured() As Boolean Implements DalbeTra.Api.Gui.IUserConfigurable.IsConfigured
        Get
            Return _IsConfigured
        End Get
    End Property

    ''' <summary>
    ''' Create a new view, using the object type specific view
    ''' </summary>
    Public Overrides Function NewView() As SensDataView
        ' The name comes from the number of views, for example with two views the next one is
        ' "Project 3".
        Dim ViewName As String = "Project " & (DataViews.Count + 1)
        Return New P6WSDataView(Me, ViewName)
    End Function

    ''' <summary>
    ''' Gets a string containing information on the data source (databasename & server instance name for example)
    ''' Usefull for "list" display
    ''' </summary>
    Public Overrides ReadOnly Property Info As String
        Get
            Return String.Format("Server: {0}, Instance: {1}", ServerUrl, DatabaseName)
        End Get
    End Property

    Public Overrides Function SupportedAuthenticationModes() As DalbeTra.Api.AuthenticationMode()
        ' Dim a(0) declares a one-element array, so this source offers a single authentication
        ' mode.
        Dim a(0) As AuthenticationMode
        ' The login and password fields of this mode are the ones used as Login and _Password in
        ' OnSourceInitializing.
        a(0) = New AuthenticationMode(1, "Login & Password", UserAuthenticationType.APIBinaryCredentials, "Login", "Password")
        Return a
    End Function

    ''' <summary>
    ''' The base handler runs first, then the login request is built from the current Login,
    ''' password and DatabaseId.
    ''' </summary>
    Protected Overrides Sub OnSourceInitializing(e As DalbeTra.Api.SensDataSourceEventArgs)
        MyBase.OnSourceInitializing(e)
        Try
            Dim credentials As P6Co.WS.Authentication.Login = New P6Co.WS.Authentication.Login()
            ' create credentials
            credentials.UserName = Login
            credentials.Password = _Password    ' Password
            credentials.DatabaseInstanceId = DatabaseId             ' instance id
            ' The XML serializer only sends an optional value type when its Specified flag is
            ' True; without this the instance id is left out of the login request.
            credentials.DatabaseInstanceIdSpecified = True

            ' login; This will set the cookies on the client used to maintain the user credentials for subsequent calls. 
            AuthenticationService().Login(credentials)
            ' IsConfigured becomes True only after Login returns without throwing.
            SetProperty(_IsConfigured, True, "IsConfigured")
        Catch ex As Exception
            SetProperty(_IsConfigured, False, "IsConfigured")
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Process a logout on P6 WS when source terminates
    ''' </summary>
    ''' <param name="e"></param>
    Protected Overrides Sub OnSourceTerminating(e As DalbeTra.Api.SensDataSourceEventArgs)
        MyBase.OnSourceTerminating(e)
        ' The field is checked rather than the property, because the property would build a new
        ' proxy with an empty cookie container just to log out.
        If IsInitialized Then
            If _AuthenticationService IsNot Nothing Then
                ' Logout is called with an empty string as its argument.
                AuthenticationService().Logout("")
            End If
        End If

    End Sub

    Protected Overrides Function GetXmlNamedElement(xmlDoc As DalbeTra.Api.XmlDocumentEx, rootName As String) As System.Xml.XmlElement
        Dim root As System.Xml.XmlElement = MyBase.GetXmlNamedElement(xmlDoc, rootName)
        ' The attribute names are the public constants, and LoadXmlElementData matches on the same
        ' names, so renaming one affects both saving and loading.
        root.SetAttribute(XML_P6LDS_SERVER, ServerUrl)
        root.SetAttribute(XML_P6LDS_TIMEOUT, CStr(TimeOutDelay))
        root.SetAttribute(XML_P6LDS_DATABASE, DatabaseName)
        ' The id is written as it stands, including the initial -1 when none was set.
        root.SetAttribute(XML_P6LDS_DATABASE_ID, CStr(DatabaseId))
        Return root
    End Function


    Protected Overrides Sub LoadXmlElementData(Elt As System.Xml.XmlElement)
        MyBase.LoadXmlElementData(Elt)
        ' Attributes are applied in file order. A ServerUrl attribute disposes any proxies built
        ' so far. Names not listed here are left to the base class.
        For Each at As System.Xml.XmlAttribute In Elt.Attributes
            Select Case at.Name
                Case XML_P6LDS_SERVER
                    ServerUrl = at.Value
                Case XML_P6LDS_TIMEOUT
                    ' Integer.Parse throws on a non-numeric or empty value, so a bad timeout
                    ' attribute stops the load.
                    TimeOutDelay = Integer.Parse(at.Value)
                Case XML_P6LDS_DATABASE
                    DatabaseName = at.Value
                Case XML_P6LDS_DATABASE_ID
                    ' CInt on a string also accepts a decimal text and rounds it, where
                    ' Integer.Parse would reject it.
                    DatabaseId = CInt(at.Value)
            End Select
        Next
    End Sub

#Region "Dispose"
    ''' <summary>
    ''' The base class is disposed first, then the web service proxies, but only when called from
    ''' Dispose rather than from a finalizer.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
        If disposing Then
            DisposeManagedObjects()
        End If
    End Sub

    ''' <summary>
    ''' Dispose managed elements
    ''' </summary>
    Private Sub DisposeManagedObjects()
        DisposeServices()
    End Sub

#End Region

End Class
