' Parses a data-validation range address such as "Lists!A1:A10" or "B2:C4" into a cell range plus
' the sheet it points to. When the address has no sheet part, the range uses the sheet passed in.
' The corners are sorted, so the two ends can be given in either order.
Imports NPOI.SS.Util
Imports NPOI.SS.UserModel

Public Class DataValidationRange
  Inherits CellRangeAddress

  Private Const ADDRESS_SHEET_REF As String = "!"
  Private Const ADDRESS_RANGE_REF As String = ":"

  Public Sub New(firstRow As Integer, lastRow As Integer, firstCol As Integer, lastCol As Integer)
    MyBase.New(firstRow, lastRow, firstCol, lastCol)
  End Sub

  Public Sub New(refSheet As ISheet, address As String)
    MyBase.New(0, 0, 0, 0)

    Dim sPart() As String = address.Split(ADDRESS_SHEET_REF)
    Dim rangeExpr As String
    Select Case sPart.Length
      Case 1
        rangeExpr = address
        SheetName = refSheet.SheetName
      Case 2
        SheetName = sPart(0)
        If SheetName.Length >= 2 AndAlso SheetName.StartsWith("'") AndAlso SheetName.EndsWith("'") Then
          ' Removes the surrounding quotes and turns doubled quotes back into single ones, so
          ' "'A''B'" becomes A'B.
          SheetName = SheetName.Substring(1, SheetName.Length - 2).Replace("''", "'")
        End If
        rangeExpr = sPart(1)
      Case Else
        Throw New ArgumentException($"Address '{address}' is not valid for data validation.", address)
    End Select
    ' A single-cell address such as "C3" gives one part, so the first and last references are the
    ' same cell.
    Dim rangeCl() As String = rangeExpr.Split(":")
    Dim firstRef As New CellReference(rangeCl(0))
    Dim lastRef As New CellReference(rangeCl(rangeCl.Length - 1))
    ' Min and Max make reversed corners work: "B5:A1" gives rows 0 to 4 and columns 0 to 1.
    MyBase.FirstRow = Math.Min(firstRef.Row, lastRef.Row)
    MyBase.LastRow = Math.Max(firstRef.Row, lastRef.Row)
    MyBase.FirstColumn = Math.Min(firstRef.Col, lastRef.Col)
    MyBase.LastColumn = Math.Max(firstRef.Col, lastRef.Col)
  End Sub
  Public Property SheetName As String
End Class
