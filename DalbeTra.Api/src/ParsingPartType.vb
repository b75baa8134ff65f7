' Three parsing part kinds, numbered implicitly from Expression at 0.
Namespace DalbeTra.Api

    Public Enum ParsingPartType
        Expression
        [Function]
        Argument
    End Enum

End Namespace
