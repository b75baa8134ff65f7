Namespace DalbeTra.Api

    <Flags()>
    Public Enum RowComparisonStatus
        ''' <summary>
        ''' Original is zero, so it holds only when no other flag is set; HasFlag(Original) is
        ''' always true.
        ''' </summary>
        Original = 0 'Exists on both source and current versions
        [New] = 1 'Unmatched on user data
        Deleted = 2
        Updated = 4
        Conflict = 8 ' Confict between the viewer changes and the current changes
        NullKey = 16 'Either the current or the original locator contains null values
    End Enum

End Namespace
