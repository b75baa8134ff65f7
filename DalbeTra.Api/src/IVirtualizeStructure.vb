' Gives an item a settable virtual path and name plus read-only info text.
Namespace DalbeTra.Api
Public Interface IVirtualizeStructure
    Property VirtualPath() As String
    Property Name() As String
    ReadOnly Property Info() As String
End Interface
End Namespace
