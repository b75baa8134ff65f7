' Terminate is zero, so it is the default choice.
Namespace DalbeTra.Api

    Public Enum MissingMappingAction
        Terminate = 0
        Ignore = 1
        SetNull = 2
        PromptAny = 3
        PromptAll = 4
    End Enum

End Namespace
