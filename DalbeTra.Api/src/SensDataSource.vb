Imports System.ComponentModel
Imports System.Reflection
Imports System.Security.Cryptography
Imports System.Text
Imports System.Xml

Namespace DalbeTra.Api
''' <summary>
''' Base of every data-source plug-in: a connection (file, server, service...) that gives one or
''' more views. A source is initialised (connected) before its views load data, and terminated
''' when closed. Credentials are kept out of the project file: the SourceAuthenticator caches them,
''' encrypted with the source's EncryptionEntropy.
''' </summary>
Public MustInherit Class SensDataSource
    Inherits XmlSerializable
    Implements IVirtualizeStructure
    Implements IDisposable

#Region "Construction"
    Protected Sub New()
        _DataViews = New SensDataViewsList(Me)
    End Sub

    ''' <summary>Creates a new view of this source's own type of view.</summary>
    Public MustOverride Function NewView() As SensDataView

    ''' <summary>The full name of the source's type, as stored in the project file.</summary>
    Public ReadOnly Property TypeName As String
        Get
            Return Me.GetType.FullName
        End Get
    End Property
#End Region

#Region "Identity"
    Public Const DEFAULT_SOURCE_NAME As String = "New Source"

    Private _SourceId As Guid = Guid.NewGuid
    Public ReadOnly Property SourceId As Guid
        Get
            Return _SourceId
        End Get
    End Property

    Private _Name As String = DEFAULT_SOURCE_NAME
    Public Property Name As String Implements IVirtualizeStructure.Name
        Get
            Return _Name
        End Get
        Set(value As String)
            SetProperty(_Name, value, XML_SDS_NAME)
        End Set
    End Property

    Private _VirtualPath As String = ""
    Public Property VirtualPath As String Implements IVirtualizeStructure.VirtualPath
        Get
            Return _VirtualPath
        End Get
        Set(value As String)
            SetProperty(_VirtualPath, value, XML_SDS_VIRTUAL_PATH)
        End Set
    End Property

    ''' <summary>A short description of the connection (file, server...), shown in lists.</summary>
    Public Overridable ReadOnly Property Info As String Implements IVirtualizeStructure.Info
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property FullPath As String
        Get
            Return VirtualPath & Name
        End Get
    End Property

    ''' <summary>Whether enough is set for the source to be initialised.</summary>
    Public Overridable ReadOnly Property IsConfigured As Boolean
        Get
            Return True
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return Name
    End Function
#End Region

#Region "Parent"
    Private _Parent As SensDataNode
    ''' <summary>The project tree that holds the source.</summary>
    Public ReadOnly Property Parent As SensDataNode
        Get
            Return _Parent
        End Get
    End Property

    Public Sub SetParent(node As SensDataNode)
        If SetUnlockedProperty(_Parent, node, NameOf(Parent)) Then
            ParametersStore.ParentStore = node?.Parent?.ParametersStore
        End If
    End Sub

    Public ReadOnly Property IsOrphan As Boolean
        Get
            Return Parent Is Nothing
        End Get
    End Property

    Public ReadOnly Property ParentDispatcher As SensDispatcher
        Get
            Return Parent?.Parent
        End Get
    End Property

    ''' <summary>Resolves a path relative to the project (see SensDispatcher.ResolveRelativePath).</summary>
    Public Function ResolveRelativePath(filePath As String) As String
        If ParentDispatcher Is Nothing Then Return filePath
        Return ParentDispatcher.ResolveRelativePath(filePath)
    End Function

    Public ReadOnly Property ParametersStore As New ParametersStore(Function() Name, False)
#End Region

#Region "Views"
    Private WithEvents _DataViews As SensDataViewsList
    Public ReadOnly Property DataViews As SensDataViewsList
        Get
            Return _DataViews
        End Get
    End Property

    Public ReadOnly Property HasView As Boolean
        Get
            Return DataViews.Count > 0
        End Get
    End Property

    Public Function GetView(viewId As Guid) As SensDataView
        Return DataViews.FirstOrDefault(Function(v) v.ViewId = viewId)
    End Function

    Public Event ViewsListChanged(sender As Object, e As ListChangedEventArgs)
    Private Sub DataViews_ListChanged(sender As Object, e As ListChangedEventArgs) Handles _DataViews.ListChanged
        RaiseEvent ViewsListChanged(Me, e)
    End Sub
#End Region

#Region "Initialisation"
    Private _IsInitialized As Boolean
    Public ReadOnly Property IsInitialized As Boolean
        Get
            Return _IsInitialized
        End Get
    End Property

    Public Event InitializationChanged(sender As Object, e As EventArgs)
    Public Event SourceInitializing(sender As Object, e As SensDataSourceEventArgs)
    Public Event SourceTerminating(sender As Object, e As SensDataSourceEventArgs)

    Private Sub SetInitialized(value As Boolean)
        If SetUnlockedProperty(_IsInitialized, value, NameOf(IsInitialized)) Then RaiseEvent InitializationChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Connects the source: asks for credentials through the SourceAuthenticator when they are
    ''' needed, then runs OnSourceInitializing. A source already initialised is terminated first.
    ''' </summary>
    Public Sub Initialize()
        If IsInitialized Then Terminate()
        If AuthenticationRequired Then
            SourceAuthenticator.Authenticator.AuthenticateSource(Me)
            ' The handler of the authentication may have initialised the source already.
            If IsInitialized Then Return
        End If
        OnSourceInitializing(New SensDataSourceEventArgs(Me))
        SetInitialized(True)
    End Sub

    ''' <summary>Disconnects the source; its views are unloaded.</summary>
    Public Sub Terminate()
        If Not IsInitialized Then Return
        Try
            OnSourceTerminating(New SensDataSourceEventArgs(Me))
        Finally
            SetInitialized(False)
        End Try
    End Sub

    ''' <summary>The connection work of the plug-in; overrides call the base first.</summary>
    Protected Overridable Sub OnSourceInitializing(e As SensDataSourceEventArgs)
        RaiseEvent SourceInitializing(Me, e)
    End Sub

    Protected Overridable Sub OnSourceTerminating(e As SensDataSourceEventArgs)
        RaiseEvent SourceTerminating(Me, e)
        For Each v In DataViews.ToList
            v.Terminate()
        Next
    End Sub
#End Region

#Region "Authentication"
    Private _Login As String
    Public Property Login As String
        Get
            Return _Login
        End Get
        Set(value As String)
            SetUnlockedProperty(_Login, value, NameOf(Login))
        End Set
    End Property

    ''' <summary>The password, never written to the project file.</summary>
    Protected _Password As String
    Public WriteOnly Property Password As String
        Set(value As String)
            If Equals(_Password, value) Then Return
            _Password = value
            OnPropertyChanged(NameOf(HasPassword))
        End Set
    End Property

    Public ReadOnly Property HasPassword As Boolean
        Get
            Return Not String.IsNullOrEmpty(_Password)
        End Get
    End Property

    ''' <summary>The entropy mixed in the encryption of the credentials; set by each plug-in.</summary>
    Protected Property EncryptionEntropy As Byte()

    ''' <summary>The authentication modes the plug-in can use. Empty when it needs none.</summary>
    Public Overridable Function SupportedAuthenticationModes() As AuthenticationMode()
        Return New AuthenticationMode() {}
    End Function

    ''' <summary>The supported modes the user allows for this source.</summary>
    Public ReadOnly Property EnabledAuthenticationModes As New BindingList(Of AuthenticationMode)

    Private _AuthenticationMode As AuthenticationMode
    ''' <summary>The mode used to connect; the first enabled mode when none is chosen.</summary>
    Public Property AuthenticationMode As AuthenticationMode
        Get
            Return If(_AuthenticationMode, EnabledAuthenticationModes.FirstOrDefault)
        End Get
        Set(value As AuthenticationMode)
            SetUnlockedProperty(_AuthenticationMode, value, NameOf(AuthenticationMode))
        End Set
    End Property

    ''' <summary>True when the authentication mode needs a login or a password that is missing.</summary>
    Public ReadOnly Property AuthenticationRequired As Boolean
        Get
            Dim mode = AuthenticationMode
            If mode Is Nothing Then Return False
            Return (mode.Type.LoginRequired AndAlso String.IsNullOrEmpty(Login)) OrElse (mode.Type.PasswordRequired AndAlso Not HasPassword)
        End Get
    End Property

    ''' <summary>The login and password, encrypted for the current user.</summary>
    Public ReadOnly Property EncryptedCredentials As String
        Get
            Dim clear = Encoding.UTF8.GetBytes(Login & ControlChars.NullChar & _Password)
            Return Convert.ToBase64String(ProtectedData.Protect(clear, EncryptionEntropy, DataProtectionScope.CurrentUser))
        End Get
    End Property

    Public Sub LoadCredentialsFromEncryptedString(encrypted As String)
        Dim clear = Encoding.UTF8.GetString(ProtectedData.Unprotect(Convert.FromBase64String(encrypted), EncryptionEntropy, DataProtectionScope.CurrentUser))
        Dim parts = clear.Split(ControlChars.NullChar)
        Login = parts(0)
        Password = If(parts.Length > 1, parts(1), Nothing)
    End Sub

    ''' <summary>The name written with edits: the login, else the licensed user, else the Windows user.</summary>
    Public Function GetSafeUserName() As String
        If Not String.IsNullOrEmpty(Login) Then Return Login
        Dim user As String = Nothing
        Try
            user = LicenceHolder.Holder.LicensedUser
        Catch
        End Try
        Return If(String.IsNullOrEmpty(user), Environment.UserName, user)
    End Function
#End Region

#Region "Configuration from files and urls"
    ''' <summary>Sets public properties of the source from name/value pairs (automation arguments).</summary>
    Public Sub SetFieldsFromArgs(args As IDictionary(Of String, String))
        SetFieldsFromArgs(Me, args)
    End Sub

    Friend Shared Sub SetFieldsFromArgs(target As Object, args As IDictionary(Of String, String))
        If args Is Nothing Then Return
        For Each kvp In args
            Dim p = target.GetType.GetProperty(kvp.Key.TrimStart("-"c), BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
            If p Is Nothing OrElse Not p.CanWrite Then Throw New ArgumentException(String.Format("'{0}' has no property '{1}'.", target.GetType.Name, kvp.Key))
            If p.PropertyType.IsEnum Then
                p.SetValue(target, [Enum].Parse(p.PropertyType, kvp.Value, True))
            Else
                p.SetValue(target, Convert.ChangeType(kvp.Value, p.PropertyType, Globalization.CultureInfo.InvariantCulture))
            End If
        Next
    End Sub
#End Region

#Region "Xml"
    Public Const XML_SDS_ROOT As String = "SensDataSource"
    Public Const XML_SDS_TYPE As String = "SourceType"
    Public Const XML_SDS_ID As String = "SourceId"
    Public Const XML_SDS_NAME As String = "Name"
    Public Const XML_SDS_VIRTUAL_PATH As String = "VirtualPath"
    Public Const XML_SDS_LOGIN As String = "Login"
    Public Const XML_SDS_AUTH_MODES As String = "AuthenticationModes"
    Public Const XML_SDS_VIEWS As String = "DataViews"

    Public NotOverridable Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_SDS_ROOT
        End Get
    End Property

    ''' <summary>The type of source that an element holds, to create it before loading.</summary>
    Public Shared Function GetTypeFromXmlElement(elt As XmlElement) As String
        Return elt.GetAttribute(XML_SDS_TYPE)
    End Function

    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
        Dim elt As XmlElement = xmlDoc.CreateElement(rootName)
        elt.SetAttribute(XML_SDS_TYPE, TypeName)
        elt.SetAttribute(XML_SDS_ID, SourceId.ToString)
        elt.SetAttribute(XML_SDS_NAME, Name)
        elt.SetAttribute(XML_SDS_VIRTUAL_PATH, VirtualPath)
        If Not String.IsNullOrEmpty(Login) Then elt.SetAttribute(XML_SDS_LOGIN, Login)
        If EnabledAuthenticationModes.Count > 0 Then elt.SetAttribute(XML_SDS_AUTH_MODES, String.Join(",", EnabledAuthenticationModes.Select(Function(m) m.Id)))
        elt.AppendChild(ParametersStore.ToXmlDefaultElement(xmlDoc))
        Dim viewsElt As XmlElement = xmlDoc.CreateElement(XML_SDS_VIEWS)
        For Each v In DataViews
            viewsElt.AppendChild(v.ToXmlDefaultElement(xmlDoc))
        Next
        elt.AppendChild(viewsElt)
        Return elt
    End Function

    Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)
        For Each attr As XmlAttribute In Elt.Attributes
            Select Case attr.Name
                Case XML_SDS_ID : _SourceId = Guid.Parse(attr.Value)
                Case XML_SDS_NAME : Name = attr.Value
                Case XML_SDS_VIRTUAL_PATH : VirtualPath = attr.Value
                Case XML_SDS_LOGIN : Login = attr.Value
                Case XML_SDS_AUTH_MODES
                    EnabledAuthenticationModes.Clear()
                    Dim supported = SupportedAuthenticationModes()
                    For Each id In attr.Value.Split(","c)
                        Dim m = supported.FirstOrDefault(Function(x) x.Id.ToString = id)
                        If m IsNot Nothing Then EnabledAuthenticationModes.Add(m)
                    Next
            End Select
        Next
        For Each child As XmlNode In Elt.ChildNodes
            Select Case child.Name
                Case ParametersStore.XML_PS_ROOT
                    ParametersStore.LoadXmlElement(CType(child, XmlElement))
                Case XML_SDS_VIEWS
                    DataViews.Clear()
                    For Each vElt As XmlNode In child.ChildNodes
                        If vElt.Name <> SensDataView.XML_SDV_ROOT Then Continue For
                        Dim v As SensDataView = NewView()
                        ' The view joins the source first, so that it can reach it while loading.
                        v.SetParent(Me)
                        v.LoadXmlElement(CType(vElt, XmlElement))
                        DataViews.Add(v)
                    Next
            End Select
        Next
    End Sub
#End Region

#Region "IDisposable"
    Private _Disposed As Boolean

    Protected Overridable Sub Dispose(disposing As Boolean)
        If _Disposed Then Return
        If disposing Then
            Try
                Terminate()
            Finally
                For Each v In DataViews
                    v.Dispose()
                Next
            End Try
        End If
        _Disposed = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub
#End Region

End Class
End Namespace
