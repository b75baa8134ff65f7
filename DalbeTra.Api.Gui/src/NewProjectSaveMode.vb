' Three choices numbered 0 to 2; Prompt, at 0, is the unset default.
Namespace DalbeTra.Api.Gui
Public Enum NewProjectSaveMode
    Prompt = 0
    [Default] = 1
    Custom = 2
End Enum
End Namespace
