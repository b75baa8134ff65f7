Namespace DalbeTra.Api.Gui
''' <summary>
''' Contract for controls that re-apply the current row filters when asked.
''' </summary>
Public Interface ICrossFilteringControl
    ''' <summary>
    '''    Applies current row filters to the dataview and, unless 
    '''    anything strange is happening, to third-party controls displaying 
    '''    rows and columns of data.
    ''' </summary>
    Sub ApplyRowFilterAppearances()

    ''' <summary>
    ''' While True, the control does not raise or apply cross filters.
    ''' </summary>
    Property CrossfilterEventsSuspended As Boolean
End Interface
End Namespace
