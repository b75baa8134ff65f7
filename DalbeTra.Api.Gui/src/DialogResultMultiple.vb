' Six outcomes numbered 0 to 5 in order; None, at 0, is the default.
Namespace DalbeTra.Api.Gui
Public Enum DialogResultMultiple
    None
    OKAll
    OKRepeat
    OKNext
    [Stop]
    CancelAll
End Enum
End Namespace
