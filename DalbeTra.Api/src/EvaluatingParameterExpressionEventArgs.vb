' Event data asking for a named parameter's expression to be evaluated. A responder reports back
' through Evaluated, which starts False, and Result.
Namespace DalbeTra.Api
Public Class EvaluatingParameterExpressionEventArgs
    Inherits EventArgs

    Public ReadOnly ParameterName As String
    Public ReadOnly Expression As String

    Public Sub New(Name As String, Expression As String)
        Evaluated = False
        ParameterName = Name
        Me.Expression = Expression
    End Sub

    Public Property Evaluated As Boolean

    Public Property Result As String

    End Class

End Namespace
