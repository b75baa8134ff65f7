''' <summary>
''' Integer-backed outcome codes for a licence lease response, with Unknown below Failed.
''' </summary>
Public Enum LicenceLeaseReponseType As Integer

    Unknown = -1
    ''' <summary>
    ''' Zero is the default, so an unassigned variable of this type reads as Failed.
    ''' </summary>
    Failed = 0
    Success = 1

End Enum
