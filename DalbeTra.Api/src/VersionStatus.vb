' Unknown is -1, leaving Uptodate as zero and the default.
Namespace DalbeTra.Api

    Public Enum VersionStatus
        Unknown = -1
        Uptodate = 0
        CompatibleUpdate = 1
        NonCompatibleUpdate = 2
    End Enum

End Namespace
