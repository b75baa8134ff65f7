' Client proxy for the EPS SOAP endpoint, offering create, read, update and delete plus two path
' reads, each as a blocking call and as an event-based asynchronous call. Blocking calls go
' through Invoke and cast element zero of the returned array to the reply type. Asynchronous calls
' go through InvokeAsync with a per-operation callback that wraps the outcome in a typed
' completed-event argument and raises the matching event. The address comes from application
' settings at construction. The shadowed Url and UseDefaultCredentials properties share one flag,
' so default credentials switched on for a local endpoint are switched off again when the address
' moves elsewhere, unless the caller set them explicitly.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Primavera.WS.EPS
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="EPSPortBinding", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/EPS/V1")>  _
    Public Class EPSService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' One completion callback per operation, created on that operation's first asynchronous
        ''' call and reused afterwards; Nothing means the operation has not yet been called
        ''' asynchronously.
        ''' </summary>
        Private CreateEPSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReadEPSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateEPSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteEPSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReadProjectEPSPathOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReadEPSPathOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the credential setting counts as decided, either by the caller or by the
        ''' constructor for a non-local address; while False, the Url setter may turn default
        ''' credentials back off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The address comes from the project settings, and assigning it goes through the shadowed
        ''' Url setter below, not straight to the base class.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = Global.TorvoTo.My.MySettings.Default.PrimaveraP6Source_Primavera_WS_EPS_EPSService
            ' Only a localhost address on a port of 1024 or above counts as local. For such an
            ' address default credentials are enabled but marked as not chosen by the caller, so a
            ' later move to another address can undo them.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Must come after the line above, because the shadowed UseDefaultCredentials
                ' setter has just set this flag to True.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local address the credential setting is treated as decided, so later
                ' Url changes never touch UseDefaultCredentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Example: a proxy built with a localhost address on port 8080 has the flag False,
                ' and setting Url to any other host then clears default credentials. If the caller
                ' assigned UseDefaultCredentials in between, or the first address was localhost on
                ' port 80, the setting is left as it is.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly, so the flag is not marked as an explicit
                    ' caller choice.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment through this property, even of the current value, marks the credential
        ''' choice as explicit and stops the Url setter from overriding it.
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
        ''' Each event fires only for asynchronous calls of its own operation, and only if a handler
        ''' is attached when the reply arrives.
        ''' </summary>
        Public Event CreateEPSCompleted As CreateEPSCompletedEventHandler
        
        Public Event ReadEPSCompleted As ReadEPSCompletedEventHandler
        
        Public Event UpdateEPSCompleted As UpdateEPSCompletedEventHandler
        
        Public Event DeleteEPSCompleted As DeleteEPSCompletedEventHandler
        
        Public Event ReadProjectEPSPathCompleted As ReadProjectEPSPathCompletedEventHandler
        
        Public Event ReadEPSPathCompleted As ReadEPSPathCompletedEventHandler
        
        ''' <summary>
        ''' Bare document style: the EPS array itself is the body element, serialized as a CreateEPS
        ''' wrapper whose items are the records to create.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("CreateEPS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function CreateEPS(<System.Xml.Serialization.XmlArrayAttribute("CreateEPS", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/EPS/V1"),  _
                    System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ByVal CreateEPS1() As EPS) As <System.Xml.Serialization.XmlArrayAttribute("CreateEPSResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/EPS/V1"),  _
            System.Xml.Serialization.XmlArrayItemAttribute("ObjectId", IsNullable:=false)> Integer()
            ' Invoke serializes the argument, blocks until the reply arrives and returns the
            ' deserialized reply parts; a SOAP fault surfaces here as SoapException. Element zero
            ' is the list of ObjectId values returned for the new records.
            Dim results() As Object = Me.Invoke("CreateEPS", New Object() {CreateEPS1})
            Return CType(results(0),Integer())
        End Function
        
        ''' <summary>
        ''' Asynchronous form without caller state; Nothing is passed as userState.
        ''' </summary>
        Public Overloads Sub CreateEPSAsync(ByVal CreateEPS1() As EPS)
            Me.CreateEPSAsync(CreateEPS1, Nothing)
        End Sub
        
        Public Overloads Sub CreateEPSAsync(ByVal CreateEPS1() As EPS, ByVal userState As Object)
            ' The delegate is built once per proxy instance and reused by every later asynchronous
            ' CreateEPS call.
            If (Me.CreateEPSOperationCompleted Is Nothing) Then
                Me.CreateEPSOperationCompleted = AddressOf Me.OnCreateEPSOperationCompleted
            End If
            ' Returns at once. When the call finishes, the callback receives an
            ' InvokeCompletedEventArgs carrying the results, error, cancellation flag and
            ' userState; userState is also the key CancelAsync uses to find this call.
            Me.InvokeAsync("CreateEPS", New Object() {CreateEPS1}, Me.CreateEPSOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateEPSOperationCompleted(ByVal arg As Object)
            ' CreateEPSCompletedEvent is the implicit backing delegate of the CreateEPSCompleted
            ' event. With no handler attached, the outcome, including any error, is discarded.
            If (Not (Me.CreateEPSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event argument keeps the raw results, so reading its Result rethrows a
                ' failure instead of returning a value.
                RaiseEvent CreateEPSCompleted(Me, New CreateEPSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("ReadEPS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function ReadEPS(<System.Xml.Serialization.XmlElementAttribute("ReadEPS", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/EPS/V1")> ByVal ReadEPS1 As ReadEPS) As <System.Xml.Serialization.XmlArrayAttribute("ReadEPSResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/EPS/V1"),  _
            System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> EPS()
            ' The ReadEPS request object goes out as a single body element, and the reply is read
            ' from element zero as an array of EPS records.
            Dim results() As Object = Me.Invoke("ReadEPS", New Object() {ReadEPS1})
            Return CType(results(0),EPS())
        End Function
        
        Public Overloads Sub ReadEPSAsync(ByVal ReadEPS1 As ReadEPS)
            Me.ReadEPSAsync(ReadEPS1, Nothing)
        End Sub
        
        Public Overloads Sub ReadEPSAsync(ByVal ReadEPS1 As ReadEPS, ByVal userState As Object)
            If (Me.ReadEPSOperationCompleted Is Nothing) Then
                Me.ReadEPSOperationCompleted = AddressOf Me.OnReadEPSOperationCompleted
            End If
            Me.InvokeAsync("ReadEPS", New Object() {ReadEPS1}, Me.ReadEPSOperationCompleted, userState)
        End Sub
        
        Private Sub OnReadEPSOperationCompleted(ByVal arg As Object)
            If (Not (Me.ReadEPSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ReadEPSCompleted(Me, New ReadEPSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("UpdateEPS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function UpdateEPS(<System.Xml.Serialization.XmlArrayAttribute("UpdateEPS", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/EPS/V1"),  _
                    System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ByVal UpdateEPS1() As EPS) As <System.Xml.Serialization.XmlElementAttribute("UpdateEPSResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/EPS/V1")> UpdateEPSResponse
            ' Update and delete return a reply object rather than an array, still taken from
            ' element zero.
            Dim results() As Object = Me.Invoke("UpdateEPS", New Object() {UpdateEPS1})
            Return CType(results(0),UpdateEPSResponse)
        End Function
        
        Public Overloads Sub UpdateEPSAsync(ByVal UpdateEPS1() As EPS)
            Me.UpdateEPSAsync(UpdateEPS1, Nothing)
        End Sub
        
        Public Overloads Sub UpdateEPSAsync(ByVal UpdateEPS1() As EPS, ByVal userState As Object)
            If (Me.UpdateEPSOperationCompleted Is Nothing) Then
                Me.UpdateEPSOperationCompleted = AddressOf Me.OnUpdateEPSOperationCompleted
            End If
            Me.InvokeAsync("UpdateEPS", New Object() {UpdateEPS1}, Me.UpdateEPSOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateEPSOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateEPSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateEPSCompleted(Me, New UpdateEPSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("DeleteEPS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function DeleteEPS(<System.Xml.Serialization.XmlArrayAttribute("DeleteEPS", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/EPS/V1"),  _
                    System.Xml.Serialization.XmlArrayItemAttribute("ObjectId", IsNullable:=false)> ByVal DeleteEPS1() As Integer) As <System.Xml.Serialization.XmlElementAttribute("DeleteEPSResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/EPS/V1")> DeleteEPSResponse
            ' The integers are sent as ObjectId items naming the records to delete.
            Dim results() As Object = Me.Invoke("DeleteEPS", New Object() {DeleteEPS1})
            Return CType(results(0),DeleteEPSResponse)
        End Function
        
        Public Overloads Sub DeleteEPSAsync(ByVal DeleteEPS1() As Integer)
            Me.DeleteEPSAsync(DeleteEPS1, Nothing)
        End Sub
        
        Public Overloads Sub DeleteEPSAsync(ByVal DeleteEPS1() As Integer, ByVal userState As Object)
            If (Me.DeleteEPSOperationCompleted Is Nothing) Then
                Me.DeleteEPSOperationCompleted = AddressOf Me.OnDeleteEPSOperationCompleted
            End If
            Me.InvokeAsync("DeleteEPS", New Object() {DeleteEPS1}, Me.DeleteEPSOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteEPSOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteEPSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteEPSCompleted(Me, New DeleteEPSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("ReadProjectEPSPath", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function ReadProjectEPSPath(<System.Xml.Serialization.XmlElementAttribute("ReadProjectEPSPath", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/EPS/V1")> ByVal ReadProjectEPSPath1 As ReadProjectEPSPath) As <System.Xml.Serialization.XmlArrayAttribute("ReadProjectEPSPathResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/EPS/V1"),  _
            System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> EPS()
            ' Same request and reply pattern as ReadEPS, with a ReadProjectEPSPath request element
            ' and an EPS array in reply.
            Dim results() As Object = Me.Invoke("ReadProjectEPSPath", New Object() {ReadProjectEPSPath1})
            Return CType(results(0),EPS())
        End Function
        
        Public Overloads Sub ReadProjectEPSPathAsync(ByVal ReadProjectEPSPath1 As ReadProjectEPSPath)
            Me.ReadProjectEPSPathAsync(ReadProjectEPSPath1, Nothing)
        End Sub
        
        Public Overloads Sub ReadProjectEPSPathAsync(ByVal ReadProjectEPSPath1 As ReadProjectEPSPath, ByVal userState As Object)
            If (Me.ReadProjectEPSPathOperationCompleted Is Nothing) Then
                Me.ReadProjectEPSPathOperationCompleted = AddressOf Me.OnReadProjectEPSPathOperationCompleted
            End If
            Me.InvokeAsync("ReadProjectEPSPath", New Object() {ReadProjectEPSPath1}, Me.ReadProjectEPSPathOperationCompleted, userState)
        End Sub
        
        Private Sub OnReadProjectEPSPathOperationCompleted(ByVal arg As Object)
            If (Not (Me.ReadProjectEPSPathCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ReadProjectEPSPathCompleted(Me, New ReadProjectEPSPathCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("ReadEPSPath", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function ReadEPSPath(<System.Xml.Serialization.XmlElementAttribute("ReadEPSPath", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/EPS/V1")> ByVal ReadEPSPath1 As ReadEPSPath) As <System.Xml.Serialization.XmlArrayAttribute("ReadEPSPathResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/EPS/V1"),  _
            System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> EPS()
            Dim results() As Object = Me.Invoke("ReadEPSPath", New Object() {ReadEPSPath1})
            Return CType(results(0),EPS())
        End Function
        
        Public Overloads Sub ReadEPSPathAsync(ByVal ReadEPSPath1 As ReadEPSPath)
            Me.ReadEPSPathAsync(ReadEPSPath1, Nothing)
        End Sub
        
        Public Overloads Sub ReadEPSPathAsync(ByVal ReadEPSPath1 As ReadEPSPath, ByVal userState As Object)
            If (Me.ReadEPSPathOperationCompleted Is Nothing) Then
                Me.ReadEPSPathOperationCompleted = AddressOf Me.OnReadEPSPathOperationCompleted
            End If
            Me.InvokeAsync("ReadEPSPath", New Object() {ReadEPSPath1}, Me.ReadEPSPathOperationCompleted, userState)
        End Sub
        
        Private Sub OnReadEPSPathOperationCompleted(ByVal arg As Object)
            ' As with the other operations, completion is reported only through
            ' ReadEPSPathCompleted, and only when a handler is attached.
            If (Not (Me.ReadEPSPathCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ReadEPSPathCompleted(Me, New ReadEPSPathCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base class, which cancels the pending asynchronous call that was started
        ''' with the same userState object.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether an address counts as a local endpoint for the credential rules above;
        ''' Nothing or an empty string is not local.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A non-empty string that is not an absolute URI throws UriFormatException here, and
            ' so from the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' The host comparison ignores case, and both conditions must hold. For example,
            ' localhost on port 8080 is local, localhost on the default HTTP port 80 is not, and
            ' any other host is never local, whatever its port.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
