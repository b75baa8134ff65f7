' Selects a viewpoint's name or path. Name is zero, the default.
Namespace DalbeTra.Api
Public Enum ViewpointPart
    Name
    Path
End Enum
End Namespace
