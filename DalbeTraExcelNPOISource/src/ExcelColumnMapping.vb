' Describes one worksheet column: its index, its header name, a .NET type guessed by scanning its
' cells, and an optional user type mapping. DataType uses the user type when one is set and the
' guess otherwise. Initialize reads these from the sheet, and the XML overrides save and restore
' them as attributes. Allowed values come from the Excel data validation that covers the column's
' first data row. That validation is either an inline quoted list or a cell range, which
' DataValidationRange resolves.
Imports DalbeTra.Api
Imports NPOI.SS.Util
Imports NPOI.SS.UserModel

Public Class ExcelColumnMapping
  Inherits AllowedValuesLoader

  Public Sub New()
    MyBase.New()
  End Sub

  Public Sub New(Elt As Xml.XmlElement)
    MyBase.New()
    Me.LoadXmlElement(Elt)
  End Sub

  Public Sub Initialize(sheet As ISheet, ColumnIndex As Integer, HasHeader As Boolean, HeadersOffset As Integer, StartRowIndex As Integer, RowsToScan As Integer)
    ' The index is stored first because the header lookup and the type scan below both read
    ' _SheetColumnIndex.
    MyBase.SetUnlockedProperty(_SheetColumnIndex, ColumnIndex, XML_XLCMAP_INDEX)

    Dim cl As ICell
    If HasHeader Then
      ' The header row is StartRowIndex minus HeadersOffset, so with StartRowIndex 1 and offset 1
      ' the name comes from row 0. Without a header, the name is the text of the first data row
      ' itself.
      cl = sheet.GetRow(StartRowIndex - HeadersOffset)?.GetCell(_SheetColumnIndex)
    Else
      cl = sheet.GetRow(StartRowIndex)?.GetCell(_SheetColumnIndex)
    End If

    Dim sColumnName As String
    If cl Is Nothing Then
      ' A missing row or cell gives a generated name, for example "Column3" for index 3.
      sColumnName = "Column" & ColumnIndex.ToString
    Else
      sColumnName = Trim(cl.Text)
    End If
    MyBase.SetUnlockedProperty(_SheetColumnName, sColumnName, XML_XLCMAP_SHEET_COLUMN_NAME)

    Dim typSugg As System.Type = GuessColumnType(sheet, _SheetColumnIndex, StartRowIndex, RowsToScan)
    MyBase.SetUnlockedProperty(_SuggestedType, typSugg, XML_XLCMAP_SUGGESTEDTYPE)
  End Sub
  ''' <summary>
  ''' Scans up to RowsToScan cells downward and merges their types. Text anywhere makes the column
  ''' String at once. Two numeric or date types are merged by CompatibleNumericType. Any other
  ''' mismatch, such as Boolean with Integer, also gives String. Worked example: cells 1 then 2.5
  ''' give Integer and then Double, and the merge returns Double.
  ''' </summary>
  Private Shared Function GuessColumnType(sheet As ISheet, ColumnIndex As Integer, StartRow As Integer, RowsToScan As Integer) As System.Type

    Dim typRet As System.Type = Nothing
    ' EndRow is inclusive, so StartRow 1 with RowsToScan 3 scans rows 1 to 3. With RowsToScan 0
    ' the loop never runs and the result is String.
    Dim EndRow As Integer = StartRow + RowsToScan - 1
    For I As Integer = StartRow To EndRow
      Dim rw As IRow = sheet.GetRow(I)
      ' The first absent row ends the scan, so rows after a gap are never examined. Missing or
      ' blank cells are only skipped.
      If rw Is Nothing Then Exit For
      Dim cl As ICell = rw.GetCell(ColumnIndex)
      If cl Is Nothing Then Continue For

      Dim t As System.Type = cl.FrameworkType
      If t Is Nothing Then Continue For
      If t Is GetType(String) Then Return GetType(String)
      If typRet Is Nothing Then
        typRet = t
      Else
        If typRet IsNot t Then
          ' Passing True counts DateTime as numeric, so date and number cells can share a column
          ' type here.
          If typRet.IsNumericType(True) AndAlso t.IsNumericType(True) Then ' DateTime value are parsed later if needed
            ' We have 2 numeric types to compare
            typRet = CompatibleNumericType(typRet, t, True)
          Else
            ' We have 2 types that are not compatibles, we set the column to string
            Return GetType(String)
          End If
        End If
      End If
    Next

    If typRet Is Nothing Then typRet = GetType(String)
    Return typRet
  End Function

  ''' <summary>
  ''' Merge rules: equal types are returned as they are. Integer or Decimal gives way to the other
  ''' type. DateTime paired with Integer or Decimal becomes Decimal. Any other pair becomes Double.
  ''' Examples: Integer with Double gives Double, DateTime with Integer gives Decimal, and DateTime
  ''' with Double gives Double.
  ''' </summary>
  Private Shared Function CompatibleNumericType(t1 As System.Type, t2 As System.Type, Optional DateAsDecimal As Boolean = False) As System.Type
    If Not t1.IsNumericType(DateAsDecimal) AndAlso t2.IsNumericType(DateAsDecimal) Then
      Throw New ArgumentException("A compatible numeric type can only be evaluated between 2 numeric types")
    End If

    ' we have 2 numeric types to compare
    If t1 Is t2 Then Return t1
    If t2 Is GetType(Integer) Then
      If t1 Is GetType(DateTime) Then
        Return GetType(Decimal)
      Else
        Return t1
      End If
    ElseIf t1 Is GetType(Integer) Then
      If t2 Is GetType(DateTime) Then
        Return GetType(Decimal)
      Else
        Return t2
      End If
    ElseIf t2 Is GetType(Decimal) Then
      If t1 Is GetType(DateTime) Then
        Return GetType(Decimal)
      Else
        Return t1
      End If
    ElseIf t1 Is GetType(Decimal) Then
      If t2 Is GetType(DateTime) Then
        Return GetType(Decimal)
      Else
        Return t2
      End If
    Else
      ' Reached for pairs with neither Integer nor Decimal, such as Double with DateTime.
      Return GetType(Double)
    End If

  End Function

#Region " Group mapping properties "
  Private _SheetColumnIndex As Integer
  Public ReadOnly Property SheetColumnIndex As Integer
    Get
      Return _SheetColumnIndex
    End Get
  End Property

  ''' <summary>
  ''' Defaults to String until Initialize or LoadXmlElementData replaces it.
  ''' </summary>
  Private _SuggestedType As System.Type = GetType(String)
  Public ReadOnly Property SuggestedType As System.Type
    Get
      Return _SuggestedType
    End Get
  End Property
  Public ReadOnly Property SuggestedTypeName As String
    Get
      ' Strips the namespace for display, so "System.Int32" becomes "Int32".
      Return Replace(_SuggestedType?.ToString(), "System.", "")
    End Get
  End Property

  Private _TypeMapping As ExcelColumnTypeMapping = ExcelColumnTypeMapping.Auto
  Public Property TypeMapping As ExcelColumnTypeMapping
    Get
      Return _TypeMapping
    End Get
    Set(value As ExcelColumnTypeMapping)
      ' _UserType is recomputed only when SetProperty returns True. Auto maps to Nothing, so
      ' DataType then falls back to SuggestedType.
      If MyBase.SetProperty(_TypeMapping, value, XML_XLCMAP_TYPEMAPPING) Then
        _UserType = FrameworkType(value)
      End If
    End Set
  End Property
  ''' <summary>
  ''' Stays Nothing until TypeMapping is set to a value other than Auto. This is what
  ''' GetXmlNamedElement checks before writing TypeMapping.
  ''' </summary>
  Private _UserType As System.Type
  Public ReadOnly Property UserType As System.Type
    Get
      Return _UserType
    End Get
  End Property

  ''' <summary> DataType represents the type into which the Excel column value will be converted when loaded into the DataView.Table
  ''' This property readturns the UserType if applicable, else the SuggestedType.
  ''' </summary>
  Public ReadOnly Property DataType As System.Type
    Get
      Return If(UserType, SuggestedType)
    End Get
  End Property

  Private _SheetColumnName As String
  Public ReadOnly Property SheetColumnName As String
    Get
      Return _SheetColumnName
    End Get
  End Property

  Private _IsEditable As Boolean = False
  Public Property IsEditable As Boolean
    Get
      Return _IsEditable
    End Get
    Set(value As Boolean)
      MyBase.SetProperty(_IsEditable, value, XML_XLCMAP_EDITABLE)
    End Set
  End Property

  Private _LoadData As Boolean = True
  Public Property LoadData As Boolean
    Get
      Return _LoadData
    End Get
    Set(value As Boolean)
      MyBase.SetProperty(_LoadData, value, XML_XLCMAP_LOADDATA)
    End Set
  End Property

  ''' <summary>
  ''' Not written by GetXmlNamedElement, so it is not restored from XML.
  ''' </summary>
  Private _DataColumnIndex As Integer
  Public Property DataColumnIndex As Integer
    Get
      Return _DataColumnIndex
    End Get
    Set(value As Integer)
      MyBase.SetUnlockedProperty(_DataColumnIndex, value, "DataColumnIndex")
    End Set
  End Property

  Private _IncludeWhenAddingRow As Boolean
  Public Property IncludeWhenAddingRow As Boolean
    Get
      Return _IncludeWhenAddingRow
    End Get
    Set(value As Boolean)
      MyBase.SetProperty(_IncludeWhenAddingRow, value, XML_XLCMAP_INCLUDE_ADD)
    End Set
  End Property

  Private _IncludeWhenDeletingRow As Boolean
  Public Property IncludeWhenDeletingRow As Boolean
    Get
      Return _IncludeWhenDeletingRow
    End Get
    Set(value As Boolean)
      MyBase.SetProperty(_IncludeWhenDeletingRow, value, XML_XLCMAP_INCLUDE_DELETE)
    End Set
  End Property

#End Region

#Region " Excel Data Validation "

  ''' <summary>
  ''' Gets the allowed values from Excel Data Validation constraint  on current column.
  ''' </summary>
  Protected Overrides Function GetSystemValues(view As SensDataView) As List(Of FieldAllowedValue)
    ' The view must be an initialized ExcelNPOIDataView, because Sheet and FirstDataRowIndex are
    ' read below.
    If Not TypeOf view Is ExcelNPOIDataView Then Throw New ArgumentException("The view must be an Excel NPOI Data View.")
    Dim viewNPOI As ExcelNPOIDataView = DirectCast(view, ExcelNPOIDataView)
    If Not viewNPOI.IsInitialized Then Throw New ArgumentException("The view had not been initialised.")

    ' Only the column's cell on the first data row is tested, so a validation that covers only
    ' later rows is not found.
    Dim dv As IDataValidation = GetDataValidation(viewNPOI.Sheet, viewNPOI.FirstDataRowIndex, SheetColumnIndex)
    If dv Is Nothing Then Return Nothing
    Return GetValuesFromConstraint(viewNPOI.Sheet, dv.ValidationConstraint, DataType.DalbeTraType)
  End Function

  ''' <summary>
  ''' Returns the first validation with any region containing the cell, checked in the order
  ''' GetDataValidations lists them. Returns Nothing when no validation matches.
  ''' </summary>
  Private Function GetDataValidation(sheet As ISheet, row As Integer, column As Integer) As IDataValidation
    Dim lstDataValidations As List(Of IDataValidation) = sheet.GetDataValidations
    For Each DVld As IDataValidation In lstDataValidations
      Dim regions As CellRangeAddress() = DVld.Regions.CellRangeAddresses
      For Each rg As CellRangeAddress In regions
        If rg.FirstRow <= row AndAlso rg.LastRow >= row _
        AndAlso rg.FirstColumn <= column AndAlso rg.LastColumn >= column Then
          Return DVld
        End If
      Next
    Next
    Return Nothing
  End Function
  Private Function GetValuesFromConstraint(sheet As ISheet, constraint As IDataValidationConstraint, type As DalbeTraDataType) As List(Of FieldAllowedValue)
    ' The NPOI validation type number is matched against ExcelDataValidationType. Only none and
    ' list are handled below; every other type throws.
    Dim iExcelType As Integer = constraint.GetValidationType()
    Dim validationType As ExcelDataValidationType
    Dim valid As Boolean = [Enum].TryParse(iExcelType, validationType)
    If Not valid Then Throw New ArgumentException($"Data validation type '{iExcelType}' is not recognised.")

    Select Case validationType
      Case ExcelDataValidationType.none
        Return Nothing
      Case ExcelDataValidationType.list
        ' Get all values
        Dim strValues() As String
        ' An inline list such as "a,b,c" is stored with surrounding quotes. These are cut off and
        ' the rest is split on commas into a, b and c. Items are not trimmed.
        If constraint.Formula1.StartsWith("""") AndAlso constraint.Formula1.EndsWith("""") Then
          ' Defined as list of items 
          strValues = Split(Mid(constraint.Formula1, 2, Len(constraint.Formula1) - 2), ",")
        Else
          ' Defined as range
          Dim lstVals As New List(Of String)
          ' Otherwise Formula1 is treated as a range address, on its own sheet or on the current
          ' one.
          Dim rg As New DataValidationRange(sheet, constraint.Formula1)
          Dim wksht As ISheet = sheet.Workbook.GetSheet(rg.SheetName)
          For R As Integer = rg.FirstRow To rg.LastRow
            Dim row As IRow = wksht.GetRow(R)
            If row Is Nothing Then Continue For
            For C As Integer = rg.FirstColumn To rg.LastColumn
              Dim cl As ICell = row.GetCell(C)
              If cl Is Nothing Then Continue For
              ' Each cell is read as its displayed text. Missing rows, missing cells and empty
              ' texts add nothing.
              Dim val As String = cl.Value(GetType(String))
              If Not String.IsNullOrEmpty(val) Then lstVals.Add(val)
            Next
          Next
          strValues = lstVals.ToArray
        End If
        ' Each string becomes an allowed value typed with the DalbeTra type of the column's
        ' DataType.
        Return (From v As String In strValues Select New FieldAllowedValue(type, v, Nothing)).ToList()
      Case Else
        Throw New ArgumentException($"Data validation type '{validationType.ToString()}' is not supported.")
    End Select
  End Function
#End Region

#Region " Xml Serialization "
  Public Overrides ReadOnly Property SystemValuesNeedReload As Boolean
    Get
      Return False
    End Get
  End Property

  Public Overrides ReadOnly Property XML_ROOT As String
    Get
      Return XML_XLCMAP_ROOT
    End Get
  End Property
  Public Const XML_XLCMAP_ROOT As String = "ExcelColumnMapping"
  Public Const XML_XLCMAP_INDEX As String = "SheetColumnIndex"
  Public Const XML_XLCMAP_SUGGESTEDTYPE As String = "SuggestedType"
  Public Const XML_XLCMAP_TYPEMAPPING As String = "TypeMapping"
  Public Const XML_XLCMAP_SHEET_COLUMN_NAME As String = "SheetColumnName"
  Public Const XML_XLCMAP_EDITABLE As String = "IsEditable"
  Public Const XML_XLCMAP_LOADDATA As String = "LoadData"
  Public Const XML_XLCMAP_INCLUDE_ADD As String = "IncludeWhenAddingRow"
  Public Const XML_XLCMAP_INCLUDE_DELETE As String = "IncludeWhenDeletingRow"
  Public Const XML_XLCMAP_IS_NULL_ALLOWED As String = "IsNullAllowed"

  ''' <summary>
  ''' Writes the mapping as attributes of the element built by the base class.
  ''' </summary>
  Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As Xml.XmlElement
    Dim elt As Xml.XmlElement = MyBase.GetXmlNamedElement(xmlDoc, rootName)
    elt.SetAttribute(XML_XLCMAP_INDEX, SheetColumnIndex)
    ' The full name, such as "System.Int32", is what Type.GetType reads back when loading.
    elt.SetAttribute(XML_XLCMAP_SUGGESTEDTYPE, SuggestedType.FullName)
    ' TypeMapping is written only when a user type exists, so an Auto mapping is left out and
    ' loads back as Auto.
    If UserType IsNot Nothing Then
      elt.SetAttribute(XML_XLCMAP_TYPEMAPPING, TypeMapping.ToString)
    End If
    elt.SetAttribute(XML_XLCMAP_SHEET_COLUMN_NAME, SheetColumnName)
    elt.SetAttribute(XML_XLCMAP_EDITABLE, IsEditable.ToString)
    elt.SetAttribute(XML_XLCMAP_LOADDATA, LoadData.ToString)
    elt.SetAttribute(XML_XLCMAP_INCLUDE_ADD, IncludeWhenAddingRow.ToString)
    elt.SetAttribute(XML_XLCMAP_INCLUDE_DELETE, IncludeWhenDeletingRow.ToString)
    elt.SetAttribute(XML_XLCMAP_IS_NULL_ALLOWED, AllowNull.ToString)
    Return elt
  End Function

  ''' <summary> Reads the specific data of current XmlElement 
  ''' </summary>
  Protected Overrides Sub LoadXmlElementData(Elt As Xml.XmlElement)
    MyBase.LoadXmlElementData(Elt)
    ' Attributes are handled in document order, and unknown names are ignored. TypeMapping goes
    ' through its property setter, so UserType is rebuilt while loading.
    For Each attr As Xml.XmlAttribute In Elt.Attributes
      Select Case attr.Name
        Case XML_XLCMAP_INDEX
          _SheetColumnIndex = Integer.Parse(attr.Value)
        Case XML_XLCMAP_SUGGESTEDTYPE
          _SuggestedType = System.Type.GetType(attr.Value)
        Case XML_XLCMAP_TYPEMAPPING
          ' MappingTypeFromString also accepts the aliases "Integer" and "Money".
          If Not String.IsNullOrWhiteSpace(attr.Value) Then TypeMapping = MappingTypeFromString(attr.Value)
        Case XML_XLCMAP_SHEET_COLUMN_NAME
          _SheetColumnName = attr.Value
        Case XML_XLCMAP_EDITABLE
          IsEditable = Boolean.Parse(attr.Value)
        Case XML_XLCMAP_LOADDATA
          LoadData = Boolean.Parse(attr.Value)
        Case XML_XLCMAP_INCLUDE_ADD
          IncludeWhenAddingRow = Boolean.Parse(attr.Value)
        Case XML_XLCMAP_INCLUDE_DELETE
          IncludeWhenDeletingRow = Boolean.Parse(attr.Value)
        Case XML_XLCMAP_IS_NULL_ALLOWED
          AllowNull = Boolean.Parse(attr.Value)
      End Select
    Next
  End Sub

  Public Overrides Function ToString() As String
    ' For example "Amount [3>2], Type:System.Double CanEdit:False", where 3 is the sheet column
    ' and 2 the data column.
    Return $"{SheetColumnName} [{SheetColumnIndex}>{DataColumnIndex}], Type:{DataType.ToString()} CanEdit:{IsEditable.ToString()}"
  End Function

#End Region

End Class
