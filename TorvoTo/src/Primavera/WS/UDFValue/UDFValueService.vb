' Wraps five remote SOAP operations on UDF values (create, read, update, delete and read
' calculated values) in a client proxy built on SoapHttpClientProtocol. Each operation has a
' blocking method that passes its argument to Invoke and casts the first result. It also has two
' Async overloads that start InvokeAsync with a callback cached on first use; that callback turns
' the base class's InvokeCompletedEventArgs into an event specific to the operation. The
' constructor reads the endpoint from application settings. The shadowed Url and
' UseDefaultCredentials properties share one flag, so default credentials switched on only because
' the endpoint is local are switched off again when the URL moves elsewhere.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Primavera.WS.UDFValue
    
    ''' <summary>
    ''' The binding attribute fixes the SOAP binding name and XML namespace that every operation
    ''' below serializes into, while each method's SoapDocumentMethod attribute supplies its own
    ''' action name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="UDFValuePortBinding", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/UDFValue/V1")>  _
    Public Class UDFValueService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion delegates, one per operation, start as Nothing and are created on the first
        ''' Async call for that operation, then reused for every later call on this instance.
        ''' </summary>
        Private CreateUDFValuesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReadUDFValuesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateUDFValuesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteUDFValuesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReadCalculatedUDFValuesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Becomes true once the credential choice counts as deliberate, either because a caller
        ''' assigned UseDefaultCredentials or because the constructor found a non-local endpoint;
        ''' while false, the Url setter may switch default credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' Assigning through Me.Url runs the shadowed setter below; the flag is still False
            ' here, so only the old base URL decides whether that setter touches credentials.
            Me.Url = My.MySettings.Default.PrimaveraP6Source_Primavera_WS_UDFValue_UDFValueService
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Must follow the assignment above, because the shadowed UseDefaultCredentials
                ' setter sets the flag to true; clearing it marks the choice as automatic so a
                ' later move to a non-local URL can undo it.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local endpoint, the base credential setting is kept and treated as
                ' deliberate, so later Url changes never alter it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Declared Shadows rather than Overrides, so code holding this object through a base-class
        ''' reference reaches the base property and skips the credential check below.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment, even of the current value, marks the choice as deliberate, after which
        ''' Url changes no longer touch credentials.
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
        ''' Each of these events is raised only from the matching completion callback below, once an
        ''' Async call finishes, carrying results, error, cancellation flag and userState.
        ''' </summary>
        Public Event CreateUDFValuesCompleted As CreateUDFValuesCompletedEventHandler
        
        Public Event ReadUDFValuesCompleted As ReadUDFValuesCompletedEventHandler
        
        Public Event UpdateUDFValuesCompleted As UpdateUDFValuesCompletedEventHandler
        
        Public Event DeleteUDFValuesCompleted As DeleteUDFValuesCompletedEventHandler
        
        Public Event ReadCalculatedUDFValuesCompleted As ReadCalculatedUDFValuesCompletedEventHandler
        
        ''' <summary>
        ''' Blocking call: the UDFValue array is sent as a wrapped XML array named after the
        ''' operation, and the reply is read as an array of ObjectId elements.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("CreateUDFValues", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function CreateUDFValues(<System.Xml.Serialization.XmlArrayAttribute("CreateUDFValues", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/UDFValue/V1"),  _
                    System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ByVal CreateUDFValues1() As UDFValue) As <System.Xml.Serialization.XmlArrayAttribute("CreateUDFValuesResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/UDFValue/V1"),  _
            System.Xml.Serialization.XmlArrayItemAttribute("ObjectId", IsNullable:=false)> CreateUDFValuesResponseObjectId()
            ' Invoke serializes the argument as the method's attributes describe, waits for the
            ' reply and returns the deserialized return value at index 0; a SOAP fault arrives as
            ' an exception rather than a result.
            Dim results() As Object = Me.Invoke("CreateUDFValues", New Object() {CreateUDFValues1})
            Return CType(results(0),CreateUDFValuesResponseObjectId())
        End Function
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as userState.
        ''' </summary>
        Public Overloads Sub CreateUDFValuesAsync(ByVal CreateUDFValues1() As UDFValue)
            Me.CreateUDFValuesAsync(CreateUDFValues1, Nothing)
        End Sub
        
        Public Overloads Sub CreateUDFValuesAsync(ByVal CreateUDFValues1() As UDFValue, ByVal userState As Object)
            ' Building the delegate once means every call for this operation reports through the
            ' same handler.
            If (Me.CreateUDFValuesOperationCompleted Is Nothing) Then
                Me.CreateUDFValuesOperationCompleted = AddressOf Me.OnCreateUDFValuesOperationCompleted
            End If
            ' userState is handed back unchanged in the completion event and is the key
            ' CancelAsync uses to find this call.
            Me.InvokeAsync("CreateUDFValues", New Object() {CreateUDFValues1}, Me.CreateUDFValuesOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateUDFValuesOperationCompleted(ByVal arg As Object)
            ' Tests the event's backing field so that no event-args object is built when nobody
            ' has subscribed; arg is the InvokeCompletedEventArgs supplied by the base class.
            If (Not (Me.CreateUDFValuesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState pass through to the specific event-args
                ' type unchanged.
                RaiseEvent CreateUDFValuesCompleted(Me, New CreateUDFValuesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike create, the request is a single ReadUDFValues element rather than an array, and
        ''' the reply is an array of UDFValue items.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("ReadUDFValues", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function ReadUDFValues(<System.Xml.Serialization.XmlElementAttribute("ReadUDFValues", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/UDFValue/V1")> ByVal ReadUDFValues1 As ReadUDFValues) As <System.Xml.Serialization.XmlArrayAttribute("ReadUDFValuesResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/UDFValue/V1"),  _
            System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> UDFValue()
            Dim results() As Object = Me.Invoke("ReadUDFValues", New Object() {ReadUDFValues1})
            Return CType(results(0),UDFValue())
        End Function
        
        Public Overloads Sub ReadUDFValuesAsync(ByVal ReadUDFValues1 As ReadUDFValues)
            Me.ReadUDFValuesAsync(ReadUDFValues1, Nothing)
        End Sub
        
        Public Overloads Sub ReadUDFValuesAsync(ByVal ReadUDFValues1 As ReadUDFValues, ByVal userState As Object)
            If (Me.ReadUDFValuesOperationCompleted Is Nothing) Then
                Me.ReadUDFValuesOperationCompleted = AddressOf Me.OnReadUDFValuesOperationCompleted
            End If
            ' Same pattern as create: the cached callback raises ReadUDFValuesCompleted once the
            ' reply or an error arrives.
            Me.InvokeAsync("ReadUDFValues", New Object() {ReadUDFValues1}, Me.ReadUDFValuesOperationCompleted, userState)
        End Sub
        
        Private Sub OnReadUDFValuesOperationCompleted(ByVal arg As Object)
            If (Not (Me.ReadUDFValuesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ReadUDFValuesCompleted(Me, New ReadUDFValuesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the same UDFValue array shape as create but reads back one UpdateUDFValuesResponse
        ''' element instead of an ObjectId list.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("UpdateUDFValues", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function UpdateUDFValues(<System.Xml.Serialization.XmlArrayAttribute("UpdateUDFValues", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/UDFValue/V1"),  _
                    System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ByVal UpdateUDFValues1() As UDFValue) As <System.Xml.Serialization.XmlElementAttribute("UpdateUDFValuesResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/UDFValue/V1")> UpdateUDFValuesResponse
            Dim results() As Object = Me.Invoke("UpdateUDFValues", New Object() {UpdateUDFValues1})
            Return CType(results(0),UpdateUDFValuesResponse)
        End Function
        
        Public Overloads Sub UpdateUDFValuesAsync(ByVal UpdateUDFValues1() As UDFValue)
            Me.UpdateUDFValuesAsync(UpdateUDFValues1, Nothing)
        End Sub
        
        Public Overloads Sub UpdateUDFValuesAsync(ByVal UpdateUDFValues1() As UDFValue, ByVal userState As Object)
            If (Me.UpdateUDFValuesOperationCompleted Is Nothing) Then
                Me.UpdateUDFValuesOperationCompleted = AddressOf Me.OnUpdateUDFValuesOperationCompleted
            End If
            ' Completion reaches the UpdateUDFValuesCompleted event through the cached callback,
            ' with userState echoed back.
            Me.InvokeAsync("UpdateUDFValues", New Object() {UpdateUDFValues1}, Me.UpdateUDFValuesOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateUDFValuesOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateUDFValuesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateUDFValuesCompleted(Me, New UpdateUDFValuesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The request is a wrapped array whose items are named ObjectId, and the reply is a single
        ''' DeleteUDFValuesResponse element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("DeleteUDFValues", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function DeleteUDFValues(<System.Xml.Serialization.XmlArrayAttribute("DeleteUDFValues", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/UDFValue/V1"),  _
                    System.Xml.Serialization.XmlArrayItemAttribute("ObjectId", IsNullable:=false)> ByVal DeleteUDFValues1() As DeleteUDFValuesObjectId) As <System.Xml.Serialization.XmlElementAttribute("DeleteUDFValuesResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/UDFValue/V1")> DeleteUDFValuesResponse
            Dim results() As Object = Me.Invoke("DeleteUDFValues", New Object() {DeleteUDFValues1})
            Return CType(results(0),DeleteUDFValuesResponse)
        End Function
        
        Public Overloads Sub DeleteUDFValuesAsync(ByVal DeleteUDFValues1() As DeleteUDFValuesObjectId)
            Me.DeleteUDFValuesAsync(DeleteUDFValues1, Nothing)
        End Sub
        
        Public Overloads Sub DeleteUDFValuesAsync(ByVal DeleteUDFValues1() As DeleteUDFValuesObjectId, ByVal userState As Object)
            If (Me.DeleteUDFValuesOperationCompleted Is Nothing) Then
                Me.DeleteUDFValuesOperationCompleted = AddressOf Me.OnDeleteUDFValuesOperationCompleted
            End If
            ' Completion reaches the DeleteUDFValuesCompleted event through the cached callback,
            ' with userState echoed back.
            Me.InvokeAsync("DeleteUDFValues", New Object() {DeleteUDFValues1}, Me.DeleteUDFValuesOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteUDFValuesOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteUDFValuesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteUDFValuesCompleted(Me, New DeleteUDFValuesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes one ReadCalculatedUDFValues element and reads the reply as an array of
        ''' CalculatedUDFValue items.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("ReadCalculatedUDFValues", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function ReadCalculatedUDFValues(<System.Xml.Serialization.XmlElementAttribute("ReadCalculatedUDFValues", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/UDFValue/V1")> ByVal ReadCalculatedUDFValues1 As ReadCalculatedUDFValues) As <System.Xml.Serialization.XmlArrayAttribute("ReadCalculatedUDFValuesResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/UDFValue/V1"),  _
            System.Xml.Serialization.XmlArrayItemAttribute("CalculatedUDFValue", IsNullable:=false)> ReadCalculatedUDFValuesResponseCalculatedUDFValue()
            Dim results() As Object = Me.Invoke("ReadCalculatedUDFValues", New Object() {ReadCalculatedUDFValues1})
            Return CType(results(0),ReadCalculatedUDFValuesResponseCalculatedUDFValue())
        End Function
        
        Public Overloads Sub ReadCalculatedUDFValuesAsync(ByVal ReadCalculatedUDFValues1 As ReadCalculatedUDFValues)
            Me.ReadCalculatedUDFValuesAsync(ReadCalculatedUDFValues1, Nothing)
        End Sub
        
        Public Overloads Sub ReadCalculatedUDFValuesAsync(ByVal ReadCalculatedUDFValues1 As ReadCalculatedUDFValues, ByVal userState As Object)
            If (Me.ReadCalculatedUDFValuesOperationCompleted Is Nothing) Then
                Me.ReadCalculatedUDFValuesOperationCompleted = AddressOf Me.OnReadCalculatedUDFValuesOperationCompleted
            End If
            ' Completion reaches the ReadCalculatedUDFValuesCompleted event through the cached
            ' callback, with userState echoed back.
            Me.InvokeAsync("ReadCalculatedUDFValues", New Object() {ReadCalculatedUDFValues1}, Me.ReadCalculatedUDFValuesOperationCompleted, userState)
        End Sub
        
        Private Sub OnReadCalculatedUDFValuesOperationCompleted(ByVal arg As Object)
            If (Not (Me.ReadCalculatedUDFValuesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ReadCalculatedUDFValuesCompleted(Me, New ReadCalculatedUDFValuesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base class, which cancels the pending call that was started with this
        ''' same userState object.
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
    
End Namespace
