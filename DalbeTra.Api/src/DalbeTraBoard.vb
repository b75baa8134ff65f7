Namespace DalbeTra.Api

    ''' <summary>
    ''' Invalid is zero, so an unset element type reads as Invalid.
    ''' </summary>
    Public Enum BoardElementType
        Invalid = 0
        Data = 1 'Generic Text
        ColorFilter = 2 'Statistics
        DataTransfer = 3 'Viewer to/from CSV, TXT, Excel (Not eandled yet)
        Action = 4 'Set Selection, Filter and Happy
        Text = 5 'User Text
        Image = 6 'Static Image
    End Enum

#Region "Bookmark Menu"

    Public Enum NumberingScheme
        Numeric = 0
        Alphabetical = 1
    End Enum

    ''' <summary>
    ''' Flags: a bookmark may be in toolbar menus and stand alone together.
    ''' </summary>
    <Flags()>
    Public Enum BookmarkLocations
        None = 0
        ToolbarMenus = 1
        ToolbarStandAlone = 2
    End Enum

#End Region

End Namespace
