Namespace DalbeTra.Api
Public Module ConvertUtilsExtensions

    ''' <summary>
    ''' Maps each supported data kind to its .NET type; any kind not listed throws
    ''' ArgumentException.
    ''' </summary>
    Function FrameworkType(ByVal t As DalbeTraDataType) As Type
        Select Case t
            Case Is = DalbeTraDataType.Text
                Return GetType(String)
            Case Is = DalbeTraDataType.Integer
                Return GetType(Integer)
            Case Is = DalbeTraDataType.IntegerBigger
                Return GetType(Long)
            Case Is = DalbeTraDataType.Number
                Return GetType(Double)
            Case Is = DalbeTraDataType.Money
                Return GetType(Decimal)
            Case Is = DalbeTraDataType.Date
                Return GetType(DateTime)
            Case Is = DalbeTraDataType.TrueFalse
                Return GetType(Boolean)
            Case Else
                Throw New ArgumentException(String.Format("Type {0} not supported.", t.ToString))
        End Select
    End Function

    ''' <summary>
    ''' Reverse of FrameworkType. Only the exact type matches, so subclasses and nullable types such
    ''' as Integer? throw ArgumentException.
    ''' </summary>
    Function DalbeTraType(ByVal t As Type) As DalbeTraDataType
        Select Case t
            Case Is = GetType(String)
                Return DalbeTraDataType.Text
            Case Is = GetType(Integer)
                Return DalbeTraDataType.Integer
            Case Is = GetType(Long)
                Return DalbeTraDataType.IntegerBigger
            Case Is = GetType(Double)
                Return DalbeTraDataType.Number
            Case Is = GetType(Decimal)
                Return DalbeTraDataType.Money
            ' Date is the Visual Basic name for System.DateTime, so both entries match the same
            ' type.
            Case Is = GetType(DateTime), GetType(Date)
                Return DalbeTraDataType.Date
            Case Is = GetType(Boolean)
                Return DalbeTraDataType.TrueFalse
            Case Else
                Throw New ArgumentException(String.Format("Type {0} not supported.", t.FullName))
        End Select
    End Function

End Module
End Namespace
