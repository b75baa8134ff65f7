''' <summary>
''' Reference: https://help.autodesk.com/view/NAV/2023/ENU/?guid=GUID-E3AB9A59-26A3-42C3-8222-74270B18674A
''' </summary>
Public Enum NavisworksPropertyType
    ''' <summary>
    ''' Members take implicit values from 0 in declaration order, so reordering them changes their
    ''' numbers.
    ''' </summary>
    DataProperty
    SetProperty
    TimerlinerPropety
    GeometryProperty
    InternalProperty
End Enum
