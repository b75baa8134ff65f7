Namespace DalbeTra.Api.Gui
''' <summary>
''' The type of filtering applied
''' </summary>
Public Enum FilterType
    
    ''' <summary>
    ''' There is no filtering applied
    ''' </summary>
    None
    
    ''' <summary>
    ''' A filter is applied because of a search term
    ''' </summary>
    Search
    
    ''' <summary>
    ''' A filter is applied because specific column values are hidden
    ''' </summary>
    ColumnValues

    ''' <summary>
    ''' A filter is applied because of a condition (above / below SD / Mean / Median) for a number column
    ''' </summary>
    ColumnCondition
    
    ''' <summary>
    ''' A filter is applied because rows are biased toward a specific dimension column value
    ''' </summary>
    CrossSelectionFilter
    
    ''' <summary>
    ''' A filter is applied because a third-party viewer control is involved
    ''' </summary>
    Viewer
    
    ''' <summary>
    ''' A filter is applied in accordance with the sources of a crossfilter
    ''' </summary>
    Crossfilter
    
    ''' <summary>
    ''' A filter is applied because a bookmark is active
    ''' </summary>
    Bookmark
End Enum
End Namespace
