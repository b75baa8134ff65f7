' Five values numbered 0 to 4; DaytoDay, at 0, is the unset default.
Namespace DalbeTra.Api.Gui
Public Enum Mood
    DaytoDay
    Winning
    DidYouKnow
    OnEdge
    BadDay
End Enum
End Namespace
