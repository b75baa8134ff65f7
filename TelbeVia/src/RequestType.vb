''' <summary>
''' Request methods, GET or POST, that callers pass with a URI to the client.
''' </summary>
Public Enum RequestType
    [GET] = 0
    POST = 1
End Enum
