''' <summary>
''' The type a user gives a sheet column (ExcelColumnMapping.TypeMapping). Auto keeps the type
''' guessed from the cells; each other member maps to one framework type (FrameworkType).
''' </summary>
Public Enum ExcelColumnTypeMapping
  Auto = 0
  Text
  WholeNumber
  Number
  [Decimal]
  [Date]
  Time
  TrueFalse
End Enum
