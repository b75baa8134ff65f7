' Removed is -1, so Unknown falls at 0 and Added at 1.
Namespace DalbeTra.Api.Gui
Public Enum NodeListChangeType
    Removed = -1
    Unknown
    Added
End Enum
End Namespace
