Imports DalbeTra.Api
Imports NPOI.SS.UserModel

Public Module DalbeTraDataTypeExtensions

#Region " CLR TypeConverter and TypeMapping"
  <Runtime.CompilerServices.Extension()>
  Public Function MappingTypeFromString(Value As String) As ExcelColumnTypeMapping
    ' "Integer" and "Money" are aliases for WholeNumber and Decimal. Any other text is parsed as
    ' an enum name.
    Select Case Value
      Case "Integer" : Return ExcelColumnTypeMapping.WholeNumber
      Case "Money" : Return ExcelColumnTypeMapping.Decimal
      Case Else : Return ConvertUtils.EnumFromString(Of ExcelColumnTypeMapping)(Value)
    End Select
  End Function

  <Runtime.CompilerServices.Extension()>
  Public Function FrameworkType(ExcelType As ExcelColumnTypeMapping) As System.Type
    Select Case ExcelType
      ' Auto, and any value not listed, gives Nothing, meaning no user override.
      Case ExcelColumnTypeMapping.Auto : Return Nothing
      Case ExcelColumnTypeMapping.Text : Return GetType(String)
      Case ExcelColumnTypeMapping.WholeNumber : Return GetType(Integer)
      Case ExcelColumnTypeMapping.Number : Return GetType(Double)
      Case ExcelColumnTypeMapping.Decimal : Return GetType(Decimal)
      Case ExcelColumnTypeMapping.Date : Return GetType(DateTime)
      Case ExcelColumnTypeMapping.Time : Return GetType(TimeSpan)
      Case ExcelColumnTypeMapping.TrueFalse : Return GetType(Boolean)
    End Select
    Return Nothing
  End Function

#End Region

  ''' <summary>
  ''' Decides which types GuessColumnType may widen together. Enums use the type code of their
  ''' underlying type. Single and SByte are not listed and return False.
  ''' </summary>
  <System.Runtime.CompilerServices.Extension()>
  Public Function IsNumericType(t As System.Type, Optional IncludeDate As Boolean = False) As Boolean
    ' "Numerictypes" are byte, integer, long, single, double, decimal, currency, and all the enum based on these types.
    ' We will implement it the other way.
    Select Case System.Type.GetTypeCode(t)
      Case TypeCode.Byte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32, TypeCode.Int64, TypeCode.UInt64,
        TypeCode.Double, TypeCode.Decimal
        Return True
      ' Dates count only when the caller asks, as GuessColumnType does.
      Case TypeCode.DateTime
        ' Date as Number will cause problem when converting back into a real OAData for now because we erase the "IsSerialised" flag
        Return IncludeDate
      Case Else
        Return False
    End Select
  End Function

End Module
