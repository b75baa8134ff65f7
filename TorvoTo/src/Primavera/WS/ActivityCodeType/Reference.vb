' Client proxy for a remote SOAP service that creates, reads, updates and deletes activity code
' type records. Each synchronous operation passes its operation name and arguments to the base
' Invoke and casts the first result. Each asynchronous pair caches a completion callback, hands
' the call to InvokeAsync, and when the call finishes wraps the outcome in a typed event-args
' object and raises the matching event. ActivityCodeType and the request and response classes are
' the XML payloads. Its value-type properties travel only when their Specified flags are True. The
' service class also keeps UseDefaultCredentials in step with whether the endpoint URL is local.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Primavera.WS.ActivityCodeType
    
    ''' <summary>
    ''' Derives from SoapHttpClientProtocol, whose Invoke and InvokeAsync serialize arguments with
    ''' XmlSerializer and post them over HTTP. The binding attribute ties every operation below to
    ''' the named port binding in the service's XML namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ActivityCodeTypePortBinding", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/ActivityCodeType/V1")>  _
    Public Class ActivityCodeTypeService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion delegate for the asynchronous Create call. It is Nothing until the first
        ''' CreateActivityCodeTypesAsync call, which creates it, and later calls reuse it; the three
        ''' fields below follow the same pattern.
        ''' </summary>
        Private CreateActivityCodeTypesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReadActivityCodeTypesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateActivityCodeTypesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteActivityCodeTypesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only when the constructor switched default credentials on by itself for a local
        ''' endpoint. Any assignment through the UseDefaultCredentials property sets it True, and
        ''' after that the Url setter leaves credentials alone.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Takes the endpoint from application settings. For a local endpoint it turns default
        ''' credentials on but records that this was automatic, so a later move to a non-local URL
        ''' can switch them back off. For any other endpoint it marks credentials as explicit, so
        ''' the Url setter never changes them.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Assigning through Me.Url runs the shadowing setter below, not the base property
            ' directly.
            Me.Url = Global.TorvoTo.My.MySettings.Default.PrimaveraP6Source_Primavera_WS_ActivityCodeType_ActivityCodeTypeService
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Declared with Shadows rather than Overrides, so the credential rule applies only through
        ''' a reference typed as this class. Through a SoapHttpClientProtocol reference, the base
        ''' Url is set unchanged.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Example: the settings URL has host localhost and port 8080, so the constructor
                ' leaves UseDefaultCredentials True and the flag False. Assigning a URL for
                ' another host then sees old local True, flag False and new local False, and
                ' clears the base credentials. Writing MyBase.UseDefaultCredentials rather than
                ' the shadowing property keeps the flag False. Passing a string that System.Uri
                ' cannot parse as an absolute URI makes the check throw UriFormatException.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                ' Assigned only after the test, because the test must read the previous base Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' The setter marks the choice as explicit even if the value does not change, which stops
        ''' the Url setter from resetting it later.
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
        ''' Raised once per completed, failed or cancelled asynchronous call, and only when at least
        ''' one handler is attached.
        ''' </summary>
        Public Event CreateActivityCodeTypesCompleted As CreateActivityCodeTypesCompletedEventHandler
        
        Public Event ReadActivityCodeTypesCompleted As ReadActivityCodeTypesCompletedEventHandler
        
        Public Event UpdateActivityCodeTypesCompleted As UpdateActivityCodeTypesCompletedEventHandler
        
        Public Event DeleteActivityCodeTypesCompleted As DeleteActivityCodeTypesCompletedEventHandler
        
        ''' <summary>
        ''' Literal, bare parameters: the array itself forms the request body element named
        ''' CreateActivityCodeTypes, one child per record, and Nothing items are not allowed. The
        ''' response is read as a list of ObjectId integers. A SOAP fault returned by the service
        ''' surfaces as a SoapException thrown from Invoke.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("CreateActivityCodeTypes", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function CreateActivityCodeTypes(<System.Xml.Serialization.XmlArrayAttribute("CreateActivityCodeTypes", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/ActivityCodeType/V1"),  _
                    System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ByVal CreateActivityCodeTypes1() As ActivityCodeType) As <System.Xml.Serialization.XmlArrayAttribute("CreateActivityCodeTypesResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/ActivityCodeType/V1"),  _
                System.Xml.Serialization.XmlArrayItemAttribute("ObjectId", IsNullable:=false)> Integer()
            ' Invoke returns the return value at index 0 of its result array, and the cast below
            ' relies on that slot.
            Dim results() As Object = Me.Invoke("CreateActivityCodeTypes", New Object() {CreateActivityCodeTypes1})
            Return CType(results(0),Integer())
        End Function
        
        ''' <summary>
        ''' Convenience overload with no userState, so the call cannot be singled out later through
        ''' CancelAsync.
        ''' </summary>
        Public Overloads Sub CreateActivityCodeTypesAsync(ByVal CreateActivityCodeTypes1() As ActivityCodeType)
            Me.CreateActivityCodeTypesAsync(CreateActivityCodeTypes1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns at once. InvokeAsync captures the caller's synchronization context, so the
        ''' completion callback and the event run there, for example on a UI thread. userState comes
        ''' back unchanged in the event arguments and is the key CancelAsync uses.
        ''' </summary>
        Public Overloads Sub CreateActivityCodeTypesAsync(ByVal CreateActivityCodeTypes1() As ActivityCodeType, ByVal userState As Object)
            If (Me.CreateActivityCodeTypesOperationCompleted Is Nothing) Then
                Me.CreateActivityCodeTypesOperationCompleted = AddressOf Me.OnCreateActivityCodeTypesOperationCompleted
            End If
            Me.InvokeAsync("CreateActivityCodeTypes", New Object() {CreateActivityCodeTypes1}, Me.CreateActivityCodeTypesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' arg is always the InvokeCompletedEventArgs that the base class supplies.
        ''' CreateActivityCodeTypesCompletedEvent is the hidden delegate field Visual Basic
        ''' generates for the event, checked so no arguments object is built when nobody listens.
        ''' Results are passed on even when Error is set, because the Result property throws before
        ''' reading them.
        ''' </summary>
        Private Sub OnCreateActivityCodeTypesOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateActivityCodeTypesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateActivityCodeTypesCompleted(Me, New CreateActivityCodeTypesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The request is a single ReadActivityCodeTypes element carrying the requested fields,
        ''' filter and ordering. The response is a wrapped list of ActivityCodeType records, and the
        ''' fields the service leaves out keep their Specified flags False.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("ReadActivityCodeTypes", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function ReadActivityCodeTypes(<System.Xml.Serialization.XmlElementAttribute("ReadActivityCodeTypes", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/ActivityCodeType/V1")> ByVal ReadActivityCodeTypes1 As ReadActivityCodeTypes) As <System.Xml.Serialization.XmlArrayAttribute("ReadActivityCodeTypesResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/ActivityCodeType/V1"),  _
                System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ActivityCodeType()
            Dim results() As Object = Me.Invoke("ReadActivityCodeTypes", New Object() {ReadActivityCodeTypes1})
            Return CType(results(0),ActivityCodeType())
        End Function
        
        ''' <summary>
        ''' Same as the two-argument overload with userState Nothing.
        ''' </summary>
        Public Overloads Sub ReadActivityCodeTypesAsync(ByVal ReadActivityCodeTypes1 As ReadActivityCodeTypes)
            Me.ReadActivityCodeTypesAsync(ReadActivityCodeTypes1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Follows the same callback-caching and InvokeAsync pattern as the Create call.
        ''' </summary>
        Public Overloads Sub ReadActivityCodeTypesAsync(ByVal ReadActivityCodeTypes1 As ReadActivityCodeTypes, ByVal userState As Object)
            If (Me.ReadActivityCodeTypesOperationCompleted Is Nothing) Then
                Me.ReadActivityCodeTypesOperationCompleted = AddressOf Me.OnReadActivityCodeTypesOperationCompleted
            End If
            Me.InvokeAsync("ReadActivityCodeTypes", New Object() {ReadActivityCodeTypes1}, Me.ReadActivityCodeTypesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the completion as ReadActivityCodeTypesCompleted only when a handler exists.
        ''' </summary>
        Private Sub OnReadActivityCodeTypesOperationCompleted(ByVal arg As Object)
            If (Not (Me.ReadActivityCodeTypesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ReadActivityCodeTypesCompleted(Me, New ReadActivityCodeTypesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the records as a bare array like Create does. The reply is one
        ''' UpdateActivityCodeTypesResponse element whose Return property holds the service's
        ''' Boolean outcome.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("UpdateActivityCodeTypes", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function UpdateActivityCodeTypes(<System.Xml.Serialization.XmlArrayAttribute("UpdateActivityCodeTypes", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/ActivityCodeType/V1"),  _
                    System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ByVal UpdateActivityCodeTypes1() As ActivityCodeType) As <System.Xml.Serialization.XmlElementAttribute("UpdateActivityCodeTypesResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/ActivityCodeType/V1")> UpdateActivityCodeTypesResponse
            Dim results() As Object = Me.Invoke("UpdateActivityCodeTypes", New Object() {UpdateActivityCodeTypes1})
            Return CType(results(0),UpdateActivityCodeTypesResponse)
        End Function
        
        Public Overloads Sub UpdateActivityCodeTypesAsync(ByVal UpdateActivityCodeTypes1() As ActivityCodeType)
            Me.UpdateActivityCodeTypesAsync(UpdateActivityCodeTypes1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same asynchronous pattern, using its own cached callback field.
        ''' </summary>
        Public Overloads Sub UpdateActivityCodeTypesAsync(ByVal UpdateActivityCodeTypes1() As ActivityCodeType, ByVal userState As Object)
            If (Me.UpdateActivityCodeTypesOperationCompleted Is Nothing) Then
                Me.UpdateActivityCodeTypesOperationCompleted = AddressOf Me.OnUpdateActivityCodeTypesOperationCompleted
            End If
            Me.InvokeAsync("UpdateActivityCodeTypes", New Object() {UpdateActivityCodeTypes1}, Me.UpdateActivityCodeTypesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises UpdateActivityCodeTypesCompleted only when a handler is attached.
        ''' </summary>
        Private Sub OnUpdateActivityCodeTypesOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateActivityCodeTypesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateActivityCodeTypesCompleted(Me, New UpdateActivityCodeTypesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes only the integer keys, serialized as ObjectId elements, the same element name
        ''' Create uses for the keys it returns. The reply carries a single Boolean in
        ''' DeleteActivityCodeTypesResponse.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("DeleteActivityCodeTypes", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function DeleteActivityCodeTypes(<System.Xml.Serialization.XmlArrayAttribute("DeleteActivityCodeTypes", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/ActivityCodeType/V1"),  _
                    System.Xml.Serialization.XmlArrayItemAttribute("ObjectId", IsNullable:=false)> ByVal DeleteActivityCodeTypes1() As Integer) As <System.Xml.Serialization.XmlElementAttribute("DeleteActivityCodeTypesResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/ActivityCodeType/V1")> DeleteActivityCodeTypesResponse
            Dim results() As Object = Me.Invoke("DeleteActivityCodeTypes", New Object() {DeleteActivityCodeTypes1})
            Return CType(results(0),DeleteActivityCodeTypesResponse)
        End Function
        
        Public Overloads Sub DeleteActivityCodeTypesAsync(ByVal DeleteActivityCodeTypes1() As Integer)
            Me.DeleteActivityCodeTypesAsync(DeleteActivityCodeTypes1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same asynchronous pattern, using its own cached callback field.
        ''' </summary>
        Public Overloads Sub DeleteActivityCodeTypesAsync(ByVal DeleteActivityCodeTypes1() As Integer, ByVal userState As Object)
            If (Me.DeleteActivityCodeTypesOperationCompleted Is Nothing) Then
                Me.DeleteActivityCodeTypesOperationCompleted = AddressOf Me.OnDeleteActivityCodeTypesOperationCompleted
            End If
            Me.InvokeAsync("DeleteActivityCodeTypes", New Object() {DeleteActivityCodeTypes1}, Me.DeleteActivityCodeTypesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises DeleteActivityCodeTypesCompleted only when a handler is attached.
        ''' </summary>
        Private Sub OnDeleteActivityCodeTypesOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteActivityCodeTypesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteActivityCodeTypesCompleted(Me, New DeleteActivityCodeTypesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Passes the token to the base class, which cancels the pending asynchronous call started
        ''' with the same userState. That call's completed event then reports Cancelled as True.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Payload record for one activity code type. Each value-type or Nullable property has a
    ''' companion Specified flag marked XmlIgnore. XmlSerializer writes the element only when that
    ''' flag is True, and sets the flag when it reads the element. A caller building records to send
    ''' must set the flags for every value it wants transmitted. String properties are simply
    ''' omitted when Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/ActivityCodeType/V1")>  _
    Public Class ActivityCodeType
        
        ''' <summary>
        ''' Paired with createDateFieldSpecified. With the flag True and the value Nothing, the
        ''' element is written as nil because the property is declared nullable.
        ''' </summary>
        Private createDateField As System.Nullable(Of Date)
        
        Private createDateFieldSpecified As Boolean
        
        Private createUserField As String
        
        Private ePSObjectIdField As System.Nullable(Of Integer)
        
        Private ePSObjectIdFieldSpecified As Boolean
        
        ''' <summary>
        ''' A Boolean defaults to False, so only isBaselineFieldSpecified tells an explicit False
        ''' apart from a value that was never supplied. The same applies to the other Boolean and
        ''' Integer fields below.
        ''' </summary>
        Private isBaselineField As Boolean
        
        Private isBaselineFieldSpecified As Boolean
        
        Private isSecureCodeField As Boolean
        
        Private isSecureCodeFieldSpecified As Boolean
        
        Private isTemplateField As Boolean
        
        Private isTemplateFieldSpecified As Boolean
        
        Private lastUpdateDateField As System.Nullable(Of Date)
        
        Private lastUpdateDateFieldSpecified As Boolean
        
        Private lastUpdateUserField As String
        
        Private lengthField As Integer
        
        Private lengthFieldSpecified As Boolean
        
        Private nameField As String
        
        ''' <summary>
        ''' Integer key of the same type as the ObjectId lists that CreateActivityCodeTypes returns
        ''' and DeleteActivityCodeTypes accepts. It is only sent when ObjectIdSpecified is True.
        ''' </summary>
        Private objectIdField As Integer
        
        Private objectIdFieldSpecified As Boolean
        
        Private projectObjectIdField As System.Nullable(Of Integer)
        
        Private projectObjectIdFieldSpecified As Boolean
        
        ''' <summary>
        ''' Enum-typed, so it always holds some value. ScopeSpecified alone records whether the
        ''' service returned a scope or whether one should be sent.
        ''' </summary>
        Private scopeField As ActivityCodeTypeScope
        
        Private scopeFieldSpecified As Boolean
        
        Private sequenceNumberField As Integer
        
        Private sequenceNumberFieldSpecified As Boolean
        
        ''' <summary>
        ''' IsNullable lets an absent date be sent as an explicit nil element rather than being
        ''' omitted, as long as CreateDateSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property CreateDate() As System.Nullable(Of Date)
            Get
                Return Me.createDateField
            End Get
            Set
                Me.createDateField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag out of the XML; the serializer consults it by naming convention
        ''' alone.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CreateDateSpecified() As Boolean
            Get
                Return Me.createDateFieldSpecified
            End Get
            Set
                Me.createDateFieldSpecified = value
            End Set
        End Property
        
        Public Property CreateUser() As String
            Get
                Return Me.createUserField
            End Get
            Set
                Me.createUserField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Nullable key with the same nil-versus-omitted behaviour as CreateDate, controlled by
        ''' EPSObjectIdSpecified.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property EPSObjectId() As System.Nullable(Of Integer)
            Get
                Return Me.ePSObjectIdField
            End Get
            Set
                Me.ePSObjectIdField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property EPSObjectIdSpecified() As Boolean
            Get
                Return Me.ePSObjectIdFieldSpecified
            End Get
            Set
                Me.ePSObjectIdFieldSpecified = value
            End Set
        End Property
        
        Public Property IsBaseline() As Boolean
            Get
                Return Me.isBaselineField
            End Get
            Set
                Me.isBaselineField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property IsBaselineSpecified() As Boolean
            Get
                Return Me.isBaselineFieldSpecified
            End Get
            Set
                Me.isBaselineFieldSpecified = value
            End Set
        End Property
        
        Public Property IsSecureCode() As Boolean
            Get
                Return Me.isSecureCodeField
            End Get
            Set
                Me.isSecureCodeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property IsSecureCodeSpecified() As Boolean
            Get
                Return Me.isSecureCodeFieldSpecified
            End Get
            Set
                Me.isSecureCodeFieldSpecified = value
            End Set
        End Property
        
        Public Property IsTemplate() As Boolean
            Get
                Return Me.isTemplateField
            End Get
            Set
                Me.isTemplateField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property IsTemplateSpecified() As Boolean
            Get
                Return Me.isTemplateFieldSpecified
            End Get
            Set
                Me.isTemplateFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property LastUpdateDate() As System.Nullable(Of Date)
            Get
                Return Me.lastUpdateDateField
            End Get
            Set
                Me.lastUpdateDateField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property LastUpdateDateSpecified() As Boolean
            Get
                Return Me.lastUpdateDateFieldSpecified
            End Get
            Set
                Me.lastUpdateDateFieldSpecified = value
            End Set
        End Property
        
        Public Property LastUpdateUser() As String
            Get
                Return Me.lastUpdateUserField
            End Get
            Set
                Me.lastUpdateUserField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Plain Integer, so a value of 0 is sent only when LengthSpecified is True.
        ''' </summary>
        Public Property Length() As Integer
            Get
                Return Me.lengthField
            End Get
            Set
                Me.lengthField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property LengthSpecified() As Boolean
            Get
                Return Me.lengthFieldSpecified
            End Get
            Set
                Me.lengthFieldSpecified = value
            End Set
        End Property
        
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property ObjectId() As Integer
            Get
                Return Me.objectIdField
            End Get
            Set
                Me.objectIdField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ObjectIdSpecified() As Boolean
            Get
                Return Me.objectIdFieldSpecified
            End Get
            Set
                Me.objectIdFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same nullable-plus-flag scheme as EPSObjectId.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property ProjectObjectId() As System.Nullable(Of Integer)
            Get
                Return Me.projectObjectIdField
            End Get
            Set
                Me.projectObjectIdField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ProjectObjectIdSpecified() As Boolean
            Get
                Return Me.projectObjectIdFieldSpecified
            End Get
            Set
                Me.projectObjectIdFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Reading a record without a Scope element leaves this at the enum's default value, with
        ''' ScopeSpecified False.
        ''' </summary>
        Public Property Scope() As ActivityCodeTypeScope
            Get
                Return Me.scopeField
            End Get
            Set
                Me.scopeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ScopeSpecified() As Boolean
            Get
                Return Me.scopeFieldSpecified
            End Get
            Set
                Me.scopeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Sent only when SequenceNumberSpecified is True, like every value-type property here.
        ''' </summary>
        Public Property SequenceNumber() As Integer
            Get
                Return Me.sequenceNumberField
            End Get
            Set
                Me.sequenceNumberField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property SequenceNumberSpecified() As Boolean
            Get
                Return Me.sequenceNumberFieldSpecified
            End Get
            Set
                Me.sequenceNumberFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply body of the delete operation: one Boolean, bracketed because Return is a Visual Basic
    ''' keyword.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/ActivityCodeType/V1")>  _
    Public Class DeleteActivityCodeTypesResponse
        
        Private returnField As Boolean
        
        Public Property [Return]() As Boolean
            Get
                Return Me.returnField
            End Get
            Set
                Me.returnField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply body of the update operation, with the same single bracketed Boolean as the delete
    ''' reply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/ActivityCodeType/V1")>  _
    Public Class UpdateActivityCodeTypesResponse
        
        Private returnField As Boolean
        
        Public Property [Return]() As Boolean
            Get
                Return Me.returnField
            End Get
            Set
                Me.returnField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Request body for the read operation. Field lists which properties to fetch, while Filter and
    ''' OrderBy are passed to the service as raw strings. Any of the three is left out of the XML
    ''' when Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/ActivityCodeType/V1")>  _
    Public Class ReadActivityCodeTypes
        
        Private fieldField() As ActivityCodeTypeFieldType
        
        Private filterField As String
        
        Private orderByField As String
        
        ''' <summary>
        ''' XmlElement on an array writes each entry as its own Field element with no wrapping list
        ''' element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Field")>  _
        Public Property Field() As ActivityCodeTypeFieldType()
            Get
                Return Me.fieldField
            End Get
            Set
                Me.fieldField = value
            End Set
        End Property
        
        Public Property Filter() As String
            Get
                Return Me.filterField
            End Get
            Set
                Me.filterField = value
            End Set
        End Property
        
        Public Property OrderBy() As String
            Get
                Return Me.orderByField
            End Get
            Set
                Me.orderByField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds the raw result array from the asynchronous Create call together with the error,
    ''' cancellation flag and userState kept by the base class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CreateActivityCodeTypesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly, such as the service's completion callback, can
        ''' create it.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Integer()
            Get
                ' Throws before any cast: an InvalidOperationException if the call was cancelled,
                ' or a TargetInvocationException wrapping Error if it failed. Result therefore
                ' only ever returns data from a successful call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Typed completion arguments for the read call, returning the fetched records.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReadActivityCodeTypesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As ActivityCodeType()
            Get
                ' Same guard as the Create arguments: a failed or cancelled read throws here
                ' instead of returning records.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ActivityCodeType())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Typed completion arguments for the update call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateActivityCodeTypesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As UpdateActivityCodeTypesResponse
            Get
                ' Same guard before the cast to the update reply.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),UpdateActivityCodeTypesResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Typed completion arguments for the delete call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DeleteActivityCodeTypesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As DeleteActivityCodeTypesResponse
            Get
                ' Same guard before the cast to the delete reply.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),DeleteActivityCodeTypesResponse)
            End Get
        End Property
    End Class
    
End Namespace
