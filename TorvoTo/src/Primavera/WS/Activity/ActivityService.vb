' Wraps the Activity SOAP service in a client proxy, offering each operation two ways: as a
' blocking call that passes one argument to the base protocol's Invoke and casts the first result,
' and as a pair of Async overloads that report through a matching Completed event. In the
' asynchronous path, InvokeAsync calls a cached SendOrPostCallback, which calls a private handler
' that repackages InvokeCompletedEventArgs into the operation's own event arguments. The endpoint
' comes from application settings. The constructor, Url and UseDefaultCredentials share one flag,
' so that default credentials are used only for a localhost endpoint until a caller chooses
' otherwise.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Primavera.WS.Activity
    
    ''' <summary>
    ''' Every operation below is sent document/literal with the bare parameter style, so the single
    ''' argument is serialized as the whole SOAP body element named in its XML attribute.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ActivityPortBinding", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Activity/V1")>  _
    Public Class ActivityService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each operation has one completion callback field like this one. It stays Nothing until
        ''' that operation's first Async call creates it, and the delegate is reused after that.
        ''' </summary>
        Private CreateActivitiesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReadActivitiesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateActivitiesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteActivitiesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CopyActivityOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReadAllActivitiesByWBSOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once a caller has set credentials or the starting endpoint is not local. While it
        ''' is False, the Url setter may switch default credentials off when the endpoint moves away
        ''' from localhost.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' This goes through the shadowed Url setter, so the local-to-remote check runs here
            ' too, while the flag still holds its default of False.
            Me.Url = Global.TorvoTo.My.MySettings.Default.PrimaveraP6Source_Primavera_WS_Activity_ActivityService
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment uses the shadowed property, which sets the flag to True. The
                ' next line must come after it to put the flag back to False; otherwise a later
                ' move to a remote Url would leave default credentials on.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local starting endpoint counts as an explicit choice, so later Url changes
                ' never touch UseDefaultCredentials on this instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' The property shadows rather than overrides, so the credential rule applies only when the
        ''' proxy is used through this class's type. A reference typed as the base class reaches the
        ''' base Url directly.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Default credentials are dropped only when all three conditions hold: the current
                ' endpoint is local, nobody set credentials explicitly, and the new endpoint is
                ' not local. For example, moving from localhost on port 8080 to another host turns
                ' them off, while moving to localhost on port 9090 leaves them on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes the base property directly so the explicit flag stays False.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The check above reads the old value, so this assignment has to come after it.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment, even one that repeats the current value, marks credentials as explicitly
        ''' chosen. That disables the automatic switch in the Url setter for the rest of the
        ''' instance's life.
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
        
        '''<remarks/>
        Public Event CreateActivitiesCompleted As CreateActivitiesCompletedEventHandler
        
        '''<remarks/>
        Public Event ReadActivitiesCompleted As ReadActivitiesCompletedEventHandler
        
        '''<remarks/>
        Public Event UpdateActivitiesCompleted As UpdateActivitiesCompletedEventHandler
        
        '''<remarks/>
        Public Event DeleteActivitiesCompleted As DeleteActivitiesCompletedEventHandler
        
        '''<remarks/>
        Public Event CopyActivityCompleted As CopyActivityCompletedEventHandler
        
        '''<remarks/>
        Public Event ReadAllActivitiesByWBSCompleted As ReadAllActivitiesByWBSCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("CreateActivities", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function CreateActivities(<System.Xml.Serialization.XmlArrayAttribute("CreateActivities", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Activity/V1"), System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ByVal CreateActivities1() As Activity) As <System.Xml.Serialization.XmlArrayAttribute("CreateActivitiesResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Activity/V1"), System.Xml.Serialization.XmlArrayItemAttribute("ObjectId", IsNullable:=false)> Integer()
            ' Invoke looks up this method by the name it is given to read its SOAP attributes, so
            ' the string must match the method name. The one-element array maps to the single bare
            ' parameter, and service faults surface here as a SoapException.
            Dim results() As Object = Me.Invoke("CreateActivities", New Object() {CreateActivities1})
            ' The response holds ObjectId elements, which are deserialized into an Integer array.
            Return CType(results(0),Integer())
        End Function
        
        '''<remarks/>
        Public Overloads Sub CreateActivitiesAsync(ByVal CreateActivities1() As Activity)
            ' This overload passes Nothing as the user state. Callers that need to tell
            ' overlapping calls apart, or to cancel one, should use the two-argument overload.
            Me.CreateActivitiesAsync(CreateActivities1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CreateActivitiesAsync(ByVal CreateActivities1() As Activity, ByVal userState As Object)
            ' The delegate is built once and cached in its field, so repeated calls reuse it
            ' instead of allocating a new one.
            If (Me.CreateActivitiesOperationCompleted Is Nothing) Then
                Me.CreateActivitiesOperationCompleted = AddressOf Me.OnCreateActivitiesOperationCompleted
            End If
            ' InvokeAsync returns at once. When the exchange ends, the callback receives an
            ' InvokeCompletedEventArgs on the synchronization context that was current when the
            ' call started, such as a UI thread.
            Me.InvokeAsync("CreateActivities", New Object() {CreateActivities1}, Me.CreateActivitiesOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateActivitiesOperationCompleted(ByVal arg As Object)
            ' CreateActivitiesCompletedEvent is the hidden backing field of the event. If no
            ' handler is attached, no event arguments are built and the results are dropped.
            If (Not (Me.CreateActivitiesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw results array, the error, the cancellation flag and the caller's
                ' userState are passed unchanged into the operation's own event arguments type.
                RaiseEvent CreateActivitiesCompleted(Me, New CreateActivitiesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("ReadActivities", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function ReadActivities(<System.Xml.Serialization.XmlElementAttribute("ReadActivities", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Activity/V1")> ByVal ReadActivities1 As ReadActivities) As <System.Xml.Serialization.XmlArrayAttribute("ReadActivitiesResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Activity/V1"), System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> Activity()
            ' The request object becomes the ReadActivities body element itself, not a wrapper
            ' around it.
            Dim results() As Object = Me.Invoke("ReadActivities", New Object() {ReadActivities1})
            ' The Activity items listed under ReadActivitiesResponse come back as an Activity
            ' array.
            Return CType(results(0),Activity())
        End Function
        
        '''<remarks/>
        Public Overloads Sub ReadActivitiesAsync(ByVal ReadActivities1 As ReadActivities)
            Me.ReadActivitiesAsync(ReadActivities1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ReadActivitiesAsync(ByVal ReadActivities1 As ReadActivities, ByVal userState As Object)
            If (Me.ReadActivitiesOperationCompleted Is Nothing) Then
                Me.ReadActivitiesOperationCompleted = AddressOf Me.OnReadActivitiesOperationCompleted
            End If
            ' This follows the same lazy-callback pattern as CreateActivitiesAsync, with its own
            ' cached delegate.
            Me.InvokeAsync("ReadActivities", New Object() {ReadActivities1}, Me.ReadActivitiesOperationCompleted, userState)
        End Sub
        
        Private Sub OnReadActivitiesOperationCompleted(ByVal arg As Object)
            ' As with the other handlers, nothing is raised when no handler is attached.
            If (Not (Me.ReadActivitiesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ReadActivitiesCompleted(Me, New ReadActivitiesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("UpdateActivities", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function UpdateActivities(<System.Xml.Serialization.XmlArrayAttribute("UpdateActivities", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Activity/V1"), System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ByVal UpdateActivities1() As Activity) As <System.Xml.Serialization.XmlElementAttribute("UpdateActivitiesResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Activity/V1")> UpdateActivitiesResponse
            ' The activities are serialized as items inside an UpdateActivities array element.
            Dim results() As Object = Me.Invoke("UpdateActivities", New Object() {UpdateActivities1})
            ' Unlike the create and read operations, the reply is one response element rather than
            ' an array, and it is cast to its own type.
            Return CType(results(0),UpdateActivitiesResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateActivitiesAsync(ByVal UpdateActivities1() As Activity)
            Me.UpdateActivitiesAsync(UpdateActivities1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateActivitiesAsync(ByVal UpdateActivities1() As Activity, ByVal userState As Object)
            If (Me.UpdateActivitiesOperationCompleted Is Nothing) Then
                Me.UpdateActivitiesOperationCompleted = AddressOf Me.OnUpdateActivitiesOperationCompleted
            End If
            ' The pending update is tracked by userState until it completes or is cancelled.
            Me.InvokeAsync("UpdateActivities", New Object() {UpdateActivities1}, Me.UpdateActivitiesOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateActivitiesOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateActivitiesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateActivitiesCompleted(Me, New UpdateActivitiesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("DeleteActivities", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function DeleteActivities(<System.Xml.Serialization.XmlArrayAttribute("DeleteActivities", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Activity/V1"), System.Xml.Serialization.XmlArrayItemAttribute("ObjectId", IsNullable:=false)> ByVal DeleteActivities1() As Integer) As <System.Xml.Serialization.XmlElementAttribute("DeleteActivitiesResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Activity/V1")> DeleteActivitiesResponse
            ' Each integer is written as an ObjectId item inside the DeleteActivities element,
            ' matching the shape returned by CreateActivities.
            Dim results() As Object = Me.Invoke("DeleteActivities", New Object() {DeleteActivities1})
            ' The reply is a single DeleteActivitiesResponse element.
            Return CType(results(0),DeleteActivitiesResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DeleteActivitiesAsync(ByVal DeleteActivities1() As Integer)
            Me.DeleteActivitiesAsync(DeleteActivities1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DeleteActivitiesAsync(ByVal DeleteActivities1() As Integer, ByVal userState As Object)
            If (Me.DeleteActivitiesOperationCompleted Is Nothing) Then
                Me.DeleteActivitiesOperationCompleted = AddressOf Me.OnDeleteActivitiesOperationCompleted
            End If
            ' The ID array is captured in the argument array when the call starts, so later
            ' changes to the caller's array elements could still affect a request that has not yet
            ' been serialized.
            Me.InvokeAsync("DeleteActivities", New Object() {DeleteActivities1}, Me.DeleteActivitiesOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteActivitiesOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteActivitiesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteActivitiesCompleted(Me, New DeleteActivitiesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("CopyActivity", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function CopyActivity(<System.Xml.Serialization.XmlElementAttribute("CopyActivity", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Activity/V1")> ByVal CopyActivity1 As CopyActivity) As <System.Xml.Serialization.XmlElementAttribute("CopyActivityResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Activity/V1")> CopyActivityResponse
            ' CopyActivity takes a single request element rather than an array of activities.
            Dim results() As Object = Me.Invoke("CopyActivity", New Object() {CopyActivity1})
            ' The single response element is cast to CopyActivityResponse.
            Return CType(results(0),CopyActivityResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CopyActivityAsync(ByVal CopyActivity1 As CopyActivity)
            Me.CopyActivityAsync(CopyActivity1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CopyActivityAsync(ByVal CopyActivity1 As CopyActivity, ByVal userState As Object)
            If (Me.CopyActivityOperationCompleted Is Nothing) Then
                Me.CopyActivityOperationCompleted = AddressOf Me.OnCopyActivityOperationCompleted
            End If
            ' This reuses the cached CopyActivity callback, so every copy that finishes raises
            ' CopyActivityCompleted.
            Me.InvokeAsync("CopyActivity", New Object() {CopyActivity1}, Me.CopyActivityOperationCompleted, userState)
        End Sub
        
        Private Sub OnCopyActivityOperationCompleted(ByVal arg As Object)
            If (Not (Me.CopyActivityCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CopyActivityCompleted(Me, New CopyActivityCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("ReadAllActivitiesByWBS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function ReadAllActivitiesByWBS(<System.Xml.Serialization.XmlElementAttribute("ReadAllActivitiesByWBS", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Activity/V1")> ByVal ReadAllActivitiesByWBS1 As ReadAllActivitiesByWBS) As <System.Xml.Serialization.XmlArrayAttribute("ReadAllActivitiesByWBSResponse", [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Activity/V1"), System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> Activity()
            ' The request object is the whole ReadAllActivitiesByWBS body element.
            Dim results() As Object = Me.Invoke("ReadAllActivitiesByWBS", New Object() {ReadAllActivitiesByWBS1})
            ' The matching Activity items are returned as an array, in the same shape as
            ' ReadActivities.
            Return CType(results(0),Activity())
        End Function
        
        '''<remarks/>
        Public Overloads Sub ReadAllActivitiesByWBSAsync(ByVal ReadAllActivitiesByWBS1 As ReadAllActivitiesByWBS)
            Me.ReadAllActivitiesByWBSAsync(ReadAllActivitiesByWBS1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ReadAllActivitiesByWBSAsync(ByVal ReadAllActivitiesByWBS1 As ReadAllActivitiesByWBS, ByVal userState As Object)
            If (Me.ReadAllActivitiesByWBSOperationCompleted Is Nothing) Then
                Me.ReadAllActivitiesByWBSOperationCompleted = AddressOf Me.OnReadAllActivitiesByWBSOperationCompleted
            End If
            ' Results arrive through ReadAllActivitiesByWBSCompleted, not as a return value.
            Me.InvokeAsync("ReadAllActivitiesByWBS", New Object() {ReadAllActivitiesByWBS1}, Me.ReadAllActivitiesByWBSOperationCompleted, userState)
        End Sub
        
        Private Sub OnReadAllActivitiesByWBSOperationCompleted(ByVal arg As Object)
            If (Not (Me.ReadAllActivitiesByWBSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed event arguments carry the raw results for handlers to read.
                RaiseEvent ReadAllActivitiesByWBSCompleted(Me, New ReadAllActivitiesByWBSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' This only forwards to the base, which cancels the pending asynchronous call started
            ' with this same userState object.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' An unset URL counts as not local, and checking it first keeps Nothing away from the
            ' Uri constructor.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed URL throws UriFormatException here, and the exception
            ' propagates out of the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' The Uri fills in the scheme's default port when none is written, so a localhost URL
            ' without a port is judged by that default.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
