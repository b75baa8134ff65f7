' Defines four input choices. None is zero, so an unset value reads as None.
Namespace DalbeTra.Api
Public Enum TransferInputFlag
    None
    OpenFile
    SaveFile
    OpenFolder
End Enum
End Namespace
