' Declares the licence sharing modes and the licence types requested from the licensing service.
Imports System.Security.Cryptography
Imports System.ServiceModel
Imports System.ServiceModel.Channels

Public Enum LicenceSharing
    Nodelock = 0
    Floating = 1
End Enum

Public Enum LicenceType
    None = 0
    Viewer = 23
    Contributor = 67
    Developer = 109
End Enum
