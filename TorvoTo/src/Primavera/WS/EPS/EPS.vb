Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace Primavera.WS.EPS

    ''' <summary>
    ''' One node of the enterprise project structure. Root nodes have no ParentObjectId. The
    ''' server fills in only the fields named in the request.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/EPS/V1")>  _
    Public Class EPS
        ''' <summary>
        ''' Models one EPS node and the request and reply bodies of the EPS service, then wraps each
        ''' asynchronous reply for its completion handler. A read request lists EPSFieldType values
        ''' in Field, and the reply becomes EPS objects whose unrequested fields keep their
        ''' defaults. EPSCompletedEventArgs(Of T) holds the raw reply array and returns its first
        ''' item as T, throwing the call's error first. Each operation's subclass fixes T, and each
        ''' delegate takes that subclass. ObjectId, the only non-Nullable number here, reads as 0
        ''' when not requested.
        ''' </summary>
        Public Property ObjectId As Integer
        Public Property Id As String
        Public Property Name As String
        ''' <summary>
        ''' Nothing here can mean a root node or that the field was not requested. Request
        ''' ParentObjectId to tell the two apart.
        ''' </summary>
        Public Property ParentObjectId As Integer?
        Public Property SequenceNumber As Integer?
    End Class

    ''' <summary>
    ''' The fields a read request can ask for: one per EPS property.
    ''' </summary>
    <System.SerializableAttribute(),  _
     XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/EPS/V1")>  _
    Public Enum EPSFieldType
        ''' <summary>
        ''' Members are written by name; their numeric values, 0 for Id through 4 for
        ''' SequenceNumber, are not sent.
        ''' </summary>
        Id
        Name
        ObjectId
        ParentObjectId
        SequenceNumber
    End Enum

    ''' <summary>
    ''' Reads the nodes matching Filter (all when Nothing), sorted by OrderBy.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/EPS/V1")>  _
    Public Class ReadEPS
        ''' <summary>
        ''' XmlElement makes each array item a separate Field element with no wrapping element. A
        ''' Nothing array writes no Field elements at all.
        ''' </summary>
        <XmlElementAttribute("Field")>  _
        Public Property Field As EPSFieldType()
        ''' <summary>
        ''' A Nothing Filter or OrderBy is left out of the XML entirely.
        ''' </summary>
        Public Property Filter As String
        Public Property OrderBy As String
    End Class

    ''' <summary>
    ''' Reads the path of nodes from the root down to the node ObjectId.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/EPS/V1")>  _
    Public Class ReadEPSPath
        ''' <summary>
        ''' Not Nullable, so it is always sent; if left unset it goes out as 0.
        ''' </summary>
        Public Property ObjectId As Integer
        <XmlElementAttribute("Field")>  _
        Public Property Field As EPSFieldType()
    End Class

    ''' <summary>
    ''' Reads the path of nodes from the root down to the node holding the project ProjectObjectId.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/EPS/V1")>  _
    Public Class ReadProjectEPSPath
        ''' <summary>
        ''' Works like ReadEPSPath but starts from a project; if left unset it is sent as 0.
        ''' </summary>
        Public Property ProjectObjectId As Integer
        <XmlElementAttribute("Field")>  _
        Public Property Field As EPSFieldType()
    End Class

    ''' <summary>
    ''' Wraps the Boolean reply of an update. Return is bracketed because it is a Visual Basic
    ''' keyword, and the element is written as Return.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/EPS/V1")>  _
    Public Class UpdateEPSResponse
        Public Property [Return] As Boolean
    End Class

    <System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/EPS/V1")>  _
    Public Class DeleteEPSResponse
        Public Property [Return] As Boolean
    End Class

    ''' <summary>
    ''' The result of an asynchronous call: Result throws the call's error, if any, before the
    ''' reply is read.
    ''' </summary>
    Public Class EPSCompletedEventArgs(Of T)
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' The raw reply parts as passed in; Result reads only the first one.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend, so only this assembly creates these. The exception, cancelled and userState
        ''' arguments go to AsyncCompletedEventArgs, which exposes them as Error, Cancelled and
        ''' UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As T
            Get
                ' Throws TargetInvocationException wrapping Error if the call failed, or
                ' InvalidOperationException if it was cancelled. A failed or cancelled call
                ' therefore never reaches results.
                Me.RaiseExceptionIfNecessary()
                ' CType converts the first item to T. For ReadEPSCompletedEventArgs T is EPS(), so
                ' an EPS array comes back, and an item of any other type raises
                ' InvalidCastException.
                Return CType(Me.results(0), T)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' For a create call, Result is an Integer array.
    ''' </summary>
    Public Class CreateEPSCompletedEventArgs
        Inherits EPSCompletedEventArgs(Of Integer())
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Public Class ReadEPSCompletedEventArgs
        Inherits EPSCompletedEventArgs(Of EPS())
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Public Class UpdateEPSCompletedEventArgs
        Inherits EPSCompletedEventArgs(Of UpdateEPSResponse)
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Public Class DeleteEPSCompletedEventArgs
        Inherits EPSCompletedEventArgs(Of DeleteEPSResponse)
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    ''' <summary>
    ''' Both path reads return EPS(), as ReadEPS does. Each has its own type so their handlers stay
    ''' separate.
    ''' </summary>
    Public Class ReadProjectEPSPathCompletedEventArgs
        Inherits EPSCompletedEventArgs(Of EPS())
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    Public Class ReadEPSPathCompletedEventArgs
        Inherits EPSCompletedEventArgs(Of EPS())
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    ''' <summary>
    ''' Handlers must take these exact EventArgs subclasses. Because e.Result already has the right
    ''' type, the handler needs no cast.
    ''' </summary>
    Public Delegate Sub CreateEPSCompletedEventHandler(ByVal sender As Object, ByVal e As CreateEPSCompletedEventArgs)
    Public Delegate Sub ReadEPSCompletedEventHandler(ByVal sender As Object, ByVal e As ReadEPSCompletedEventArgs)
    Public Delegate Sub UpdateEPSCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateEPSCompletedEventArgs)
    Public Delegate Sub DeleteEPSCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteEPSCompletedEventArgs)
    Public Delegate Sub ReadProjectEPSPathCompletedEventHandler(ByVal sender As Object, ByVal e As ReadProjectEPSPathCompletedEventArgs)
    Public Delegate Sub ReadEPSPathCompletedEventHandler(ByVal sender As Object, ByVal e As ReadEPSPathCompletedEventArgs)

End Namespace
