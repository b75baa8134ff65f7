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

#Region " NPOI cells"
  ''' <summary>
  ''' The type of a cell's value, from its cached result for a formula: dates for date-formatted
  ''' numbers, Integer for whole numbers, else Double. Blank, empty and error cells give Nothing.
  ''' </summary>
  <Runtime.CompilerServices.Extension()>
  Public Function FrameworkType(cell As ICell) As System.Type
    Select Case ValueType(cell)
      Case CellType.Numeric
        If DateUtil.IsCellDateFormatted(cell) Then Return GetType(DateTime)
        Dim d = cell.NumericCellValue
        If d = Math.Floor(d) AndAlso d >= Integer.MinValue AndAlso d <= Integer.MaxValue Then Return GetType(Integer)
        Return GetType(Double)
      Case CellType.String
        If cell.StringCellValue = "" Then Return Nothing
        Return GetType(String)
      Case CellType.Boolean
        Return GetType(Boolean)
    End Select
    Return Nothing
  End Function

  ''' <summary> The text the cell shows, formulas giving their last computed result. </summary>
  <Runtime.CompilerServices.Extension()>
  Public Function Text(cell As ICell) As String
    Return New DataFormatter() With {.UseCachedValuesForFormulaCells = True}.FormatCellValue(cell)
  End Function

  ''' <summary>
  ''' The cell's value converted to a column type: its text for String, DBNull for blank and
  ''' error cells. Excel stores dates and times as numbers of days.
  ''' </summary>
  <Runtime.CompilerServices.Extension()>
  Public Function Value(cell As ICell, type As System.Type) As Object
    Dim ct = ValueType(cell)
    If ct = CellType.Blank OrElse ct = CellType.Error Then Return DBNull.Value
    If type Is Nothing OrElse type Is GetType(String) Then Return cell.Text
    If ct = CellType.String Then
      If cell.StringCellValue = "" Then Return DBNull.Value
      If type Is GetType(TimeSpan) Then Return TimeSpan.Parse(cell.StringCellValue)
      Return Convert.ChangeType(cell.StringCellValue, type)
    End If
    If ct = CellType.Boolean Then Return Convert.ChangeType(cell.BooleanCellValue, type)
    If type Is GetType(DateTime) Then Return cell.DateCellValue
    If type Is GetType(TimeSpan) Then Return TimeSpan.FromDays(cell.NumericCellValue)
    Return Convert.ChangeType(cell.NumericCellValue, type)
  End Function

  ''' <summary>
  ''' Writes a value as the column type gives it; a date gets dateStyle unless the cell already
  ''' shows dates.
  ''' </summary>
  <Runtime.CompilerServices.Extension()>
  Public Sub SetCellValue(cell As ICell, value As Object, type As System.Type, dateStyle As ICellStyle)
    If type Is GetType(DateTime) Then
      cell.SetCellValue(CDate(value))
      If Not DateUtil.IsCellDateFormatted(cell) Then cell.CellStyle = dateStyle
    ElseIf type Is GetType(TimeSpan) Then
      cell.SetCellValue(CType(value, TimeSpan).TotalDays)
    ElseIf type Is GetType(Boolean) Then
      cell.SetCellValue(CBool(value))
    ElseIf type.IsNumericType() Then
      cell.SetCellValue(CDbl(value))
    Else
      cell.SetCellValue(CStr(value))
    End If
  End Sub

  <Runtime.CompilerServices.Extension()>
  Public Function CellByColumnIndex(row As IRow, columnIndex As Integer) As ICell
    Return row.GetCell(columnIndex)
  End Function

  ''' <summary> Adds a row below the last one of the sheet. </summary>
  <Runtime.CompilerServices.Extension()>
  Public Function AddRow(sheet As ISheet) As IRow
    Return sheet.CreateRow(If(sheet.PhysicalNumberOfRows = 0, 0, sheet.LastRowNum + 1))
  End Function

  ''' <summary> Removes a row and moves the rows below it up by one, so none is left empty. </summary>
  <Runtime.CompilerServices.Extension()>
  Public Sub DeleteRow(sheet As ISheet, rowIndex As Integer)
    Dim row = sheet.GetRow(rowIndex)
    If row IsNot Nothing Then sheet.RemoveRow(row)
    If rowIndex < sheet.LastRowNum Then sheet.ShiftRows(rowIndex + 1, sheet.LastRowNum, -1)
  End Sub

  Private Function ValueType(cell As ICell) As CellType
    Return If(cell.CellType = CellType.Formula, cell.CachedFormulaResultType, cell.CellType)
  End Function
#End Region

End Module
