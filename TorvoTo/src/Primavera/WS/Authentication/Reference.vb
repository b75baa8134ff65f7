' Client proxy for an authentication SOAP web service, along with the XML-serialized request and
' response classes it exchanges. AuthenticationService takes its endpoint from application
' settings. It offers each operation two ways: as a blocking call that returns the deserialized
' response, and as an Async pair whose outcome arrives through a matching Completed event. The
' shadowed Url and UseDefaultCredentials properties share one flag. Default credentials switched
' on automatically for a localhost endpoint are switched off again when the URL moves elsewhere,
' unless a caller set them. The data classes are property bags whose Specified companions decide
' whether optional value-type elements are written.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Primavera.WS.Authentication

    ''' <summary>
    ''' Proxy over SoapHttpClientProtocol: Invoke and InvokeAsync take the method name, read that
    ''' method's SoapDocumentMethod and XmlElement attributes, and turn them into the request
    ''' envelope and the typed result. The XmlInclude entry lets the serializer recognize
    ''' IntegrationFaultType, which no method signature names.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="AuthenticationServiceSOAP12Binding", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Authentication/V1"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(IntegrationFaultType))>  _
    Public Class AuthenticationService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' One completion delegate per operation. Each is created the first time its Async method
        ''' runs and then reused for every later call, so repeated calls allocate no new delegate.
        ''' </summary>
        Private LoginOperationCompleted As System.Threading.SendOrPostCallback

        Private LogoutOperationCompleted As System.Threading.SendOrPostCallback

        Private ReadDatabaseInstancesOperationCompleted As System.Threading.SendOrPostCallback

        Private ReadSessionPropertiesOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateSessionPropertiesOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' True once a caller has chosen the credential mode, or when the configured URL is not a
        ''' localhost endpoint. The Url setter only resets default credentials automatically while
        ''' this is False.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        ''' <summary>
        ''' Reads the endpoint from My.MySettings. If the endpoint is a localhost service, it turns
        ''' default credentials on and records that choice as automatic rather than explicit.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            ' Assigning through Me.Url runs the shadowed setter, so the localhost check in that
            ' setter also applies to the configured URL.
            Me.Url = My.MySettings.Default.PrimaveraP6Source_Primavera_WS_AuthenticationService_AuthenticationService
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Going through the shadowed property sets the explicit flag to True as a side
                ' effect. The next line must come after it to clear the flag again, or a later
                ' move to a remote URL would keep sending default credentials.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a remote configured URL the flag is marked explicit. Later Url changes
                ' therefore never touch UseDefaultCredentials on their own.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub

        ''' <summary>
        ''' Shadows the base Url so that changing endpoints can undo automatic credential settings
        ''' before the new address is stored.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes MyBase directly so the explicit flag stays False. Setting it through
                    ' Me would mark the choice as made by a caller.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Stored last, after the check has compared the old and new URLs.
                MyBase.Url = value
            End Set
        End Property

        ''' <summary>
        ''' Shadows the base property so that any assignment by a caller, True or False, is
        ''' remembered as explicit and protected from the automatic reset in the Url setter.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property

        ''' <summary>
        ''' Each event is raised on completion of the matching Async call. It fires only if a
        ''' handler is attached at the moment the operation finishes.
        ''' </summary>
        Public Event LoginCompleted As LoginCompletedEventHandler

        Public Event LogoutCompleted As LogoutCompletedEventHandler

        Public Event ReadDatabaseInstancesCompleted As ReadDatabaseInstancesCompletedEventHandler

        Public Event ReadSessionPropertiesCompleted As ReadSessionPropertiesCompletedEventHandler

        Public Event UpdateSessionPropertiesCompleted As UpdateSessionPropertiesCompletedEventHandler

        ''' <summary>
        ''' Blocking call. Bare parameter style makes the Login object the whole SOAP body element,
        ''' and the SOAP action header is urn:Login. Transport or SOAP faults surface as exceptions
        ''' from Invoke.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:Login", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function Login(<System.Xml.Serialization.XmlElementAttribute("Login", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Authentication/V1")> ByVal Login1 As Login) As <System.Xml.Serialization.XmlElementAttribute("LoginResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Authentication/V1")> LoginResponse
            ' Invoke returns the deserialized return values as an array. The single response
            ' element is at index 0.
            Dim results() As Object = Me.Invoke("Login", New Object() {Login1})
            Return CType(results(0),LoginResponse)
        End Function

        ''' <summary>
        ''' Convenience overload with no user state. Handlers then see Nothing in UserState.
        ''' </summary>
        Public Overloads Sub LoginAsync(ByVal Login1 As Login)
            Me.LoginAsync(Login1, Nothing)
        End Sub

        ''' <summary>
        ''' userState is returned in the event args so a caller can match completions to requests.
        ''' It is also the key CancelAsync uses to cancel this request.
        ''' </summary>
        Public Overloads Sub LoginAsync(ByVal Login1 As Login, ByVal userState As Object)
            If (Me.LoginOperationCompleted Is Nothing) Then
                Me.LoginOperationCompleted = AddressOf Me.OnLoginOperationCompleted
            End If
            ' InvokeAsync returns immediately. When the exchange ends, the base class posts the
            ' stored delegate back through the synchronization context captured at this call.
            Me.InvokeAsync("Login", New Object() {Login1}, Me.LoginOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Bridges the base class's untyped completion callback to the typed LoginCompleted event.
        ''' Results, error and cancellation status are forwarded unchanged, and
        ''' LoginCompletedEventArgs decides later whether reading Result throws.
        ''' </summary>
        Private Sub OnLoginOperationCompleted(ByVal arg As Object)
            ' LoginCompletedEvent is the hidden backing field VB creates for the event. It is
            ' Nothing when no handler is attached, and the wrapping args are then never built.
            If (Not (Me.LoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LoginCompleted(Me, New LoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Logout takes an untyped Object as its body, so whatever the caller passes is serialized
        ''' as the Logout element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:Logout", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function Logout(<System.Xml.Serialization.XmlElementAttribute("Logout", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Authentication/V1")> ByVal Logout1 As Object) As <System.Xml.Serialization.XmlElementAttribute("LogoutResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Authentication/V1")> LogoutResponse
            Dim results() As Object = Me.Invoke("Logout", New Object() {Logout1})
            Return CType(results(0),LogoutResponse)
        End Function

        Public Overloads Sub LogoutAsync(ByVal Logout1 As Object)
            Me.LogoutAsync(Logout1, Nothing)
        End Sub

        Public Overloads Sub LogoutAsync(ByVal Logout1 As Object, ByVal userState As Object)
            If (Me.LogoutOperationCompleted Is Nothing) Then
                Me.LogoutOperationCompleted = AddressOf Me.OnLogoutOperationCompleted
            End If
            Me.InvokeAsync("Logout", New Object() {Logout1}, Me.LogoutOperationCompleted, userState)
        End Sub

        Private Sub OnLogoutOperationCompleted(ByVal arg As Object)
            If (Not (Me.LogoutCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LogoutCompleted(Me, New LogoutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Returns the list of database instances. The XmlArray attributes read a
        ''' ReadDatabaseInstancesResponse wrapper whose DatabaseInstance children become the array
        ''' elements, and IsNullable False means no nil items are expected.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:ReadDatabaseInstances", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function ReadDatabaseInstances(<System.Xml.Serialization.XmlElementAttribute("ReadDatabaseInstances", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Authentication/V1")> ByVal ReadDatabaseInstances1 As Object) As <System.Xml.Serialization.XmlArrayAttribute("ReadDatabaseInstancesResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Authentication/V1"), System.Xml.Serialization.XmlArrayItemAttribute("DatabaseInstance", IsNullable:=false)> ReadDatabaseInstancesResponseDatabaseInstance()
            Dim results() As Object = Me.Invoke("ReadDatabaseInstances", New Object() {ReadDatabaseInstances1})
            ' The cast is to an array type. Element 0 of the results holds the whole array, not
            ' its first instance.
            Return CType(results(0),ReadDatabaseInstancesResponseDatabaseInstance())
        End Function

        Public Overloads Sub ReadDatabaseInstancesAsync(ByVal ReadDatabaseInstances1 As Object)
            Me.ReadDatabaseInstancesAsync(ReadDatabaseInstances1, Nothing)
        End Sub

        Public Overloads Sub ReadDatabaseInstancesAsync(ByVal ReadDatabaseInstances1 As Object, ByVal userState As Object)
            If (Me.ReadDatabaseInstancesOperationCompleted Is Nothing) Then
                Me.ReadDatabaseInstancesOperationCompleted = AddressOf Me.OnReadDatabaseInstancesOperationCompleted
            End If
            Me.InvokeAsync("ReadDatabaseInstances", New Object() {ReadDatabaseInstances1}, Me.ReadDatabaseInstancesOperationCompleted, userState)
        End Sub

        Private Sub OnReadDatabaseInstancesOperationCompleted(ByVal arg As Object)
            If (Not (Me.ReadDatabaseInstancesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ReadDatabaseInstancesCompleted(Me, New ReadDatabaseInstancesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Reads the properties of the current session. The argument is an untyped Object
        ''' serialized as the request body.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:ReadSessionProperties", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function ReadSessionProperties(<System.Xml.Serialization.XmlElementAttribute("ReadSessionProperties", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Authentication/V1")> ByVal ReadSessionProperties1 As Object) As <System.Xml.Serialization.XmlElementAttribute("ReadSessionPropertiesResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Authentication/V1")> ReadSessionPropertiesResponse
            Dim results() As Object = Me.Invoke("ReadSessionProperties", New Object() {ReadSessionProperties1})
            Return CType(results(0),ReadSessionPropertiesResponse)
        End Function

        Public Overloads Sub ReadSessionPropertiesAsync(ByVal ReadSessionProperties1 As Object)
            Me.ReadSessionPropertiesAsync(ReadSessionProperties1, Nothing)
        End Sub

        Public Overloads Sub ReadSessionPropertiesAsync(ByVal ReadSessionProperties1 As Object, ByVal userState As Object)
            If (Me.ReadSessionPropertiesOperationCompleted Is Nothing) Then
                Me.ReadSessionPropertiesOperationCompleted = AddressOf Me.OnReadSessionPropertiesOperationCompleted
            End If
            Me.InvokeAsync("ReadSessionProperties", New Object() {ReadSessionProperties1}, Me.ReadSessionPropertiesOperationCompleted, userState)
        End Sub

        Private Sub OnReadSessionPropertiesOperationCompleted(ByVal arg As Object)
            If (Not (Me.ReadSessionPropertiesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ReadSessionPropertiesCompleted(Me, New ReadSessionPropertiesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Sends session settings. Only the IgnoreNullComplexFields flag is modelled, and it is
        ''' written only when its Specified companion is True.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:UpdateSessionProperties", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function UpdateSessionProperties(<System.Xml.Serialization.XmlElementAttribute("UpdateSessionProperties", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Authentication/V1")> ByVal UpdateSessionProperties1 As UpdateSessionProperties) As <System.Xml.Serialization.XmlElementAttribute("UpdateSessionPropertiesResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Authentication/V1")> UpdateSessionPropertiesResponse
            Dim results() As Object = Me.Invoke("UpdateSessionProperties", New Object() {UpdateSessionProperties1})
            Return CType(results(0),UpdateSessionPropertiesResponse)
        End Function

        Public Overloads Sub UpdateSessionPropertiesAsync(ByVal UpdateSessionProperties1 As UpdateSessionProperties)
            Me.UpdateSessionPropertiesAsync(UpdateSessionProperties1, Nothing)
        End Sub

        Public Overloads Sub UpdateSessionPropertiesAsync(ByVal UpdateSessionProperties1 As UpdateSessionProperties, ByVal userState As Object)
            If (Me.UpdateSessionPropertiesOperationCompleted Is Nothing) Then
                Me.UpdateSessionPropertiesOperationCompleted = AddressOf Me.OnUpdateSessionPropertiesOperationCompleted
            End If
            Me.InvokeAsync("UpdateSessionProperties", New Object() {UpdateSessionProperties1}, Me.UpdateSessionPropertiesOperationCompleted, userState)
        End Sub

        Private Sub OnUpdateSessionPropertiesOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateSessionPropertiesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateSessionPropertiesCompleted(Me, New UpdateSessionPropertiesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Shadows the base method and forwards to it unchanged. userState must be the same object
        ''' given to the Async call that should be cancelled.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub

        ''' <summary>
        ''' Decides whether a URL counts as a local development service: host equal to localhost,
        ''' ignoring case, and a port of 1024 or higher. Nothing or an empty reference returns False
        ''' without parsing.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal serviceUrl As String) As Boolean
            If ((serviceUrl Is Nothing)  _
                        OrElse (serviceUrl Is String.Empty)) Then
                Return false
            End If
            ' The Uri constructor throws for a relative or malformed string, and that exception
            ' propagates to the constructor or to the Url setter.
            Dim wsUri As System.Uri = New System.Uri(serviceUrl)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class

    ''' <summary>
    ''' Login request body. Its properties serialize in declaration order as child elements of the
    ''' Login element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Authentication/V1")>  _
    Public Class Login

        Private userNameField As String

        Private passwordField As String

        Private databaseInstanceIdField As Integer

        ''' <summary>
        ''' Controls whether DatabaseInstanceId is sent. While it is False the serializer leaves the
        ''' element out, even if DatabaseInstanceId is non-zero. Callers must set it to True to
        ''' choose an instance.
        ''' </summary>
        Private databaseInstanceIdFieldSpecified As Boolean

        Public Property UserName() As String
            Get
                Return Me.userNameField
            End Get
            Set
                Me.userNameField = value
            End Set
        End Property

        ''' <summary>
        ''' IsNullable makes a Nothing password serialize as an element marked nil instead of being
        ''' left out.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property Password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                Me.passwordField = value
            End Set
        End Property

        Public Property DatabaseInstanceId() As Integer
            Get
                Return Me.databaseInstanceIdField
            End Get
            Set
                Me.databaseInstanceIdField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML. The serializer pairs it with
        ''' DatabaseInstanceId by the Specified name suffix.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DatabaseInstanceIdSpecified() As Boolean
            Get
                Return Me.databaseInstanceIdFieldSpecified
            End Get
            Set
                Me.databaseInstanceIdFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Fault detail type in its own namespace, made known to the serializer through the XmlInclude
    ''' attribute on the proxy. It carries an error category, a numeric code, a description and a
    ''' server stack trace as plain strings and values.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/IntegrationFaultType/V1")>  _
    Public Class IntegrationFaultType

        Private errorTypeField As IntegrationFaultCodeType

        Private errorCodeField As Integer

        Private errorDescriptionField As String

        Private stackTraceField As String

        Public Property ErrorType() As IntegrationFaultCodeType
            Get
                Return Me.errorTypeField
            End Get
            Set
                Me.errorTypeField = value
            End Set
        End Property

        Public Property ErrorCode() As Integer
            Get
                Return Me.errorCodeField
            End Get
            Set
                Me.errorCodeField = value
            End Set
        End Property

        Public Property ErrorDescription() As String
            Get
                Return Me.errorDescriptionField
            End Get
            Set
                Me.errorDescriptionField = value
            End Set
        End Property

        Public Property StackTrace() As String
            Get
                Return Me.stackTraceField
            End Get
            Set
                Me.stackTraceField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Login reply with one optional Boolean. When the reply carries no Return element,
    ''' ReturnSpecified stays False and Return stays False, so a caller must check both to tell a
    ''' failed login from a missing answer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Authentication/V1")>  _
    Public Class LoginResponse

        Private returnField As Boolean

        ''' <summary>
        ''' Set by the serializer on deserialization when the Return element is present. It is also
        ''' read on serialization to decide whether to write Return.
        ''' </summary>
        Private returnFieldSpecified As Boolean

        Public Property [Return]() As Boolean
            Get
                Return Me.returnField
            End Get
            Set
                Me.returnField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ReturnSpecified() As Boolean
            Get
                Return Me.returnFieldSpecified
            End Get
            Set
                Me.returnFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Logout reply with the same optional Boolean shape as LoginResponse. ReturnSpecified tells
    ''' whether the server sent a value at all.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Authentication/V1")>  _
    Public Class LogoutResponse

        Private returnField As Boolean

        Private returnFieldSpecified As Boolean

        Public Property [Return]() As Boolean
            Get
                Return Me.returnField
            End Get
            Set
                Me.returnField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ReturnSpecified() As Boolean
            Get
                Return Me.returnFieldSpecified
            End Get
            Set
                Me.returnFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One item of the ReadDatabaseInstances result array. All of its value-type fields are
    ''' required: a missing element leaves the default value, with no Specified flag to show it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Authentication/V1")>  _
    Public Class ReadDatabaseInstancesResponseDatabaseInstance

        Private databaseInstanceIdField As Integer

        Private databaseEncodingField As String

        Private databaseNameField As String

        Private databaseTypeField As DatabaseTypeType

        Private databaseUrlField As String

        ''' <summary>
        ''' The identifier a caller can copy into Login.DatabaseInstanceId (with
        ''' DatabaseInstanceIdSpecified set to True) to choose this instance.
        ''' </summary>
        Public Property DatabaseInstanceId() As Integer
            Get
                Return Me.databaseInstanceIdField
            End Get
            Set
                Me.databaseInstanceIdField = value
            End Set
        End Property

        Public Property DatabaseEncoding() As String
            Get
                Return Me.databaseEncodingField
            End Get
            Set
                Me.databaseEncodingField = value
            End Set
        End Property

        Public Property DatabaseName() As String
            Get
                Return Me.databaseNameField
            End Get
            Set
                Me.databaseNameField = value
            End Set
        End Property

        Public Property DatabaseType() As DatabaseTypeType
            Get
                Return Me.databaseTypeField
            End Get
            Set
                Me.databaseTypeField = value
            End Set
        End Property

        Public Property DatabaseUrl() As String
            Get
                Return Me.databaseUrlField
            End Get
            Set
                Me.databaseUrlField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Session details returned by ReadSessionProperties. It has no Specified companions, so an
    ''' absent Boolean or Integer element reads as False or zero, the same as a value actually sent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Authentication/V1")>  _
    Public Class ReadSessionPropertiesResponse

        Private isValidField As Boolean

        Private userObjectIdField As Integer

        Private userNameField As String

        Private databaseInstanceIdField As Integer

        Private databaseEncodingField As String

        Private databaseNameField As String

        Private databaseTypeField As DatabaseTypeType

        Private databaseUrlField As String

        Private ignoreNullComplexFieldsField As Boolean

        ''' <summary>
        ''' Read this before trusting the other fields. The shown code makes no link between IsValid
        ''' and the rest of the properties.
        ''' </summary>
        Public Property IsValid() As Boolean
            Get
                Return Me.isValidField
            End Get
            Set
                Me.isValidField = value
            End Set
        End Property

        Public Property UserObjectId() As Integer
            Get
                Return Me.userObjectIdField
            End Get
            Set
                Me.userObjectIdField = value
            End Set
        End Property

        Public Property UserName() As String
            Get
                Return Me.userNameField
            End Get
            Set
                Me.userNameField = value
            End Set
        End Property

        Public Property DatabaseInstanceId() As Integer
            Get
                Return Me.databaseInstanceIdField
            End Get
            Set
                Me.databaseInstanceIdField = value
            End Set
        End Property

        Public Property DatabaseEncoding() As String
            Get
                Return Me.databaseEncodingField
            End Get
            Set
                Me.databaseEncodingField = value
            End Set
        End Property

        Public Property DatabaseName() As String
            Get
                Return Me.databaseNameField
            End Get
            Set
                Me.databaseNameField = value
            End Set
        End Property

        Public Property DatabaseType() As DatabaseTypeType
            Get
                Return Me.databaseTypeField
            End Get
            Set
                Me.databaseTypeField = value
            End Set
        End Property

        Public Property DatabaseUrl() As String
            Get
                Return Me.databaseUrlField
            End Get
            Set
                Me.databaseUrlField = value
            End Set
        End Property

        ''' <summary>
        ''' Reports the same session setting that UpdateSessionProperties sends.
        ''' </summary>
        Public Property IgnoreNullComplexFields() As Boolean
            Get
                Return Me.ignoreNullComplexFieldsField
            End Get
            Set
                Me.ignoreNullComplexFieldsField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Request body for UpdateSessionProperties. With IgnoreNullComplexFieldsSpecified left False
    ''' the element is left out, and the body carries no setting.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Authentication/V1")>  _
    Public Class UpdateSessionProperties

        Private ignoreNullComplexFieldsField As Boolean

        ''' <summary>
        ''' Must be set to True together with IgnoreNullComplexFields. Otherwise the value is never
        ''' sent, including a True value.
        ''' </summary>
        Private ignoreNullComplexFieldsFieldSpecified As Boolean

        Public Property IgnoreNullComplexFields() As Boolean
            Get
                Return Me.ignoreNullComplexFieldsField
            End Get
            Set
                Me.ignoreNullComplexFieldsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property IgnoreNullComplexFieldsSpecified() As Boolean
            Get
                Return Me.ignoreNullComplexFieldsFieldSpecified
            End Get
            Set
                Me.ignoreNullComplexFieldsFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Reply to UpdateSessionProperties with one optional Boolean. ReturnSpecified is False when
    ''' the server omitted it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Authentication/V1")>  _
    Public Class UpdateSessionPropertiesResponse

        Private returnField As Boolean

        Private returnFieldSpecified As Boolean

        Public Property [Return]() As Boolean
            Get
                Return Me.returnField
            End Get
            Set
                Me.returnField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ReturnSpecified() As Boolean
            Get
                Return Me.returnFieldSpecified
            End Get
            Set
                Me.returnFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Event data for LoginCompleted. It holds the raw results array and exposes the typed response
    ''' only after checking the error and cancellation state kept by AsyncCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class LoginCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' The untyped results from the completed invocation. On error or cancellation the Result
        ''' getter throws before this array is read.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend, so only this assembly, in practice the completion handler, builds these
        ''' arguments.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As LoginResponse
            Get
                ' Throws if the operation failed or was cancelled: a TargetInvocationException
                ' wrapping Error, or an InvalidOperationException for cancellation. Check Error
                ' and Cancelled first to avoid the exception.
                Me.RaiseExceptionIfNecessary
                ' Same shape as the synchronous Login: the response element is results(0).
                Return CType(Me.results(0),LoginResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Event data for LogoutCompleted. It follows the same pattern as LoginCompletedEventArgs, with
    ''' a LogoutResponse result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class LogoutCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As LogoutResponse
            Get
                ' Reading Result after a failed or cancelled Logout throws here instead of
                ' returning Nothing.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),LogoutResponse)
            End Get
        End Property
    End Class

End Namespace
