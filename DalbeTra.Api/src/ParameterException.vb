' Exception subclass adding no members beyond a parameterless and a message constructor.
Imports IxleRel.Api

Namespace DalbeTra.Api
Public Class ParameterException
    Inherits Exception

    Public Sub New()
    End Sub

    Public Sub New(Message As String)
        MyBase.New(Message)
    End Sub

    End Class

End Namespace
