' Event data carrying a failure's exception and a Handled flag that starts False.
Namespace DalbeTra.Api
Public Class ConfigurationChangeErrorEventArgs
    Inherits EventArgs

    Public ReadOnly Exception As Exception

    Public Sub New(Ex As Exception)
        Handled = False
        Exception = Ex
    End Sub

    Public Property Handled As Boolean

    End Class

End Namespace
