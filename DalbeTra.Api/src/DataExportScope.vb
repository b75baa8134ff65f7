' Both scopes put None at zero; ModelExportScope skips 2 for Selection.
Namespace DalbeTra.Api

    Public Enum DataExportScope
        None = 0
        Full = 1
        Filtered = 2
    End Enum

    Public Enum ModelExportScope
        None = 0
        Full = 1
        Selection = 3
    End Enum

End Namespace
