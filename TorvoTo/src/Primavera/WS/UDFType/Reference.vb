' Client for a SOAP web service that creates, reads, updates and deletes UDF types, with a
' blocking call and an event-based asynchronous pair for each operation. Each blocking method
' wraps its argument in a one-element object array, hands it to Invoke, and casts the first
' returned value back to the declared type. The asynchronous methods go through InvokeAsync and a
' cached callback, which wraps the outcome in an operation-specific event-args class whose Result
' property rethrows any failure before casting. UDFType, ReadUDFTypes and the two response classes
' are the XML message shapes; their paired Specified flags decide whether optional values are
' written. Url and UseDefaultCredentials share one flag that decides whether leaving a local
' endpoint turns default credentials off.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Primavera.WS.UDFType
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="UDFTypePortBinding", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/UDFType/V1")>  _
    Partial Public Class UDFTypeService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion delegates, one per operation, each created on the first asynchronous call of
        ''' that operation and reused after that.
        ''' </summary>
        Private CreateUDFTypesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReadUDFTypesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateUDFTypesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteUDFTypesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only when the constructor turned default credentials on because the configured URL
        ''' was local. Any assignment through UseDefaultCredentials sets it to True, and from then
        ''' on the Url setter leaves the credential choice alone.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Reads the endpoint from application settings. The assignment goes through the shadowed
        ''' Url setter, but the base URL is still empty at that point, so the setter changes no
        ''' credentials.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.PrimaveraP6Source_Primavera_WS_UDFType_UDFTypeService
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Declared Shadows, so this logic runs only when the object is reached through a
        ''' UDFTypeService-typed reference. Code holding it as the base protocol type sets the URL
        ''' directly and skips the credential check.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Default credentials are turned off only when all three conditions hold: the
                ' current URL is local, the constructor rather than the caller turned credentials
                ' on, and the new URL is not local. Moving from localhost:8080 to a remote host
                ' drops them, while moving between two local URLs keeps them.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any write here counts as an explicit choice, even when it repeats the current value, so
        ''' later Url changes never override it.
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
        ''' Each event is raised by its matching On...OperationCompleted method only when a handler
        ''' is attached. An asynchronous call that finishes with no handler leaves its result and
        ''' error unread.
        ''' </summary>
        Public Event CreateUDFTypesCompleted As CreateUDFTypesCompletedEventHandler
        
        Public Event ReadUDFTypesCompleted As ReadUDFTypesCompletedEventHandler
        
        Public Event UpdateUDFTypesCompleted As UpdateUDFTypesCompletedEventHandler
        
        Public Event DeleteUDFTypesCompleted As DeleteUDFTypesCompletedEventHandler
        
        ''' <summary>
        ''' Bare literal style makes the CreateUDFTypes wrapper element the whole request body, with
        ''' one UDFType child per array entry. The response is read as a list of ObjectId integers.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("CreateUDFTypes", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function CreateUDFTypes(<System.Xml.Serialization.XmlArrayAttribute("CreateUDFTypes", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/UDFType/V1"), System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ByVal CreateUDFTypes1() As UDFType) As <System.Xml.Serialization.XmlArrayAttribute("CreateUDFTypesResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/UDFType/V1"), System.Xml.Serialization.XmlArrayItemAttribute("ObjectId", IsNullable:=false)> Integer()
            ' Invoke serializes the argument according to the parameter attributes and returns the
            ' deserialized outputs, with the return value at index 0. A SOAP fault surfaces as an
            ' exception thrown from Invoke, so the cast is never reached.
            Dim results() As Object = Me.Invoke("CreateUDFTypes", New Object() {CreateUDFTypes1})
            Return CType(results(0),Integer())
        End Function
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as the user state.
        ''' </summary>
        Public Overloads Sub CreateUDFTypesAsync(ByVal CreateUDFTypes1() As UDFType)
            Me.CreateUDFTypesAsync(CreateUDFTypes1, Nothing)
        End Sub
        
        Public Overloads Sub CreateUDFTypesAsync(ByVal CreateUDFTypes1() As UDFType, ByVal userState As Object)
            ' The delegate is created once and stored, so repeated calls reuse the same callback.
            If (Me.CreateUDFTypesOperationCompleted Is Nothing) Then
                Me.CreateUDFTypesOperationCompleted = AddressOf Me.OnCreateUDFTypesOperationCompleted
            End If
            ' Returns without waiting. The stored callback later receives an
            ' InvokeCompletedEventArgs carrying results, error, cancellation and userState.
            Me.InvokeAsync("CreateUDFTypes", New Object() {CreateUDFTypes1}, Me.CreateUDFTypesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the asynchronous Create call finishes.
        ''' </summary>
        Private Sub OnCreateUDFTypesOperationCompleted(ByVal arg As Object)
            ' Tests the event's hidden backing field, so no event-args object is built when nobody
            ' is listening.
            If (Not (Me.CreateUDFTypesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The error is copied into the args rather than thrown here. It surfaces only when
                ' a handler reads Result.
                RaiseEvent CreateUDFTypesCompleted(Me, New CreateUDFTypesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the other operations, the request is a single ReadUDFTypes element holding the
        ''' field list, filter and ordering. The response is an array of UDFType records.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("ReadUDFTypes", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function ReadUDFTypes(<System.Xml.Serialization.XmlElementAttribute("ReadUDFTypes", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/UDFType/V1")> ByVal ReadUDFTypes1 As ReadUDFTypes) As <System.Xml.Serialization.XmlArrayAttribute("ReadUDFTypesResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/UDFType/V1"), System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> UDFType()
            ' Element 0 holds the deserialized UDFType array.
            Dim results() As Object = Me.Invoke("ReadUDFTypes", New Object() {ReadUDFTypes1})
            Return CType(results(0),UDFType())
        End Function
        
        Public Overloads Sub ReadUDFTypesAsync(ByVal ReadUDFTypes1 As ReadUDFTypes)
            Me.ReadUDFTypesAsync(ReadUDFTypes1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy callback setup as CreateUDFTypesAsync, but with the Read delegate and event.
        ''' </summary>
        Public Overloads Sub ReadUDFTypesAsync(ByVal ReadUDFTypes1 As ReadUDFTypes, ByVal userState As Object)
            If (Me.ReadUDFTypesOperationCompleted Is Nothing) Then
                Me.ReadUDFTypesOperationCompleted = AddressOf Me.OnReadUDFTypesOperationCompleted
            End If
            Me.InvokeAsync("ReadUDFTypes", New Object() {ReadUDFTypes1}, Me.ReadUDFTypesOperationCompleted, userState)
        End Sub
        
        Private Sub OnReadUDFTypesOperationCompleted(ByVal arg As Object)
            ' Skips building the args when no ReadUDFTypesCompleted handler is attached.
            If (Not (Me.ReadUDFTypesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ReadUDFTypesCompleted(Me, New ReadUDFTypesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends full UDFType records like Create does, but the response is a single object
        ''' carrying a Boolean rather than a list of IDs.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("UpdateUDFTypes", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function UpdateUDFTypes(<System.Xml.Serialization.XmlArrayAttribute("UpdateUDFTypes", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/UDFType/V1"), System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ByVal UpdateUDFTypes1() As UDFType) As <System.Xml.Serialization.XmlElementAttribute("UpdateUDFTypesResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/UDFType/V1")> UpdateUDFTypesResponse
            ' The cast expects an UpdateUDFTypesResponse at index 0.
            Dim results() As Object = Me.Invoke("UpdateUDFTypes", New Object() {UpdateUDFTypes1})
            Return CType(results(0),UpdateUDFTypesResponse)
        End Function
        
        Public Overloads Sub UpdateUDFTypesAsync(ByVal UpdateUDFTypes1() As UDFType)
            Me.UpdateUDFTypesAsync(UpdateUDFTypes1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Stores the Update callback on first use; userState travels through unchanged and comes
        ''' back in the event args.
        ''' </summary>
        Public Overloads Sub UpdateUDFTypesAsync(ByVal UpdateUDFTypes1() As UDFType, ByVal userState As Object)
            If (Me.UpdateUDFTypesOperationCompleted Is Nothing) Then
                Me.UpdateUDFTypesOperationCompleted = AddressOf Me.OnUpdateUDFTypesOperationCompleted
            End If
            Me.InvokeAsync("UpdateUDFTypes", New Object() {UpdateUDFTypes1}, Me.UpdateUDFTypesOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateUDFTypesOperationCompleted(ByVal arg As Object)
            ' Raises UpdateUDFTypesCompleted only when at least one handler is attached.
            If (Not (Me.UpdateUDFTypesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateUDFTypesCompleted(Me, New UpdateUDFTypesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes only integer IDs, each serialized as an ObjectId element inside DeleteUDFTypes.
        ''' The reply is read as a DeleteUDFTypesResponse carrying a Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("DeleteUDFTypes", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function DeleteUDFTypes(<System.Xml.Serialization.XmlArrayAttribute("DeleteUDFTypes", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/UDFType/V1"), System.Xml.Serialization.XmlArrayItemAttribute("ObjectId", IsNullable:=false)> ByVal DeleteUDFTypes1() As Integer) As <System.Xml.Serialization.XmlElementAttribute("DeleteUDFTypesResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/UDFType/V1")> DeleteUDFTypesResponse
            ' Element 0 holds the deserialized DeleteUDFTypesResponse.
            Dim results() As Object = Me.Invoke("DeleteUDFTypes", New Object() {DeleteUDFTypes1})
            Return CType(results(0),DeleteUDFTypesResponse)
        End Function
        
        Public Overloads Sub DeleteUDFTypesAsync(ByVal DeleteUDFTypes1() As Integer)
            Me.DeleteUDFTypesAsync(DeleteUDFTypes1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Stores the Delete callback on first use, then starts the call without blocking.
        ''' </summary>
        Public Overloads Sub DeleteUDFTypesAsync(ByVal DeleteUDFTypes1() As Integer, ByVal userState As Object)
            If (Me.DeleteUDFTypesOperationCompleted Is Nothing) Then
                Me.DeleteUDFTypesOperationCompleted = AddressOf Me.OnDeleteUDFTypesOperationCompleted
            End If
            Me.InvokeAsync("DeleteUDFTypes", New Object() {DeleteUDFTypes1}, Me.DeleteUDFTypesOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteUDFTypesOperationCompleted(ByVal arg As Object)
            ' Without a DeleteUDFTypesCompleted handler the outcome is dropped.
            If (Not (Me.DeleteUDFTypesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteUDFTypesCompleted(Me, New DeleteUDFTypesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base protocol. The userState must be the same object passed to the
        ''' asynchronous call being cancelled, and a cancelled call reports Cancelled as True in its
        ''' event args.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' The Uri constructor throws for a relative or malformed string, so such a URL fails
            ' here instead of returning False.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/UDFType/V1")>  _
    Partial Public Class UDFType
        
        ''' <summary>
        ''' Nullable so that an XML nil value can be held. The CreateDateSpecified flag decides
        ''' whether the element is written at all.
        ''' </summary>
        Private createDateField As System.Nullable(Of Date)
        
        Private createUserField As String
        
        ''' <summary>
        ''' An enum is a value type and can never be Nothing, so only DataTypeSpecified decides
        ''' whether it is sent.
        ''' </summary>
        Private dataTypeField As UDFTypeDataType
        
        Private isCalculatedField As System.Nullable(Of Boolean)
        
        Private isConditionalField As System.Nullable(Of Boolean)
        
        ''' <summary>
        ''' A plain Boolean that cannot be nil, unlike IsCalculated and IsConditional.
        ''' IsSecureCodeSpecified controls whether it is written.
        ''' </summary>
        Private isSecureCodeField As Boolean
        
        Private lastUpdateDateField As System.Nullable(Of Date)
        
        Private lastUpdateUserField As String
        
        ''' <summary>
        ''' Defaults to 0. The value is written only when ObjectIdSpecified is True.
        ''' </summary>
        Private objectIdField As Integer
        
        Private subjectAreaField As UDFTypeSubjectArea
        
        Private titleField As String
        
        ''' <summary>
        ''' With IsNullable set, a value of Nothing is written as a nil element when
        ''' CreateDateSpecified is True. When the flag is False the element is left out entirely.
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
        ''' XmlIgnore keeps the flag out of the XML. XmlSerializer reads it by its name pattern and
        ''' sets it to True when the element appears in a response.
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
        Private createDateFieldSpecified As Boolean
        
        ''' <summary>
        ''' Has no Specified partner; a value of Nothing is left out of the XML rather than written
        ''' as nil.
        ''' </summary>
        Public Property CreateUser() As String
            Get
                Return Me.createUserField
            End Get
            Set
                Me.createUserField = value
            End Set
        End Property
        
        Public Property DataType() As UDFTypeDataType
            Get
                Return Me.dataTypeField
            End Get
            Set
                Me.dataTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Must be set to True alongside DataType on requests, or the data type is not sent.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DataTypeSpecified() As Boolean
            Get
                Return Me.dataTypeFieldSpecified
            End Get
            Set
                Me.dataTypeFieldSpecified = value
            End Set
        End Property
        Private dataTypeFieldSpecified As Boolean
        
        ''' <summary>
        ''' Three states: Specified False omits the element, Nothing sends nil, and True or False
        ''' sends that value.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property IsCalculated() As System.Nullable(Of Boolean)
            Get
                Return Me.isCalculatedField
            End Get
            Set
                Me.isCalculatedField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property IsCalculatedSpecified() As Boolean
            Get
                Return Me.isCalculatedFieldSpecified
            End Get
            Set
                Me.isCalculatedFieldSpecified = value
            End Set
        End Property
        Private isCalculatedFieldSpecified As Boolean
        
        ''' <summary>
        ''' Follows the same three-state rule as IsCalculated.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property IsConditional() As System.Nullable(Of Boolean)
            Get
                Return Me.isConditionalField
            End Get
            Set
                Me.isConditionalField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property IsConditionalSpecified() As Boolean
            Get
                Return Me.isConditionalFieldSpecified
            End Get
            Set
                Me.isConditionalFieldSpecified = value
            End Set
        End Property
        Private isConditionalFieldSpecified As Boolean
        
        Public Property IsSecureCode() As Boolean
            Get
                Return Me.isSecureCodeField
            End Get
            Set
                Me.isSecureCodeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Must be set to True for IsSecureCode to be sent, including when the value is False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property IsSecureCodeSpecified() As Boolean
            Get
                Return Me.isSecureCodeFieldSpecified
            End Get
            Set
                Me.isSecureCodeFieldSpecified = value
            End Set
        End Property
        Private isSecureCodeFieldSpecified As Boolean
        
        ''' <summary>
        ''' Like CreateDate: nil when the value is Nothing and the flag is set, absent when the flag
        ''' is clear.
        ''' </summary>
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
        Private lastUpdateDateFieldSpecified As Boolean
        
        Public Property LastUpdateUser() As String
            Get
                Return Me.lastUpdateUserField
            End Get
            Set
                Me.lastUpdateUserField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Carries the record's ID on reads and updates. Without ObjectIdSpecified the value 0 is
        ''' never written.
        ''' </summary>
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
        Private objectIdFieldSpecified As Boolean
        
        ''' <summary>
        ''' Same as DataType: an enum with no nil state, gated only by SubjectAreaSpecified.
        ''' </summary>
        Public Property SubjectArea() As UDFTypeSubjectArea
            Get
                Return Me.subjectAreaField
            End Get
            Set
                Me.subjectAreaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property SubjectAreaSpecified() As Boolean
            Get
                Return Me.subjectAreaFieldSpecified
            End Get
            Set
                Me.subjectAreaFieldSpecified = value
            End Set
        End Property
        Private subjectAreaFieldSpecified As Boolean
        
        ''' <summary>
        ''' A string with no Specified partner; a value of Nothing is simply not written.
        ''' </summary>
        Public Property Title() As String
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/UDFType/V1")>  _
    Partial Public Class DeleteUDFTypesResponse
        
        ''' <summary>
        ''' The only reply content of DeleteUDFTypes; the code does not interpret it.
        ''' </summary>
        Private returnField As Boolean
        
        ''' <summary>
        ''' Bracketed because Return is a Visual Basic keyword. It still serializes as a Return
        ''' element.
        ''' </summary>
        Public Property [Return]() As Boolean
            Get
                Return Me.returnField
            End Get
            Set
                Me.returnField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/UDFType/V1")>  _
    Partial Public Class UpdateUDFTypesResponse
        
        ''' <summary>
        ''' Same shape as DeleteUDFTypesResponse; the caller decides what a False value means.
        ''' </summary>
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/UDFType/V1")>  _
    Partial Public Class ReadUDFTypes
        
        ''' <summary>
        ''' Serialized as repeated Field elements directly under ReadUDFTypes, with no wrapper
        ''' element. A value of Nothing writes none.
        ''' </summary>
        Private fieldField() As UDFTypeFieldType
        
        ''' <summary>
        ''' Passed to the service as text without parsing; a value of Nothing leaves the element
        ''' out.
        ''' </summary>
        Private filterField As String
        
        ''' <summary>
        ''' Also sent as unparsed text and left out when Nothing.
        ''' </summary>
        Private orderByField As String
        
        <System.Xml.Serialization.XmlElementAttribute("Field")>  _
        Public Property Field() As UDFTypeFieldType()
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class CreateUDFTypesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Deserialized outputs from the completed call, with the return value at index 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly, such as the completion callback, builds these
        ''' args.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Integer()
            Get
                ' Throws if the call failed or was cancelled, so a handler gets the wrapped error
                ' instead of a bad cast on missing results.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer())
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ReadUDFTypesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Reading Result on a failed Read call throws instead of returning an array.
        ''' </summary>
        Public ReadOnly Property Result() As UDFType()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),UDFType())
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class UpdateUDFTypesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Returns the update acknowledgement once RaiseExceptionIfNecessary confirms the call did
        ''' not fail or get cancelled.
        ''' </summary>
        Public ReadOnly Property Result() As UpdateUDFTypesResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),UpdateUDFTypesResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class DeleteUDFTypesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Returns the delete acknowledgement under the same guard as the other Result properties.
        ''' </summary>
        Public ReadOnly Property Result() As DeleteUDFTypesResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),DeleteUDFTypesResponse)
            End Get
        End Property
    End Class
End Namespace
