' Bit flags that can combine; None is zero, meaning no bit set.
Namespace DalbeTra.Api

    <Flags()>
    Public Enum TransferInputFlags
        None = 0
        OpenFile = 1
        OpenFileSet = 2
        SaveFile = 4
        OpenFolder = 8
    End Enum

End Namespace
