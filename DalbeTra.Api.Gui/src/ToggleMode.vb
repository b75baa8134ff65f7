Namespace DalbeTra.Api.Gui
''' <summary>
''' None is 0, so it is what an unset toggle mode holds. The board elements name an expander
''' that opens expanded Expanded or Open, and a section that stays shown Always or KeepExpanded.
''' </summary>
Public Enum ToggleMode
    None
    [Expander]
    CheckBox
    Expanded = Expander
    Open = Expander
    Always = None
    KeepExpanded = None
End Enum
End Namespace
