' Carries the outcome of three asynchronous SOAP calls to their completion handlers, each class
' holding the raw reply array that the web-service client base class hands back. The typed Result
' property is the only way to read that array. It checks for an error or cancellation before
' reading element zero, so a handler should test Error and Cancelled first or expect Result to
' throw.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Primavera.WS.Authentication

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReadDatabaseInstancesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw deserialized reply parts; only element zero is ever read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in the same assembly builds these; exception, cancelled and
        ''' userState go to the base class, which exposes them as Error, Cancelled and UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As ReadDatabaseInstancesResponseDatabaseInstance()
            Get
                ' Throws instead of returning when the call failed (wrapping Error) or was
                ' cancelled, so a value is returned only for a completed, successful call.
                Me.RaiseExceptionIfNecessary
                ' Element zero must hold an array of database-instance records; any other type
                ' makes this cast fail at run time.
                Return CType(Me.results(0),ReadDatabaseInstancesResponseDatabaseInstance())
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReadSessionPropertiesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As ReadSessionPropertiesResponse
            Get
                ' Same guard as above: an error or cancellation throws before the cast is reached.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ReadSessionPropertiesResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateSessionPropertiesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As UpdateSessionPropertiesResponse
            Get
                ' The update reply is a single object rather than an array, still taken from
                ' element zero after the same error and cancellation check.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),UpdateSessionPropertiesResponse)
            End Get
        End Property
    End Class
End Namespace
