' Contract for configuring an object from a file path.
Namespace DalbeTra.Api
Public Interface IConfigureFromFile
    Sub LoadSourceFile(ByVal FilePath As String)
End Interface

End Namespace
