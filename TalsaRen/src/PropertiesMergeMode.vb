''' <summary>
''' Merge modes numbered from 0, so an unset value defaults to Merge.
''' </summary>
Public Enum PropertiesMergeMode
    Merge = 0
    ReplaceMatch = 1
    ReplaceAll = 2
End Enum
