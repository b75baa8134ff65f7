Imports DalbeTra.Api

Namespace DalbeTra.Api.Gui
''' <summary>
''' AsNeeded is 0, so it is the unset default, and Never is negative. Bottom shows it as needed,
''' below the grid; Hidden is Never.
''' </summary>
Public Enum DataControlToolbarVisibility
    Never = -1
    AsNeeded = 0
    Always = 1
    Bottom = 2
    Hidden = Never
End Enum
End Namespace
