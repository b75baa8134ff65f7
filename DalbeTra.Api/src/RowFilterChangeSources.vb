Namespace DalbeTra.Api

    <Flags()>
    Public Enum RowFilterChangeSources

        Unknown = 0 'No info

        ColumnValues = 1 'Custom values/grouping

        Search = 2 'Direct search

        ColumnCustom = 4 'Custom filters
        ColumnCross = 8 'Cross tables
        ColumnCrossSelection = 16

        Viewer = 32
        Direct = 64

        ''' <summary>
        ''' All is 127, the union of the seven flags from 1 to 64.
        ''' </summary>
        All = 127
    End Enum
End Namespace
