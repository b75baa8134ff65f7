Namespace DalbeTra.Api

''' <summary>
''' No member is zero, so an unset reason matches none.
''' </summary>
Public Enum RefreshReason
    ''' <summary>
    ''' UserRequest, Manual, GuiRequest and ExplicitCurrentViewRefresh all equal User (1), so no
    ''' comparison can tell them apart. Config and Parameter likewise equal 6 and 7.
    ''' </summary>
    User = 1
    Timer = 2
    Notification = 3
    Edit = 4
    Internal = 5
    Configuration = 6
    ParameterChanged = 7
    Orphan = 8
    Connect = 9
    Reload = 10
    TransactionRollback = 11
    RecordsAdded = 12
    ValuesModified = 13
    DataChanged = 14
    DialogEdited = 15
    Definition = 16
    ViewProperty = 17
    ViewChanged = 18
    AllData = 19
    Basic = 20
    UserRequest = User
    Manual = User
    GuiRequest = User
    ExplicitCurrentViewRefresh = User
    Config = Configuration
    Parameter = ParameterChanged
End Enum

End Namespace
