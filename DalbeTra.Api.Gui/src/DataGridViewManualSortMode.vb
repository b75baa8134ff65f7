' Manual sort choices numbered explicitly 0 to 2; None is the unset default.
Namespace DalbeTra.Api.Gui
Public Enum DataGridViewManualSortMode
    None = 0
    SingleRow = 1
    MultipleRows = 2
End Enum
End Namespace
