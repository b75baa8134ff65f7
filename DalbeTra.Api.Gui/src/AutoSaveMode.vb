' Three choices numbered 0 to 2; None, at 0, is the unset default.
Namespace DalbeTra.Api.Gui
Public Enum AutoSaveMode
    None
    Active
    All
End Enum
End Namespace
