' CheckBox is 1 and Switch is 2, so 0 matches no member.
Namespace DalbeTra.Api.Gui
Public Enum CheckBoxMode
    CheckBox = 1
    [Switch] = 2
End Enum
End Namespace
