' Translates between the DalbeTraDataType enum and the .NET types that hold its values, and parses
' stored type names back into members. FrameworkType and DalbeTraType are inverses over the seven
' supported members, so a type mapped one way maps back to the same member. Any value outside that
' set raises ArgumentException instead of returning a default.
Namespace DalbeTra.Api
Public Module DalbeTraDataTypeExtensions

    <Runtime.CompilerServices.Extension>
    Function FrameworkType(ByVal t As DalbeTraDataType) As Type
        Select Case t
            Case Is = DalbeTraDataType.Text
                Return GetType(String)
            Case Is = DalbeTraDataType.WholeNumber
                Return GetType(Integer)
            Case Is = DalbeTraDataType.BigWholeNumber
                Return GetType(Long)
            Case Is = DalbeTraDataType.Number
                Return GetType(Double)
            Case Is = DalbeTraDataType.Decimal
                Return GetType(Decimal)
            Case Is = DalbeTraDataType.Date
                Return GetType(DateTime)
            Case Is = DalbeTraDataType.TrueFalse
                Return GetType(Boolean)
            ' Any member not listed above ends here; its ToString gives the member name, or the
            ' bare number for a value outside the enum.
            Case Else
                Throw New ArgumentException(String.Format("Type {0} not supported.", t.ToString))
        End Select
    End Function

    <Runtime.CompilerServices.Extension>
    Function DalbeTraType(ByVal t As Type) As DalbeTraDataType
        ' Matches by exact type equality, so a nullable or derived type such as Integer? is not
        ' treated as its underlying type and throws below.
        Select Case t
            Case Is = GetType(String)
                Return DalbeTraDataType.Text
            Case Is = GetType(Integer)
                Return DalbeTraDataType.WholeNumber
            Case Is = GetType(Long)
                Return DalbeTraDataType.BigWholeNumber
            Case Is = GetType(Double)
                Return DalbeTraDataType.Number
            Case Is = GetType(Decimal)
                Return DalbeTraDataType.Decimal
            Case Is = GetType(DateTime), GetType(Date)
                Return DalbeTraDataType.Date
            Case Is = GetType(Boolean)
                Return DalbeTraDataType.TrueFalse
            Case Else
                Throw New ArgumentException(String.Format("Type {0} not supported.", t.FullName))
        End Select
    End Function

    ''' <summary>
    ''' Reads a data type name, as saved with the enum's ToString. Names of the older version
    ''' (Integer, IntegerBigger, Money) give their current members.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Function DalbeTraDataTypeFromString(ByVal value As String) As DalbeTraDataType
        ' Legacy names are checked first so they give their current members; for example, "Money"
        ' returns Decimal without reaching the general parser.
        Select Case value
            Case "Integer" : Return DalbeTraDataType.WholeNumber
            Case "IntegerBigger" : Return DalbeTraDataType.BigWholeNumber
            Case "Money" : Return DalbeTraDataType.Decimal
            Case Else : Return ConvertUtils.EnumFromString(Of DalbeTraDataType)(value)
        End Select
    End Function

End Module
End Namespace
