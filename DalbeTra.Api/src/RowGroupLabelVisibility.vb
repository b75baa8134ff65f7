' Four visibility levels from Never at 0 to Always at 3.
Namespace DalbeTra.Api

    Public Enum RowGroupLabelVisibility
       Never = 0
       Selected = 1
       Top = 2
       Always = 3
    End Enum

End Namespace
