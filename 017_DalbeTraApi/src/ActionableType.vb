Namespace DalbeTra.Api

    ''' <summary>
    ''' Other is zero, so an unset value means neither create nor delete.
    ''' </summary>
    Public Enum ActionableType
        Other = 0
        Create = 1
        Delete = 2
    End Enum

End Namespace
