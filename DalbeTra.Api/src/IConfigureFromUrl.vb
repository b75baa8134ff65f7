' Contract for configuring an object from a URL.
Namespace DalbeTra.Api
Public Interface IConfigureFromUrl
    Sub LoadSourceUrl(ByVal Url As String)
End Interface
End Namespace
