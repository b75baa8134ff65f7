Namespace DalbeTra.Api

    Public Enum DataChangeRefreshType
        View = 1
        Source = 2
        AutoRefresh = 3
        PartialDataLoad = 4
    End Enum

    ''' <summary>
    ''' Error is minus one, all bits set, so Or with any flag still gives Error.
    ''' </summary>
    <Flags()>
    Public Enum DataChangeType
        [Error] = -1
        None = 0 'No changes above
        Added = 1 'New row was added somewhere
        Modified = 2 'Old row was modified
        Deleted = 4 'Old row was removed from the view
        Other = 8 'Some other type of change
        NoChange = None
        RowAdded = Added
        RowUpdated = Modified
        RowDeleted = Deleted
        Unknown = Other
        DataChanged = Other
        [Global] = Other
        External = Other
        Exception = [Error]
    End Enum

End Namespace
