Namespace DalbeTra.Api

    ''' <summary>
    ''' Flags: one action can combine several locations, e.g. Toolbar Or GridRow is 5.
    ''' </summary>
    <Flags()>
    Public Enum ActionLocations
        None = 0

        Toolbar = 1 'Associated to a toolbar button
        GridMenu = 2 'Associated to a menu item in the more actions
        GridRow = 4 'Shows an update command on espeience rows
        Button = Toolbar
        ContextMenu = GridMenu

    End Enum

End Namespace
