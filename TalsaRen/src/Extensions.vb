''' <summary>
''' Maps a property wrapper's category to a Navisworks property kind, and builds a name=value key
''' for a property value.
''' </summary>
Module Extensions
    <System.Runtime.CompilerServices.Extension()>
    Public Function PropertyType(ByVal wrapper As DalbeTra.Api.PropertyWrapper) As NavisworksPropertyType
        ' Only the exact categories "##Set" and "##Timeliner" get their own kinds; every other
        ' category falls back to DataProperty.
        Select Case wrapper.Category
            Case "##Set"
                Return NavisworksPropertyType.SetProperty
            Case "##Timeliner"
                Return NavisworksPropertyType.TimerlinerPropety
            Case Else
                Return NavisworksPropertyType.DataProperty
        End Select
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function CreateValueKey(ByVal wrapper As DalbeTra.Api.PropertyWrapper,
                                   ByVal value As String) As String
        ' With FullName "Item|Name" and value "Wall", the key is "Item|Name=Wall".
        Return String.Format("{0}={1}", wrapper.FullName, value)
    End Function
End Module
