' Two item attributes, Name at 0 and Path at 1.
Namespace DalbeTra.Api

    Public Enum ItemAttribute
        Name
        Path
    End Enum

End Namespace
