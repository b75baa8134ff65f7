' Never, Always and Hover are numbered 0 to 2, and Never is the unset default.
Namespace DalbeTra.Api.Gui
Public Enum UnderlineMode
    Never
    Always
    Hover
End Enum
End Namespace
