' Two behaviors; ExcludeAll is implicitly zero and thus the default.
Namespace DalbeTra.Api

    Public Enum NoValueBehavior
        ExcludeAll
        IncludeAll
    End Enum

End Namespace
