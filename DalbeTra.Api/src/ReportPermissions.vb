' All equals 7, which covers View, Edit and Delete only.
Namespace DalbeTra.Api

    <Flags()>
    Public Enum ReportPermissions
        View = 1
        Edit = 2
        Delete = 4
        All = 7
        Share = 8
        Schedule = 16
        CreateVariation = 32
    End Enum

End Namespace
