Imports DalbeTra.Api

Namespace DalbeTra.Api.Gui
''' <summary>
''' AsNeeded is 0, so it is the unset default, and Never is negative.
''' </summary>
Public Enum DataControlToolbarVisibility
    Never = -1
    AsNeeded = 0
    Always = 1
End Enum
End Namespace
