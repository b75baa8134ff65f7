' Hidden is -1, so the unset value 0 is TinySmall, not Hidden.
Namespace DalbeTra.Api.Gui
Public Enum StatusBarStyle
    Hidden = -1
    TinySmall = 0
    StylishlyAverage = 1
    Gianormous = 2
End Enum
End Namespace
