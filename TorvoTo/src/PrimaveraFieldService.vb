''' <summary>
''' enum des différents services de Primavera
''' </summary>
''' <remarks></remarks>
Public Enum PrimaveraFieldService

    ''' <summary>
    ''' These values are explicit, so changing them breaks integer casts to or from this enum.
    ''' </summary>
    Activity = 0
    UDFValue = 1
    ActivityCodeAssignment = 2

End Enum
