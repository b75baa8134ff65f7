Namespace DalbeTra.Api.Gui
''' <summary>
''' None is 0, so it is what an unset toggle mode holds.
''' </summary>
Public Enum ToggleMode
    None
    [Expander]
    CheckBox
End Enum
End Namespace
