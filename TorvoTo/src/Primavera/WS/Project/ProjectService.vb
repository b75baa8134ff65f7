' Wraps the remote Project SOAP endpoint as a client proxy. Each of the fourteen operations has a
' blocking method that passes its single argument to the base class's Invoke and casts the first
' reply element, plus two Async overloads that start the same call through InvokeAsync. An async
' completion goes from the base class into a private per-operation callback. That callback
' rebuilds the InvokeCompletedEventArgs as the operation's own event args type and raises the
' matching Completed event. The endpoint comes from application settings at construction. The
' shadowed Url and UseDefaultCredentials properties share one flag, so default credentials
' switched on automatically for a localhost endpoint are switched off again when the address moves
' to another host.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Primavera.WS.Project
    
    ''' <summary>
    ''' Document/literal SOAP client bound to ProjectPortBinding. Every request and response element
    ''' name in the methods below uses the same namespace string as this binding, so that string
    ''' must change in all places together or the service will not match the XML.
    ''' DebuggerStepThrough makes the debugger step over this class's code unless a breakpoint is
    ''' set inside it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ProjectPortBinding", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Class ProjectService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Holds the completion delegate for async CreateProjects calls. It is created on the first
        ''' async call and reused afterwards, so every such call reports back through the same
        ''' private handler. Each of the other …OperationCompleted fields follows the same pattern
        ''' for its own operation.
        ''' </summary>
        Private CreateProjectsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReadProjectsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateProjectsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteProjectsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CopyBaselineOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CopyProjectOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CopyProjectAsBaselineOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CopyProjectAsReflectionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConvertProjectToBaselineOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CalculateProjectScoreOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateCopyAsTemplateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateProjectFromTemplateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CopyWBSFromTemplateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PublishProjectOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while UseDefaultCredentials was switched on by the constructor because the
        ''' configured endpoint is local. Any assignment through the public UseDefaultCredentials
        ''' setter sets it True, and so does a non-local endpoint at construction. Once it is True,
        ''' the Url setter never changes credentials.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' Assigning here goes through the shadowed Url setter below. The base URL is still
            ' unset at this point, so the setter's first test, that the old address is local, does
            ' not hold, and credentials are decided only by the branch that follows.
            Me.Url = Global.TorvoTo.My.MySettings.Default.PrimaveraP6Source_Primavera_WS_Project_ProjectService
            ' Local means host localhost on a port of 1024 or higher; see
            ' IsLocalFileSystemWebService. Only such an endpoint gets the process's default
            ' credentials without the caller asking.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment uses the shadowed setter, which sets the flag True. The next
                ' line must come after it to reset the flag, which records that the choice was
                ' automatic and lets a later move to a remote address undo it.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local endpoint the credential setting counts as explicit from the
                ' start, so later Url changes never touch UseDefaultCredentials on this instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that a change of endpoint can undo automatically enabled
        ''' credentials. Because Shadows hides the base property rather than overriding it, code
        ''' that sets Url through a variable typed as the base protocol class skips this check
        ''' entirely.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Credentials are dropped only when three things all hold: the current address is
                ' local, credentials were enabled automatically, and the new address is not local.
                ' Moving from localhost port 8080 to another host turns them off, while moving
                ' from localhost port 8080 to localhost port 9090 keeps them. AndAlso
                ' short-circuits, so the new value is parsed only after the first two tests pass.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Assigned on MyBase, not Me, so the flag stays False rather than being marked
                    ' explicit. Nothing turns credentials back on if the address later returns to
                    ' a local one, because only the constructor enables them automatically.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The base URL is replaced only after the test, because the test needs the old
                ' address still stored in MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that any assignment by a caller records an explicit choice,
        ''' which the Url setter then respects. Assignments through a base-typed reference do not
        ''' set the flag.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' The flag is set on every assignment, even when the value is unchanged. Simply
                ' assigning the current value therefore pins the setting against later Url
                ' changes.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event CreateProjectsCompleted As CreateProjectsCompletedEventHandler
        
        '''<remarks/>
        Public Event ReadProjectsCompleted As ReadProjectsCompletedEventHandler
        
        '''<remarks/>
        Public Event UpdateProjectsCompleted As UpdateProjectsCompletedEventHandler
        
        '''<remarks/>
        Public Event DeleteProjectsCompleted As DeleteProjectsCompletedEventHandler
        
        '''<remarks/>
        Public Event CopyBaselineCompleted As CopyBaselineCompletedEventHandler
        
        '''<remarks/>
        Public Event CopyProjectCompleted As CopyProjectCompletedEventHandler
        
        '''<remarks/>
        Public Event CopyProjectAsBaselineCompleted As CopyProjectAsBaselineCompletedEventHandler
        
        '''<remarks/>
        Public Event CopyProjectAsReflectionCompleted As CopyProjectAsReflectionCompletedEventHandler
        
        '''<remarks/>
        Public Event ConvertProjectToBaselineCompleted As ConvertProjectToBaselineCompletedEventHandler
        
        '''<remarks/>
        Public Event CalculateProjectScoreCompleted As CalculateProjectScoreCompletedEventHandler
        
        '''<remarks/>
        Public Event CreateCopyAsTemplateCompleted As CreateCopyAsTemplateCompletedEventHandler
        
        '''<remarks/>
        Public Event CreateProjectFromTemplateCompleted As CreateProjectFromTemplateCompletedEventHandler
        
        '''<remarks/>
        Public Event CopyWBSFromTemplateCompleted As CopyWBSFromTemplateCompletedEventHandler
        
        '''<remarks/>
        Public Event PublishProjectCompleted As PublishProjectCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("CreateProjects", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function CreateProjects(<System.Xml.Serialization.XmlArrayAttribute("CreateProjects", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2"), System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ByVal CreateProjects1() As Project) As <System.Xml.Serialization.XmlArrayItemAttribute("ObjectId", IsNullable:=false), System.Xml.Serialization.XmlArrayAttribute("CreateProjectsResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")> Integer()
            ' Invoke finds this method's serialization metadata by the method name given,
            ' serializes the argument, sends the request and blocks until the reply arrives. An
            ' error reply from the service is raised as a SoapException rather than returned. With
            ' the Bare style the array itself becomes the CreateProjects body element, each
            ' Project one item, and Nothing items are left out rather than sent as nil.
            Dim results() As Object = Me.Invoke("CreateProjects", New Object() {CreateProjects1})
            ' The first element of the results array is the deserialized response body: the
            ' integers read from the ObjectId items of CreateProjectsResponse.
            Return CType(results(0),Integer())
        End Function
        
        '''<remarks/>
        Public Overloads Sub CreateProjectsAsync(ByVal CreateProjects1() As Project)
            ' Passes Nothing as userState. Several calls started this way cannot be told apart by
            ' the UserState seen in the CreateProjectsCompleted event.
            Me.CreateProjectsAsync(CreateProjects1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CreateProjectsAsync(ByVal CreateProjects1() As Project, ByVal userState As Object)
            ' The delegate is built once per client instance and then reused from the field, so
            ' repeated async calls share one handler instead of creating a new delegate each time.
            If (Me.CreateProjectsOperationCompleted Is Nothing) Then
                Me.CreateProjectsOperationCompleted = AddressOf Me.OnCreateProjectsOperationCompleted
            End If
            ' InvokeAsync returns at once. When the call ends, whether it succeeded, failed or was
            ' cancelled, the base class invokes the cached delegate with an
            ' InvokeCompletedEventArgs. It posts that through the synchronization context captured
            ' when the call started, for example the UI thread of a forms application.
            Me.InvokeAsync("CreateProjects", New Object() {CreateProjects1}, Me.CreateProjectsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once for each finished async CreateProjects call and turns the base class's untyped
        ''' completion data into the event's typed arguments.
        ''' </summary>
        Private Sub OnCreateProjectsOperationCompleted(ByVal arg As Object)
            ' CreateProjectsCompletedEvent is the hidden delegate field VB declares behind the
            ' CreateProjectsCompleted event. It is Nothing while nobody is subscribed, and then no
            ' args object is built.
            If (Not (Me.CreateProjectsCompletedEvent) Is Nothing) Then
                ' The base class passes an InvokeCompletedEventArgs to every completion delegate
                ' it receives from InvokeAsync, so this cast matches what arrives.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed through unchanged. A failed
                ' call still raises the event, with Error set, instead of throwing on this thread.
                RaiseEvent CreateProjectsCompleted(Me, New CreateProjectsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("ReadProjects", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function ReadProjects(<System.Xml.Serialization.XmlElementAttribute("ReadProjects", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")> ByVal ReadProjects1 As ReadProjects) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false), System.Xml.Serialization.XmlArrayAttribute("ReadProjectsResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")> Project()
            ' Unlike CreateProjects, the request is one ReadProjects object written directly as
            ' the body element. The reply is a Project array wrapped in a ReadProjectsResponse
            ' element.
            Dim results() As Object = Me.Invoke("ReadProjects", New Object() {ReadProjects1})
            ' Each item in the reply array is deserialized as a full Project object, and the array
            ' is returned as the base class produced it.
            Return CType(results(0),Project())
        End Function
        
        '''<remarks/>
        Public Overloads Sub ReadProjectsAsync(ByVal ReadProjects1 As ReadProjects)
            ' Forwards with a Nothing userState, as the other single-argument async overloads do.
            Me.ReadProjectsAsync(ReadProjects1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ReadProjectsAsync(ByVal ReadProjects1 As ReadProjects, ByVal userState As Object)
            ' Attached on the first async read and never cleared, so handlers added later to
            ' ReadProjectsCompleted still receive every completion.
            If (Me.ReadProjectsOperationCompleted Is Nothing) Then
                Me.ReadProjectsOperationCompleted = AddressOf Me.OnReadProjectsOperationCompleted
            End If
            ' A caller that issues several async reads at once can give each one its own
            ' userState. That object comes back in ReadProjectsCompleted and is the key
            ' CancelAsync uses to find the call.
            Me.InvokeAsync("ReadProjects", New Object() {ReadProjects1}, Me.ReadProjectsOperationCompleted, userState)
        End Sub
        
        Private Sub OnReadProjectsOperationCompleted(ByVal arg As Object)
            ' With no subscriber the completion is dropped here, so results of an async read are
            ' visible only to handlers attached before the call ends.
            If (Not (Me.ReadProjectsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers run in subscription order on the context the read was started from, so
                ' handlers that update controls need no extra marshaling when the call began on
                ' the UI thread.
                RaiseEvent ReadProjectsCompleted(Me, New ReadProjectsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("UpdateProjects", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function UpdateProjects(<System.Xml.Serialization.XmlArrayAttribute("UpdateProjects", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2"), System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ByVal UpdateProjects1() As Project) As <System.Xml.Serialization.XmlElementAttribute("UpdateProjectsResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")> UpdateProjectsResponse
            ' The Project array is sent under an UpdateProjects wrapper, as with CreateProjects.
            ' The reply, however, is a single UpdateProjectsResponse object rather than an array
            ' of identifiers.
            Dim results() As Object = Me.Invoke("UpdateProjects", New Object() {UpdateProjects1})
            ' The returned object is whatever the base class deserialized from
            ' UpdateProjectsResponse; this line only casts it to that type.
            Return CType(results(0),UpdateProjectsResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateProjectsAsync(ByVal UpdateProjects1() As Project)
            ' Like every single-argument overload, this gives up the ability to single out the
            ' call by userState.
            Me.UpdateProjectsAsync(UpdateProjects1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateProjectsAsync(ByVal UpdateProjects1() As Project, ByVal userState As Object)
            If (Me.UpdateProjectsOperationCompleted Is Nothing) Then
                Me.UpdateProjectsOperationCompleted = AddressOf Me.OnUpdateProjectsOperationCompleted
            End If
            ' The method name passed here must stay the same as the synchronous UpdateProjects.
            ' The base class uses it to find the SoapDocumentMethod attribute and the parameter
            ' serialization rules for the async path too.
            Me.InvokeAsync("UpdateProjects", New Object() {UpdateProjects1}, Me.UpdateProjectsOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateProjectsOperationCompleted(ByVal arg As Object)
            ' No args object is created when nothing listens to UpdateProjectsCompleted.
            If (Not (Me.UpdateProjectsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateProjectsCompleted(Me, New UpdateProjectsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("DeleteProjects", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function DeleteProjects(<System.Xml.Serialization.XmlArrayAttribute("DeleteProjects", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2"), System.Xml.Serialization.XmlArrayItemAttribute("ObjectId", IsNullable:=false)> ByVal DeleteProjects1() As Integer) As <System.Xml.Serialization.XmlElementAttribute("DeleteProjectsResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")> DeleteProjectsResponse
            ' Only integers are sent, each written as its own ObjectId element inside
            ' DeleteProjects, so a delete needs no Project objects. IsNullable False on the items
            ' has no effect on value-type integers.
            Dim results() As Object = Me.Invoke("DeleteProjects", New Object() {DeleteProjects1})
            ' The reply is a single DeleteProjectsResponse object, cast from the first results
            ' element.
            Return CType(results(0),DeleteProjectsResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DeleteProjectsAsync(ByVal DeleteProjects1() As Integer)
            Me.DeleteProjectsAsync(DeleteProjects1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DeleteProjectsAsync(ByVal DeleteProjects1() As Integer, ByVal userState As Object)
            If (Me.DeleteProjectsOperationCompleted Is Nothing) Then
                Me.DeleteProjectsOperationCompleted = AddressOf Me.OnDeleteProjectsOperationCompleted
            End If
            ' The same integer array object is kept by the base class until the request has been
            ' serialized, so the caller should not change it while the async call is pending.
            Me.InvokeAsync("DeleteProjects", New Object() {DeleteProjects1}, Me.DeleteProjectsOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteProjectsOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteProjectsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event args carry DeleteProjectsResponse inside Results, unchanged from what
                ' the base class deserialized.
                RaiseEvent DeleteProjectsCompleted(Me, New DeleteProjectsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("CopyBaseline", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function CopyBaseline(<System.Xml.Serialization.XmlElementAttribute("CopyBaseline", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")> ByVal CopyBaseline1 As CopyBaseline) As <System.Xml.Serialization.XmlElementAttribute("CopyBaselineResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")> CopyBaselineResponse
            ' The CopyBaseline request object is written directly as the body element, because the
            ' Bare style adds no wrapper element named after the operation.
            Dim results() As Object = Me.Invoke("CopyBaseline", New Object() {CopyBaseline1})
            ' The cast expects the body element CopyBaselineResponse in the service namespace, as
            ' declared on the return value.
            Return CType(results(0),CopyBaselineResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CopyBaselineAsync(ByVal CopyBaseline1 As CopyBaseline)
            Me.CopyBaselineAsync(CopyBaseline1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CopyBaselineAsync(ByVal CopyBaseline1 As CopyBaseline, ByVal userState As Object)
            If (Me.CopyBaselineOperationCompleted Is Nothing) Then
                Me.CopyBaselineOperationCompleted = AddressOf Me.OnCopyBaselineOperationCompleted
            End If
            ' The async path reuses the synchronous method's serialization metadata, looked up by
            ' the name CopyBaseline, so renaming the method requires changing this string too.
            Me.InvokeAsync("CopyBaseline", New Object() {CopyBaseline1}, Me.CopyBaselineOperationCompleted, userState)
        End Sub
        
        Private Sub OnCopyBaselineOperationCompleted(ByVal arg As Object)
            If (Not (Me.CopyBaselineCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Typed arguments are built only when CopyBaselineCompleted has at least one
                ' subscriber.
                RaiseEvent CopyBaselineCompleted(Me, New CopyBaselineCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("CopyProject", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function CopyProject(<System.Xml.Serialization.XmlElementAttribute("CopyProject", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")> ByVal CopyProject1 As CopyProject) As <System.Xml.Serialization.XmlElementAttribute("CopyProjectResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")> CopyProjectResponse
            ' CopyProject sends one request object and expects one CopyProjectResponse element
            ' back; an error reply surfaces as a SoapException from Invoke.
            Dim results() As Object = Me.Invoke("CopyProject", New Object() {CopyProject1})
            Return CType(results(0),CopyProjectResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CopyProjectAsync(ByVal CopyProject1 As CopyProject)
            ' The userState is Nothing, so this call cannot be cancelled separately from other
            ' calls started without a state object.
            Me.CopyProjectAsync(CopyProject1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CopyProjectAsync(ByVal CopyProject1 As CopyProject, ByVal userState As Object)
            If (Me.CopyProjectOperationCompleted Is Nothing) Then
                Me.CopyProjectOperationCompleted = AddressOf Me.OnCopyProjectOperationCompleted
            End If
            ' The completion callback fires once for this call, whether it succeeded, failed or
            ' was cancelled.
            Me.InvokeAsync("CopyProject", New Object() {CopyProject1}, Me.CopyProjectOperationCompleted, userState)
        End Sub
        
        Private Sub OnCopyProjectOperationCompleted(ByVal arg As Object)
            If (Not (Me.CopyProjectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' CopyProjectCompletedEventArgs receives the raw Results array, so its Error and
                ' Cancelled values come straight from the base class.
                RaiseEvent CopyProjectCompleted(Me, New CopyProjectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("CopyProjectAsBaseline", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function CopyProjectAsBaseline(<System.Xml.Serialization.XmlElementAttribute("CopyProjectAsBaseline", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")> ByVal CopyProjectAsBaseline1 As CopyProjectAsBaseline) As <System.Xml.Serialization.XmlElementAttribute("CopyProjectAsBaselineResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")> CopyProjectAsBaselineResponse
            ' The request element name CopyProjectAsBaseline must match the service schema
            ' exactly, since literal encoding sends the element name as written in the attribute.
            Dim results() As Object = Me.Invoke("CopyProjectAsBaseline", New Object() {CopyProjectAsBaseline1})
            Return CType(results(0),CopyProjectAsBaselineResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CopyProjectAsBaselineAsync(ByVal CopyProjectAsBaseline1 As CopyProjectAsBaseline)
            Me.CopyProjectAsBaselineAsync(CopyProjectAsBaseline1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CopyProjectAsBaselineAsync(ByVal CopyProjectAsBaseline1 As CopyProjectAsBaseline, ByVal userState As Object)
            If (Me.CopyProjectAsBaselineOperationCompleted Is Nothing) Then
                ' The completion field is filled only on the first call and never reset, so later
                ' calls skip this assignment.
                Me.CopyProjectAsBaselineOperationCompleted = AddressOf Me.OnCopyProjectAsBaselineOperationCompleted
            End If
            ' Returns before the service replies. Results reach the caller only through
            ' CopyProjectAsBaselineCompleted.
            Me.InvokeAsync("CopyProjectAsBaseline", New Object() {CopyProjectAsBaseline1}, Me.CopyProjectAsBaselineOperationCompleted, userState)
        End Sub
        
        Private Sub OnCopyProjectAsBaselineOperationCompleted(ByVal arg As Object)
            If (Not (Me.CopyProjectAsBaselineCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler passes Error through unchanged, so subscribers should check Error
                ' and Cancelled before reading a result from the args.
                RaiseEvent CopyProjectAsBaselineCompleted(Me, New CopyProjectAsBaselineCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("CopyProjectAsReflection", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function CopyProjectAsReflection(<System.Xml.Serialization.XmlElementAttribute("CopyProjectAsReflection", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")> ByVal CopyProjectAsReflection1 As CopyProjectAsReflection) As <System.Xml.Serialization.XmlElementAttribute("CopyProjectAsReflectionResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")> CopyProjectAsReflectionResponse
            ' Same request and response shape as CopyProjectAsBaseline, under the
            ' CopyProjectAsReflection element names.
            Dim results() As Object = Me.Invoke("CopyProjectAsReflection", New Object() {CopyProjectAsReflection1})
            Return CType(results(0),CopyProjectAsReflectionResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CopyProjectAsReflectionAsync(ByVal CopyProjectAsReflection1 As CopyProjectAsReflection)
            Me.CopyProjectAsReflectionAsync(CopyProjectAsReflection1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CopyProjectAsReflectionAsync(ByVal CopyProjectAsReflection1 As CopyProjectAsReflection, ByVal userState As Object)
            If (Me.CopyProjectAsReflectionOperationCompleted Is Nothing) Then
                ' The delegate refers to this instance's handler, so completion events are raised
                ' on the client object that started the call.
                Me.CopyProjectAsReflectionOperationCompleted = AddressOf Me.OnCopyProjectAsReflectionOperationCompleted
            End If
            ' The userState given here is returned unchanged as UserState in
            ' CopyProjectAsReflectionCompleted.
            Me.InvokeAsync("CopyProjectAsReflection", New Object() {CopyProjectAsReflection1}, Me.CopyProjectAsReflectionOperationCompleted, userState)
        End Sub
        
        Private Sub OnCopyProjectAsReflectionOperationCompleted(ByVal arg As Object)
            If (Not (Me.CopyProjectAsReflectionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CopyProjectAsReflectionCompleted(Me, New CopyProjectAsReflectionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("ConvertProjectToBaseline", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function ConvertProjectToBaseline(<System.Xml.Serialization.XmlElementAttribute("ConvertProjectToBaseline", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")> ByVal ConvertProjectToBaseline1 As ConvertProjectToBaseline) As <System.Xml.Serialization.XmlElementAttribute("ConvertProjectToBaselineResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")> ConvertProjectToBaselineResponse
            ' ConvertProjectToBaseline uses one request object and a typed response. Invoke blocks
            ' the calling thread until the reply arrives or the request times out.
            Dim results() As Object = Me.Invoke("ConvertProjectToBaseline", New Object() {ConvertProjectToBaseline1})
            Return CType(results(0),ConvertProjectToBaselineResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConvertProjectToBaselineAsync(ByVal ConvertProjectToBaseline1 As ConvertProjectToBaseline)
            Me.ConvertProjectToBaselineAsync(ConvertProjectToBaseline1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConvertProjectToBaselineAsync(ByVal ConvertProjectToBaseline1 As ConvertProjectToBaseline, ByVal userState As Object)
            If (Me.ConvertProjectToBaselineOperationCompleted Is Nothing) Then
                Me.ConvertProjectToBaselineOperationCompleted = AddressOf Me.OnConvertProjectToBaselineOperationCompleted
            End If
            ' The request object is serialized by the base class after this method returns, so it
            ' must not be changed until the call has completed.
            Me.InvokeAsync("ConvertProjectToBaseline", New Object() {ConvertProjectToBaseline1}, Me.ConvertProjectToBaselineOperationCompleted, userState)
        End Sub
        
        Private Sub OnConvertProjectToBaselineOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConvertProjectToBaselineCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised only when a handler is attached; otherwise the completion has no visible
                ' effect.
                RaiseEvent ConvertProjectToBaselineCompleted(Me, New ConvertProjectToBaselineCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("CalculateProjectScore", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function CalculateProjectScore(<System.Xml.Serialization.XmlElementAttribute("CalculateProjectScore", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")> ByVal CalculateProjectScore1 As CalculateProjectScore) As <System.Xml.Serialization.XmlElementAttribute("CalculateProjectScoreResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")> CalculateProjectScoreResponse
            ' The request object is written as the CalculateProjectScore body element, and the
            ' CalculateProjectScoreResponse reply is cast to its type.
            Dim results() As Object = Me.Invoke("CalculateProjectScore", New Object() {CalculateProjectScore1})
            Return CType(results(0),CalculateProjectScoreResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CalculateProjectScoreAsync(ByVal CalculateProjectScore1 As CalculateProjectScore)
            Me.CalculateProjectScoreAsync(CalculateProjectScore1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CalculateProjectScoreAsync(ByVal CalculateProjectScore1 As CalculateProjectScore, ByVal userState As Object)
            If (Me.CalculateProjectScoreOperationCompleted Is Nothing) Then
                Me.CalculateProjectScoreOperationCompleted = AddressOf Me.OnCalculateProjectScoreOperationCompleted
            End If
            ' A call started here can be cancelled with CancelAsync using the same userState
            ' object.
            Me.InvokeAsync("CalculateProjectScore", New Object() {CalculateProjectScore1}, Me.CalculateProjectScoreOperationCompleted, userState)
        End Sub
        
        Private Sub OnCalculateProjectScoreOperationCompleted(ByVal arg As Object)
            If (Not (Me.CalculateProjectScoreCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' When the call was cancelled, the event still fires, with Cancelled set True.
                RaiseEvent CalculateProjectScoreCompleted(Me, New CalculateProjectScoreCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("CreateCopyAsTemplate", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function CreateCopyAsTemplate(<System.Xml.Serialization.XmlElementAttribute("CreateCopyAsTemplate", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")> ByVal CreateCopyAsTemplate1 As CreateCopyAsTemplate) As <System.Xml.Serialization.XmlElementAttribute("CreateCopyAsTemplateResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")> CreateCopyAsTemplateResponse
            ' CreateCopyAsTemplate follows the single-object pattern. The response type is
            ' distinct from every other operation's, so each cast below is specific to its
            ' operation.
            Dim results() As Object = Me.Invoke("CreateCopyAsTemplate", New Object() {CreateCopyAsTemplate1})
            Return CType(results(0),CreateCopyAsTemplateResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CreateCopyAsTemplateAsync(ByVal CreateCopyAsTemplate1 As CreateCopyAsTemplate)
            Me.CreateCopyAsTemplateAsync(CreateCopyAsTemplate1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CreateCopyAsTemplateAsync(ByVal CreateCopyAsTemplate1 As CreateCopyAsTemplate, ByVal userState As Object)
            If (Me.CreateCopyAsTemplateOperationCompleted Is Nothing) Then
                Me.CreateCopyAsTemplateOperationCompleted = AddressOf Me.OnCreateCopyAsTemplateOperationCompleted
            End If
            ' Completion flows to OnCreateCopyAsTemplateOperationCompleted through the cached
            ' field, not through a new delegate.
            Me.InvokeAsync("CreateCopyAsTemplate", New Object() {CreateCopyAsTemplate1}, Me.CreateCopyAsTemplateOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateCopyAsTemplateOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateCopyAsTemplateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Built only when CreateCopyAsTemplateCompleted has subscribers; the values are
                ' copied from the base class's args.
                RaiseEvent CreateCopyAsTemplateCompleted(Me, New CreateCopyAsTemplateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("CreateProjectFromTemplate", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function CreateProjectFromTemplate(<System.Xml.Serialization.XmlElementAttribute("CreateProjectFromTemplate", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")> ByVal CreateProjectFromTemplate1 As CreateProjectFromTemplate) As <System.Xml.Serialization.XmlElementAttribute("CreateProjectFromTemplateResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")> CreateProjectFromTemplateResponse
            ' One CreateProjectFromTemplate request object is sent and a
            ' CreateProjectFromTemplateResponse object is returned. Both element names sit in the
            ' binding's namespace.
            Dim results() As Object = Me.Invoke("CreateProjectFromTemplate", New Object() {CreateProjectFromTemplate1})
            Return CType(results(0),CreateProjectFromTemplateResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CreateProjectFromTemplateAsync(ByVal CreateProjectFromTemplate1 As CreateProjectFromTemplate)
            Me.CreateProjectFromTemplateAsync(CreateProjectFromTemplate1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CreateProjectFromTemplateAsync(ByVal CreateProjectFromTemplate1 As CreateProjectFromTemplate, ByVal userState As Object)
            If (Me.CreateProjectFromTemplateOperationCompleted Is Nothing) Then
                Me.CreateProjectFromTemplateOperationCompleted = AddressOf Me.OnCreateProjectFromTemplateOperationCompleted
            End If
            ' The async variant sends the same body as the synchronous one, because both are
            ' serialized from this method name's metadata.
            Me.InvokeAsync("CreateProjectFromTemplate", New Object() {CreateProjectFromTemplate1}, Me.CreateProjectFromTemplateOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateProjectFromTemplateOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateProjectFromTemplateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers receive the base class's Results array wrapped in the typed args.
                RaiseEvent CreateProjectFromTemplateCompleted(Me, New CreateProjectFromTemplateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("CopyWBSFromTemplate", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function CopyWBSFromTemplate(<System.Xml.Serialization.XmlElementAttribute("CopyWBSFromTemplate", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")> ByVal CopyWBSFromTemplate1 As CopyWBSFromTemplate) As <System.Xml.Serialization.XmlElementAttribute("CopyWBSFromTemplateResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")> CopyWBSFromTemplateResponse
            ' CopyWBSFromTemplate sends its request object as the body element and returns the
            ' deserialized CopyWBSFromTemplateResponse.
            Dim results() As Object = Me.Invoke("CopyWBSFromTemplate", New Object() {CopyWBSFromTemplate1})
            Return CType(results(0),CopyWBSFromTemplateResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CopyWBSFromTemplateAsync(ByVal CopyWBSFromTemplate1 As CopyWBSFromTemplate)
            Me.CopyWBSFromTemplateAsync(CopyWBSFromTemplate1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CopyWBSFromTemplateAsync(ByVal CopyWBSFromTemplate1 As CopyWBSFromTemplate, ByVal userState As Object)
            If (Me.CopyWBSFromTemplateOperationCompleted Is Nothing) Then
                Me.CopyWBSFromTemplateOperationCompleted = AddressOf Me.OnCopyWBSFromTemplateOperationCompleted
            End If
            ' Starts the call and returns; the result arrives later through
            ' CopyWBSFromTemplateCompleted.
            Me.InvokeAsync("CopyWBSFromTemplate", New Object() {CopyWBSFromTemplate1}, Me.CopyWBSFromTemplateOperationCompleted, userState)
        End Sub
        
        Private Sub OnCopyWBSFromTemplateOperationCompleted(ByVal arg As Object)
            If (Not (Me.CopyWBSFromTemplateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event passes this client as sender, so one handler shared by several clients
                ' can tell which one finished.
                RaiseEvent CopyWBSFromTemplateCompleted(Me, New CopyWBSFromTemplateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("PublishProject", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function PublishProject(<System.Xml.Serialization.XmlElementAttribute("PublishProject", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")> ByVal PublishProject1 As PublishProject) As <System.Xml.Serialization.XmlElementAttribute("PublishProjectResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")> PublishProjectResponse
            ' PublishProject follows the same single-object pattern. Any error reply is raised as
            ' a SoapException to the caller of this method.
            Dim results() As Object = Me.Invoke("PublishProject", New Object() {PublishProject1})
            Return CType(results(0),PublishProjectResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub PublishProjectAsync(ByVal PublishProject1 As PublishProject)
            Me.PublishProjectAsync(PublishProject1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub PublishProjectAsync(ByVal PublishProject1 As PublishProject, ByVal userState As Object)
            If (Me.PublishProjectOperationCompleted Is Nothing) Then
                Me.PublishProjectOperationCompleted = AddressOf Me.OnPublishProjectOperationCompleted
            End If
            ' The last of the fourteen async starters; like the others it shares its handler field
            ' across calls.
            Me.InvokeAsync("PublishProject", New Object() {PublishProject1}, Me.PublishProjectOperationCompleted, userState)
        End Sub
        
        Private Sub OnPublishProjectOperationCompleted(ByVal arg As Object)
            If (Not (Me.PublishProjectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised with the same four values every other operation's handler passes on.
                RaiseEvent PublishProjectCompleted(Me, New PublishProjectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Shadows the base method only to expose it on this type. It cancels the pending async
            ' call that was started with this same userState object, whose Completed event then
            ' reports Cancelled.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing returns False before parsing, since building a Uri from Nothing would throw.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' The string must be an absolute URI. A relative or malformed address throws
            ' UriFormatException here, and that exception propagates out of the constructor or the
            ' Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Port is the explicit port, or the scheme's default when none is written. An address
            ' on localhost with no port therefore gets 80 or 443, falls below 1024 and counts as
            ' not local.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
