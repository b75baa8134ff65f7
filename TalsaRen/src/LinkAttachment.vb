''' <summary>
''' Link attachment options, where None is 0 and is therefore the default for an unset value.
''' </summary>
Public Enum LinkAttachment
    None = 0
    Relative = 1
    Absolute = 2
End Enum
