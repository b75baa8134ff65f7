' A SOAP client for the activity code assignment web service, offering create, read, update and
' delete. Each operation comes as a blocking call through Invoke and as an async call through
' InvokeAsync. The async call reports back by raising a typed Completed event. The constructor
' reads the endpoint from application settings. Url and UseDefaultCredentials are shadowed so that
' default credentials, switched on automatically for a local endpoint, are switched off again when
' Url moves to a non-local endpoint. This happens only if the caller never set
' UseDefaultCredentials itself.
Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Primavera.WS.ActivityCodeAssignment
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ActivityCodeAssignmentPortBinding", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/ActivityCodeAssignment/V1")>  _
    Partial Public Class ActivityCodeAssignmentService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Callback for Create completions, built on the first async Create call and reused
        ''' afterwards; the next three fields do the same for Read, Update and Delete.
        ''' </summary>
        Private CreateActivityCodeAssignmentsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReadActivityCodeAssignmentsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateActivityCodeAssignmentsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteActivityCodeAssignmentsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' While False, the Url setter may turn default credentials off; it becomes True after any
        ''' assignment to UseDefaultCredentials or when the starting endpoint is not local.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' This goes through the shadowed Url setter, whose credential check looks at the
            ' base's previous Url rather than this new value.
            Me.Url = My.MySettings.Default.PrimaveraP6Source_Primavera_WS_ActivityCodeAssignment_ActivityCodeAssignmentService
            ' Example: host localhost with port 8080 passes the local test, so default credentials
            ' are enabled automatically and may later be reverted.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Assigning through the shadowed property marks the choice as explicit, so the
                ' next line has to reset the flag to keep it counted as automatic.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local starting endpoint leaves credentials at the base default and locks
                ' them against later Url changes.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the old URL is local, credentials were enabled
                ' automatically, and the new URL is not local. Example: going from localhost:8080
                ' to a remote host on port 443 clears them, while localhost:8080 to localhost:9090
                ' keeps them.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                ' Stored only after the check, because the check must still see the old base Url.
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Even assigning the value it already had counts as explicit, so the Url setter
                ' will never change credentials afterwards.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event CreateActivityCodeAssignmentsCompleted As CreateActivityCodeAssignmentsCompletedEventHandler
        
        '''<remarks/>
        Public Event ReadActivityCodeAssignmentsCompleted As ReadActivityCodeAssignmentsCompletedEventHandler
        
        '''<remarks/>
        Public Event UpdateActivityCodeAssignmentsCompleted As UpdateActivityCodeAssignmentsCompletedEventHandler
        
        '''<remarks/>
        Public Event DeleteActivityCodeAssignmentsCompleted As DeleteActivityCodeAssignmentsCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("CreateActivityCodeAssignments", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function CreateActivityCodeAssignments(<System.Xml.Serialization.XmlArrayAttribute("CreateActivityCodeAssignments", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/ActivityCodeAssignment/V1"),  _
                    System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ByVal CreateActivityCodeAssignments1() As ActivityCodeAssignment) As <System.Xml.Serialization.XmlArrayAttribute("CreateActivityCodeAssignmentsResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/ActivityCodeAssignment/V1"),  _
            System.Xml.Serialization.XmlArrayItemAttribute("ObjectId", IsNullable:=false)> CreateActivityCodeAssignmentsResponseObjectId()
            ' The array is sent as a CreateActivityCodeAssignments element of non-null items, and
            ' the first result is cast to an array of ObjectId items.
            Dim results() As Object = Me.Invoke("CreateActivityCodeAssignments", New Object() {CreateActivityCodeAssignments1})
            Return CType(results(0),CreateActivityCodeAssignmentsResponseObjectId())
        End Function
        
        '''<remarks/>
        Public Overloads Sub CreateActivityCodeAssignmentsAsync(ByVal CreateActivityCodeAssignments1() As ActivityCodeAssignment)
            Me.CreateActivityCodeAssignmentsAsync(CreateActivityCodeAssignments1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CreateActivityCodeAssignmentsAsync(ByVal CreateActivityCodeAssignments1() As ActivityCodeAssignment, ByVal userState As Object)
            ' The delegate is created only once per instance, so repeated async calls share one
            ' callback.
            If (Me.CreateActivityCodeAssignmentsOperationCompleted Is Nothing) Then
                Me.CreateActivityCodeAssignmentsOperationCompleted = AddressOf Me.OnCreateActivityCodeAssignmentsOperationCompleted
            End If
            ' userState travels unchanged to the completion event args and is also the key
            ' CancelAsync uses to find this call.
            Me.InvokeAsync("CreateActivityCodeAssignments", New Object() {CreateActivityCodeAssignments1}, Me.CreateActivityCodeAssignmentsOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateActivityCodeAssignmentsOperationCompleted(ByVal arg As Object)
            ' CreateActivityCodeAssignmentsCompletedEvent is the backing delegate VB creates for
            ' the event; when it is Nothing, no handler is attached and the result is discarded
            ' without building event args.
            If (Not (Me.CreateActivityCodeAssignmentsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied into the typed args, so a
                ' failed call reaches handlers as Error instead of being thrown here.
                RaiseEvent CreateActivityCodeAssignmentsCompleted(Me, New CreateActivityCodeAssignmentsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("ReadActivityCodeAssignments", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function ReadActivityCodeAssignments(<System.Xml.Serialization.XmlElementAttribute("ReadActivityCodeAssignments", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/ActivityCodeAssignment/V1")> ByVal ReadActivityCodeAssignments1 As ReadActivityCodeAssignments) As <System.Xml.Serialization.XmlArrayAttribute("ReadActivityCodeAssignmentsResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/ActivityCodeAssignment/V1"),  _
            System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ActivityCodeAssignment()
            ' Unlike the other operations, Read sends a single request element rather than an
            ' array and gets back an array of ActivityCodeAssignment.
            Dim results() As Object = Me.Invoke("ReadActivityCodeAssignments", New Object() {ReadActivityCodeAssignments1})
            Return CType(results(0),ActivityCodeAssignment())
        End Function
        
        '''<remarks/>
        Public Overloads Sub ReadActivityCodeAssignmentsAsync(ByVal ReadActivityCodeAssignments1 As ReadActivityCodeAssignments)
            Me.ReadActivityCodeAssignmentsAsync(ReadActivityCodeAssignments1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ReadActivityCodeAssignmentsAsync(ByVal ReadActivityCodeAssignments1 As ReadActivityCodeAssignments, ByVal userState As Object)
            ' Same one-time callback setup as for Create, here for Read.
            If (Me.ReadActivityCodeAssignmentsOperationCompleted Is Nothing) Then
                Me.ReadActivityCodeAssignmentsOperationCompleted = AddressOf Me.OnReadActivityCodeAssignmentsOperationCompleted
            End If
            Me.InvokeAsync("ReadActivityCodeAssignments", New Object() {ReadActivityCodeAssignments1}, Me.ReadActivityCodeAssignmentsOperationCompleted, userState)
        End Sub
        
        Private Sub OnReadActivityCodeAssignmentsOperationCompleted(ByVal arg As Object)
            ' No handlers means the read result is dropped.
            If (Not (Me.ReadActivityCodeAssignmentsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ReadActivityCodeAssignmentsCompleted(Me, New ReadActivityCodeAssignmentsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("UpdateActivityCodeAssignments", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function UpdateActivityCodeAssignments(<System.Xml.Serialization.XmlArrayAttribute("UpdateActivityCodeAssignments", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/ActivityCodeAssignment/V1"),  _
                    System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ByVal UpdateActivityCodeAssignments1() As ActivityCodeAssignment) As <System.Xml.Serialization.XmlElementAttribute("UpdateActivityCodeAssignmentsResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/ActivityCodeAssignment/V1")> UpdateActivityCodeAssignmentsResponse
            ' The update array is sent the same way as for Create, but the reply is a single
            ' response element instead of an array.
            Dim results() As Object = Me.Invoke("UpdateActivityCodeAssignments", New Object() {UpdateActivityCodeAssignments1})
            Return CType(results(0),UpdateActivityCodeAssignmentsResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateActivityCodeAssignmentsAsync(ByVal UpdateActivityCodeAssignments1() As ActivityCodeAssignment)
            Me.UpdateActivityCodeAssignmentsAsync(UpdateActivityCodeAssignments1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateActivityCodeAssignmentsAsync(ByVal UpdateActivityCodeAssignments1() As ActivityCodeAssignment, ByVal userState As Object)
            ' The Update callback is created once and reused.
            If (Me.UpdateActivityCodeAssignmentsOperationCompleted Is Nothing) Then
                Me.UpdateActivityCodeAssignmentsOperationCompleted = AddressOf Me.OnUpdateActivityCodeAssignmentsOperationCompleted
            End If
            Me.InvokeAsync("UpdateActivityCodeAssignments", New Object() {UpdateActivityCodeAssignments1}, Me.UpdateActivityCodeAssignmentsOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateActivityCodeAssignmentsOperationCompleted(ByVal arg As Object)
            ' Completion is forwarded only when a handler is attached.
            If (Not (Me.UpdateActivityCodeAssignmentsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateActivityCodeAssignmentsCompleted(Me, New UpdateActivityCodeAssignmentsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("DeleteActivityCodeAssignments", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function DeleteActivityCodeAssignments(<System.Xml.Serialization.XmlArrayAttribute("DeleteActivityCodeAssignments", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/ActivityCodeAssignment/V1"),  _
                    System.Xml.Serialization.XmlArrayItemAttribute("ObjectId", IsNullable:=false)> ByVal DeleteActivityCodeAssignments1() As DeleteActivityCodeAssignmentsObjectId) As <System.Xml.Serialization.XmlElementAttribute("DeleteActivityCodeAssignmentsResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/ActivityCodeAssignment/V1")> DeleteActivityCodeAssignmentsResponse
            ' Assignments to delete are identified by ObjectId items, and the reply is a single
            ' response element.
            Dim results() As Object = Me.Invoke("DeleteActivityCodeAssignments", New Object() {DeleteActivityCodeAssignments1})
            Return CType(results(0),DeleteActivityCodeAssignmentsResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DeleteActivityCodeAssignmentsAsync(ByVal DeleteActivityCodeAssignments1() As DeleteActivityCodeAssignmentsObjectId)
            Me.DeleteActivityCodeAssignmentsAsync(DeleteActivityCodeAssignments1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DeleteActivityCodeAssignmentsAsync(ByVal DeleteActivityCodeAssignments1() As DeleteActivityCodeAssignmentsObjectId, ByVal userState As Object)
            ' The Delete callback is created once and reused.
            If (Me.DeleteActivityCodeAssignmentsOperationCompleted Is Nothing) Then
                Me.DeleteActivityCodeAssignmentsOperationCompleted = AddressOf Me.OnDeleteActivityCodeAssignmentsOperationCompleted
            End If
            Me.InvokeAsync("DeleteActivityCodeAssignments", New Object() {DeleteActivityCodeAssignments1}, Me.DeleteActivityCodeAssignmentsOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteActivityCodeAssignmentsOperationCompleted(ByVal arg As Object)
            ' Completion is forwarded only when a handler is attached.
            If (Not (Me.DeleteActivityCodeAssignmentsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteActivityCodeAssignmentsCompleted(Me, New DeleteActivityCodeAssignmentsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Only a pending async call started with this same userState is cancelled.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Despite its name, this checks only the host and port of the URL; it does not look at any
        ''' file path.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A missing or empty URL returns False before parsing, so it counts as non-local.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Text that is not an absolute URI makes this constructor throw, and the exception
            ' propagates to the constructor or the Url setter that called this.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' The host must equal localhost in any letter case, and the port must be 1024 or
            ' above. A URL without an explicit port takes its scheme's default, such as 80 for
            ' http, and so counts as non-local.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
