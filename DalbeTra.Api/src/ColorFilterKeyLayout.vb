' Numbering starts at 1, so a zero value matches no member.
Namespace DalbeTra.Api

    Public Enum ColorFilterKeyLayout
        Horizontal = 1
        Vertical = 2
        BestFit = 3
    End Enum

End Namespace
