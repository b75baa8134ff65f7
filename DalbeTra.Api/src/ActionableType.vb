' Names four action kinds; the remaining members are aliases that share the Create, Modify or
' Other value.
Namespace DalbeTra.Api

    Public Enum ActionableType
        Other = 0
        Create = 1
        Delete = 2
        Modify = 3
        [New] = Create
        Insert = Create
        CreateRecord = Create
        CreateUpdate = Create
        [Object] = Create
        Alter = Modify
        SqlCommand = Other
    End Enum

End Namespace
