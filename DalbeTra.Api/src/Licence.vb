' Licence modes and levels; Personal appears in both, at 2 and 4 respectively.
Namespace DalbeTra.Api

    Public Enum LicenceMode
        Nodelock = 0
        Floating = 1
        Personal = 2
    End Enum

    Public Enum LicenceLevel
        None = 0
        Viewer = 1
        Contributor = 2
        Developer = 3
        Personal = 4
    End Enum

End Namespace
