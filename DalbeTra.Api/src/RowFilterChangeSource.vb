' Bit flags for where a row filter change came from.
Namespace DalbeTra.Api
<Flags()> _
Public Enum RowFilterChangeSource
    Unknown = 0  '' Default value
    ColumnValues = 1
    Search = 2
    ColumnCustom = 4
    Viewer = 8
    ''' <summary>
    ''' Equals 1+2+4+8, so it combines every source.
    ''' </summary>
    All = 15

End Enum
End Namespace
