' Declares a ParameterException subtype whose constructors only pass an optional message to the
' base class.
Namespace DalbeTra.Api
Public Class ParameterConfigurationException
    Inherits ParameterException

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal Message As String)
        MyBase.New(Message)
    End Sub

End Class
End Namespace
