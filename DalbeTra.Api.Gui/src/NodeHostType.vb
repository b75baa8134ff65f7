' Six host kinds numbered 0 to 5; None, at 0, is the unset default.
Namespace DalbeTra.Api.Gui
Public Enum NodeHostType
    None
    Dispatcher
    DataSource
    View
    Layout
    Board
End Enum
End Namespace
