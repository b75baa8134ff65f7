Namespace DalbeTra.Api

''' <summary>
''' No member is zero, so an unset reason matches none.
''' </summary>
Public Enum RefreshReason
    User = 1
    Timer = 2
    Notification = 3
    Edit = 4
    Internal = 5
    Configuration = 6
End Enum

End Namespace
