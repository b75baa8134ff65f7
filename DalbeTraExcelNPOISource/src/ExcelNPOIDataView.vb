' Exposes one worksheet of a workbook held by an ExcelNPOIDataSource as a tabular view that can be
' read and edited. Initialize resolves the sheet and rebuilds the column mappings from a header
' row, and RefreshData then copies each sheet row from FirstDataRowIndex into a DataTable through
' those mappings. EditRowsData writes form values back into sheet cells and saves the workbook at
' once, or at commit when a transaction is open; rollback reloads the workbook instead. Table row
' positions map one-to-one onto sheet rows, and edits rely on this. Settings persist as XML
' attributes plus a ColumnsMappings child, and DataChanged notifications from the parent are
' forwarded as external changes.
Imports System.ComponentModel
Imports System.Xml
Imports DalbeTra.Api
Imports DalbeTra.Api.Gui
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util

Public Class ExcelNPOIDataView
    Inherits SensEditDataView
    Implements IUserConfigurable
    Implements INotifyDataChanges
    Implements IActionables

#Region "Ctors"

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal Source As ExcelNPOIDataSource)
        MyBase.New(Source)
    End Sub

#End Region

#Region "High Level Properties"

    Public Overrides ReadOnly Property Info As String
        Get
            ' Example: FirstSheet False, sheet "Data", FirstDataRowIndex 2, headers on, add
            ' allowed, delete not gives "Sheet Data; from Row 2; with Headers; can Add, no
            ' Delete".
            Return IIf(FirstSheet, "First sheet", "Sheet " & WorksheetName) _
                   & "; from Row " & FirstDataRowIndex.ToString _
                   & "; " & IIf(HasHeaders, "with Headers", "no Headers") _
                   & "; " & IIf(CanAddRows, "can Add, ", "no Add, ") _
                   & IIf(CanDeleteRows, "can Delete", "no Delete")
        End Get
    End Property

#End Region

#Region "Initializations"

    ''' <summary>
    ''' Set True only at the very end of a successful Initialize. It is reset by a failed Initialize
    ''' or by Terminate, and both RefreshData and EvaluateParameters check it.
    ''' </summary>
    Private _IsInitialized As Boolean = False
    Public ReadOnly Property IsInitialized As Boolean
        Get
            Return _IsInitialized
        End Get
    End Property

    Private _Sheet As ISheet
    Public ReadOnly Property Sheet As ISheet
        Get
            Return _Sheet
        End Get
    End Property

    Private _ColumnCount As Integer
    Public ReadOnly Property ColumnCount As Integer
        Get
            Return _ColumnCount
        End Get
    End Property

    ''' <summary>
    ''' Reloads the parent workbook first if it was never loaded or has external changes. Any
    ''' failure leaves the view uninitialized and rethrows the original exception.
    ''' </summary>
    Public Sub Initialize()
        Try
            ' Parent Check
            If Not ParentSource.IsInitialized OrElse ParentSource.HasExternalChanges Then
                ParentSource.Initialize()
            End If
            Dim ThisWb = ParentSource.Workbook
            If ThisWb Is Nothing Then Throw New ArgumentException("The workbook is not available from the parent source")

            ' Retrieve the Worksheet
            If FirstSheet Then
                _Sheet = ThisWb.GetSheetAt(0)
            Else
                ' GetSheetIndex returns -1 for an unknown name, so a wrong sheet name becomes a
                ' configuration error before GetSheet is called.
                Dim index = ThisWb.GetSheetIndex(WorksheetName)
                If index = -1 Then Throw New ArgumentException(String.Format("Sheet '{0}' not found, check the Sheet Name in the View configuration.", WorksheetName))
                _Sheet = ThisWb.GetSheet(WorksheetName)
            End If

            ' Get the "Columns" of the View
            Dim HeaderRowIndex As Integer = FirstDataRowIndex - IIf(HasHeaders, HeadersOffset, 0)
            Dim HeaderRow = _Sheet.GetRow(HeaderRowIndex)
            ' NPOI reports LastCellNum -1 for a row that has no cells.
            If HeaderRow Is Nothing OrElse HeaderRow.LastCellNum < 0 Then Throw New ArgumentException(
                String.Format("Row '{0}' is empty, check the Data Row index and Headers property in the View configuration.", HeaderRowIndex))
            ' LastCellNum is one past the last cell index. Cells in columns 2 to 6 give
            ' FirstCellNum 2 and LastCellNum 7, so the count is 5.
            _ColumnCount = HeaderRow.LastCellNum - HeaderRow.FirstCellNum

            ' Old mappings are matched by header text, ignoring case, so per-column settings
            ' survive a re-initialization. Mappings whose header no longer exists are dropped. A
            ' blank header cell yields a null name, which matches nothing and gets a fresh
            ' mapping.
            Dim oldColMaps = ColumnsMappings.ToList
            ColumnsMappings.Clear()
            For colNum = HeaderRow.FirstCellNum To HeaderRow.FirstCellNum + _ColumnCount - 1
                ' Check if a column mapping exist for the sheet column name, create a new one otherwise.
                Dim ColumnName As String = HeaderRow.GetCell(colNum)?.Text
                Dim ColumnMapping = oldColMaps.FirstOrDefault(Function(m) m.SheetColumnName.Equals(ColumnName, StringComparison.InvariantCultureIgnoreCase))
                If ColumnMapping Is Nothing Then
                    ColumnMapping = New ExcelColumnMapping
                End If
                ColumnMapping.Initialize(_Sheet, colNum, HasHeaders, HeadersOffset, FirstDataRowIndex, 50)
                ColumnsMappings.Add(ColumnMapping)
            Next
            ' Formula parameters are cleared so they are evaluated again against the sheet just
            ' resolved. The Worksheet parameter is set to the actual sheet name, which matters
            ' when FirstSheet is used.
            ClearFormulaParametersCache()
            ParametersStore.SetParameter(PARAM_WORKSHEET, Sheet.SheetName)

            ' Calling this at the end means parameter evaluation only starts once the sheet
            ' exists.
            AttachParametersEvaluationHandler()

            _IsInitialized = True
        Catch
            _IsInitialized = False
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Adds one DataColumn for each mapping with LoadData, ordered by sheet column index. It then
    ''' adds one DataRow for every sheet row from FirstDataRowIndex through LastRowNum.
    ''' </summary>
    Protected Overrides Sub RefreshData(table As DataTable)
        If Not IsInitialized OrElse ParentSource.HasExternalChanges Then Initialize()

        ClearFormulaParametersCache()

        Dim lastRowNum = _Sheet.LastRowNum
        Dim lastCell As ICell = Nothing
        ' Create the columns
        Dim columnsToLoad As IEnumerable(Of ExcelColumnMapping)
        Try
            ' This query is deferred, so it runs again each time it is iterated, including once
            ' per sheet row below.
            columnsToLoad = ColumnsMappings.
                Where(Function(cmp) cmp.LoadData).
                OrderBy(Function(cmp) cmp.SheetColumnIndex)
            For Each cm In columnsToLoad
                Dim dc As New DataColumn(cm.SheetColumnName, cm.DataType)
                TableUtils.AddUnique(table.Columns, dc)
                ' Rows are filled by ordinal, so the column's position in the table is stored on
                ' the mapping.
                cm.DataColumnIndex = dc.Ordinal
            Next cm

            ' reset Actions
            ResetActions()

            ' Load the cells values
            For rowNum = FirstDataRowIndex To lastRowNum
                Dim aRow = _Sheet.GetRow(rowNum)
                ' Missing or empty sheet rows still add a blank DataRow. This keeps table row
                ' index plus FirstDataRowIndex equal to the sheet row index, which GetBaseRowId
                ' and EditRowsData depend on.
                If aRow Is Nothing OrElse aRow.FirstCellNum = -1 Then
                    table.Rows.Add(table.NewRow)
                Else
                    Dim dRow = table.NewRow
                    Dim lastColumnNum = aRow.LastCellNum
                    For Each cm In columnsToLoad
                        ' Columns are in ascending sheet order, so once one lies beyond this row's
                        ' last cell, every later one does too.
                        If cm.SheetColumnIndex > lastColumnNum Then Exit For
                        ' Kept outside the loop so that a conversion failure can report which cell
                        ' caused it.
                        lastCell = aRow.GetCell(cm.SheetColumnIndex)
                        If lastCell IsNot Nothing Then
                            dRow(cm.DataColumnIndex) = lastCell.Value(cm.DataType)
                        End If
                    Next cm
                    table.Rows.Add(dRow)
                End If
            Next rowNum

            ' reset changes
            If ParentSource.DataDate > _ChangesTimeStamp Then
                SetChanges()
            End If

        Catch ex As Exception
            If lastCell IsNot Nothing Then
                ' A conversion error on a known cell is rethrown with the cell's address added to
                ' the message.
                Throw New ArgumentException(ex.Message & " cell: " & lastCell.Address.FormatAsString)
            Else
                Throw ex
            End If
        End Try
    End Sub

    ''' <summary>
    ''' The Finally block guarantees the view is marked uninitialized even if clearing fails, so the
    ''' next refresh will run Initialize again.
    ''' </summary>
    Public Sub Terminate()
        Try
            _Sheet = Nothing
            _ColumnCount = 0
        Finally
            _IsInitialized = False
        End Try
    End Sub

    Protected Overrides Sub OnParentSourceChanged(oldParent As SensDataSource)
        MyBase.OnParentSourceChanged(oldParent)
        ' Moves the DataChanged subscription from the previous parent to the new one, so only the
        ' current workbook's changes mark this view.
        If oldParent IsNot Nothing Then RemoveHandler DirectCast(oldParent, ExcelNPOIDataSource).DataChanged, AddressOf OnSourceDataChanged
        If ParentSource IsNot Nothing Then AddHandler ParentSource.DataChanged, AddressOf OnSourceDataChanged
    End Sub

    Public Overrides ReadOnly Property RelativePathRoot As String
        Get
            If ParentSource Is Nothing Then Return Nothing
            ' Relative paths resolve against the folder that holds the workbook file.
            Return IO.Path.GetDirectoryName(ParentSource.WorkbookPath)
        End Get
    End Property

#End Region

#Region "Configuration"

    Public ReadOnly Property ParentSource As ExcelNPOIDataSource
        Get
            ' DirectCast throws if the parent is not an ExcelNPOIDataSource.
            Return DirectCast(Me.Parent, ExcelNPOIDataSource)
        End Get
    End Property

    Public Sub SetParent(source As ExcelNPOIDataSource)
        ' The cast picks the base-class overload, so this call does not recurse into itself.
        Me.SetParent(DirectCast(source, SensDataSource))
    End Sub

    Public Const XML_XLADP_FIRSTSHEET As String = "FirstSheet"
    Private _FirstSheet As Boolean = True
    Public Property FirstSheet As Boolean
        Get
            Return _FirstSheet
        End Get
        Set(value As Boolean)
            SetProperty(_FirstSheet, value, XML_XLADP_FIRSTSHEET)
        End Set
    End Property

    Public Const XML_XLADP_WORKSHEETNAME As String = "WorkSheet"
    Private _WorksheetName As String = "Sheet1"
    Public Property WorksheetName As String
        Get
            Return _WorksheetName
        End Get
        Set(value As String)
            SetProperty(_WorksheetName, value, "WorksheetName")
        End Set
    End Property

    Public Const XML_XLADP_FIRST_DATAROW As String = "FirstDataRowIndex"
    ''' <summary>
    ''' Zero-based sheet row index. The default of 1 leaves row 0 for the header.
    ''' </summary>
    Private _FirstDataRowIndex As Integer = 1
    Public Property FirstDataRowIndex As Integer
        Get
            Return _FirstDataRowIndex
        End Get
        Set(value As Integer)
            If SetProperty(_FirstDataRowIndex, value, XML_XLADP_FIRST_DATAROW) Then _SyncHeaderRow()
        End Set
    End Property

    ''' <summary>
    ''' Keeps the header row index at zero or above. Data starting at row 0 leaves no room for a
    ''' header, so headers are switched off. Otherwise the offset is capped: FirstDataRowIndex 2
    ''' with offset 5 becomes offset 2, putting the header on row 0.
    ''' </summary>
    Private Sub _SyncHeaderRow()
        If HasHeaders Then
            If FirstDataRowIndex = 0 Then
                HasHeaders = False
                HeadersOffset = 1
            ElseIf HeadersOffset > FirstDataRowIndex Then
                HeadersOffset = FirstDataRowIndex
            End If
        End If
    End Sub

    Public Const XML_XLLDS_HAS_HEADERS As String = "HasHeaders"
    Private _HasHeaders As Boolean = True
    Public Property HasHeaders As Boolean
        Get
            Return _HasHeaders
        End Get
        Set(value As Boolean)
            If SetProperty(_HasHeaders, value, XML_XLLDS_HAS_HEADERS) Then _SyncFirstDataRow()
        End Set
    End Property

    Public Const XML_XLLDS_HEADERS_OFFSET As String = "HeadersOffset"
    Private _HeadersOffset As Integer = 1
    Public Property HeadersOffset As Integer
        Get
            Return _HeadersOffset
        End Get
        Set(value As Integer)
            ' The floor of 1 keeps the header strictly above the first data row; 0 or -3 both
            ' become 1.
            value = Math.Max(1, value)
            If SetProperty(_HeadersOffset, value, XML_XLLDS_HEADERS_OFFSET) Then _SyncFirstDataRow()
        End Set
    End Property

    ''' <summary>
    ''' Pushes the data start down when headers would fall above row 0. Offset 3 with
    ''' FirstDataRowIndex 1 moves data to row 3 and the header to row 0. That change triggers
    ''' _SyncHeaderRow, which then finds nothing to adjust, so the two setters settle.
    ''' </summary>
    Private Sub _SyncFirstDataRow()
        If HasHeaders AndAlso FirstDataRowIndex < HeadersOffset Then
            FirstDataRowIndex = HeadersOffset
        End If
    End Sub

    Public Const XML_XLLDS_COLUMN_MAPPINGS As String = "ColumnsMappings"
    Private _ColumnsMappings As New BindingList(Of ExcelColumnMapping)
    Public ReadOnly Property ColumnsMappings As BindingList(Of ExcelColumnMapping)
        Get
            Return _ColumnsMappings
        End Get
    End Property

    ''' <summary>
    ''' Matching here is exact and case-sensitive, unlike the case-insensitive match in Initialize.
    ''' An unknown name throws, which also aborts the edits and value-restriction queries that call
    ''' it.
    ''' </summary>
    Public Function ColumnMapping(ColumnName As String) As ExcelColumnMapping
        Dim ColumnMap = ColumnsMappings.Where(Function(cmp) cmp.SheetColumnName = ColumnName).FirstOrDefault

        If ColumnMap Is Nothing Then Throw New ArgumentException("No column found with name " & ColumnName)
        Return ColumnMap
    End Function

    Public Const PARAM_WORKSHEET As String = "Worksheet"

    ' Attach the EvaluateParameters Handler when the View is ready
    Private Sub AttachParametersEvaluationHandler()
        ' Removing before adding keeps a single subscription however often Initialize runs.
        RemoveHandler ParametersStore.EvaluatingParameterExpression, AddressOf EvaluateParameters
        AddHandler ParametersStore.EvaluatingParameterExpression, AddressOf EvaluateParameters
    End Sub

    ' Formula parameters value need to be evaluated at each refresh
    Private Sub ClearFormulaParametersCache()
        ParametersStore.LocalParameters.
            Where(Function(x) x.IsFormulaExpression).
            ToList.
            ForEach(Sub(p)
                        p.ClearCache()
                    End Sub)
    End Sub

    ' Lazy Evaluation
    Private Sub EvaluateParameters(sender As Object, e As EvaluatingParameterExpressionEventArgs)
        ' Before initialization the event is left unevaluated rather than answered with stale
        ' data.
        If Not IsInitialized Then Exit Sub
        Select Case e.ParameterName
            Case PARAM_WORKSHEET
                e.Result = Sheet?.SheetName
            Case Else
                Dim cRef As New CellReference(Mid(e.Expression, 2))
                e.Result = ParentSource.Workbook.GetSheet(cRef.SheetName)?.GetRow(cRef.Row)?.GetCell(cRef.Col)?.Text
        End Select
        e.Evaluated = True
    End Sub


#End Region

#Region "Editable support"

    Public Const XML_XLLDS_CAN_ADD As String = "CanAddRows"
    Private _CanAddRows As Boolean = False
    Public Property CanAddRows As Boolean
        Get
            Return _CanAddRows
        End Get
        Set(value As Boolean)
            ' Rebuilds the action list so the Add action appears or disappears at once.
            If SetProperty(_CanAddRows, value, XML_XLLDS_CAN_ADD) Then ResetActions()
        End Set
    End Property

    Public Const XML_XLLDS_CAN_DELETE As String = "CanADeleteRows"
    Private _CanDeleteRows As Boolean = False
    Public Property CanDeleteRows As Boolean
        Get
            Return _CanDeleteRows
        End Get
        Set(value As Boolean)
            If SetProperty(_CanDeleteRows, value, "CanDeleteRows") Then ResetActions()
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds from scratch, giving zero, one or two actions. RefreshData also calls it on every
    ''' load.
    ''' </summary>
    Private Sub ResetActions()
        _Actionables.Clear()
        If CanAddRows Then _Actionables.Add(ExcelNPOIActionable.GetCreateAction(Me))
        If CanDeleteRows Then _Actionables.Add(ExcelNPOIActionable.GetDeleteAction(Me))
    End Sub

    Private ReadOnly _Actionables As New BindingList(Of Actionable)
    Public ReadOnly Property Actionables As BindingList(Of Actionable) Implements IActionables.Actionables
        Get
            Return _Actionables
        End Get
    End Property

    ''' <summary>
    ''' The whole workbook is read-only unless formulas are evaluated and none are unsupported. A
    ''' Nothing column name asks whether any column at all is editable.
    ''' </summary>
    Protected Overrides Function CanEditColumnBase(baseColumnName As String, ByRef message As String) As Boolean
        If Not ParentSource.EvaluateFormulas Then
            message = "The workbook is not configured to evaluate formulas, to preserve data integrity it is Read-Only."
            Return False
        End If
        If ParentSource.HasUnsupportedFunction Then
            message = "The workbook has unsupported formula functions, to preserve data integrity it is Read-Only."
            Return False
        End If
        If baseColumnName Is Nothing Then
            Dim ret = Me.ColumnsMappings.Any(Function(cm) cm.IsEditable)
            If Not ret Then message = "The view is Read-Only."
            Return ret
        Else
            Dim ret = Me.ColumnsMappings.Any(Function(cm) cm.IsEditable AndAlso cm.SheetColumnName = baseColumnName)
            If Not ret Then message = "The column is not configured to be editable."
            Return ret
        End If
    End Function

    Public Overrides Function GetBaseRowId(baseRow As DataRow, ByVal baseColumnName As String) As Object
        ' IndexOf gives -1 for a row not in BaseTable. Otherwise, thanks to one table row per
        ' sheet row, the index plus FirstDataRowIndex is the sheet row.
        Return Me.BaseTable.Rows.IndexOf(baseRow)
    End Function

    Protected Overrides Sub EditRowsData(baseRows() As DataRow, form As SensForm, UserName As String, ModificationDate As Date)
        ' All fields are checked before anything is touched, so a refused column aborts before the
        ' backup or any cell write.
        For Each field In form.Fields
            Dim reason As String = Nothing
            If Not CanEditColumn(field.Name, reason) Then Throw New ArgumentException(String.Format("Column '{0}' is not editable: {1}", field.Name, reason))
        Next field
        If ParentSource.NeedBackUp Then ParentSource.CreateBackupFile()

        Dim rIds = baseRows.Select(Function(r) CInt(GetBaseRowId(r, Nothing))).ToArray
        For Each rId In rIds
            If rId = -1 Then Continue For
            ' Example: table row 4 with FirstDataRowIndex 1 is sheet row 5.
            Dim sheetRowIndex = rId + FirstDataRowIndex
            Dim sRow = _Sheet.GetRow(sheetRowIndex)

            For Each field In form.Fields
                ' A missing sheet row is only created once a non-null value must be written.
                ' Clearing fields on an absent row writes nothing.
                If sRow Is Nothing Then
                    If field.Value Is Nothing OrElse IsDBNull(field.Value) Then
                        Continue For
                    Else
                        sRow = _Sheet.CreateRow(sheetRowIndex)
                    End If
                End If
                Dim columnMap = ColumnMapping(field.Name)
                Dim cell = sRow.CellByColumnIndex(columnMap.SheetColumnIndex)

                ' Null or DBNull removes the cell rather than storing an empty value. Otherwise
                ' the cell is created if needed and written with the mapping's type and the
                ' source's default date style.
                If field.Value Is Nothing OrElse IsDBNull(field.Value) Then
                    If cell IsNot Nothing Then sRow.RemoveCell(cell)
                Else
                    If cell Is Nothing Then cell = sRow.CreateCell(columnMap.SheetColumnIndex)
                    cell.SetCellValue(field.Value, columnMap.DataType, ParentSource.DefaultDateCellStyle)
                End If
            Next field
        Next rId

        ' Outside a transaction every edit is saved at once. Inside one, saving waits for
        ' OnCommitTransaction, and OnRollbackTransaction reloads the workbook to discard the
        ' in-memory edits.
        If Not IsInTransaction Then
            ParentSource.SaveWorkbook()
        End If
    End Sub

    Protected Overrides Sub OnCommitTransaction()
        ParentSource.SaveWorkbook()
    End Sub

    Protected Overrides Sub OnRollbackTransaction()
        ParentSource.ReloadWorkbook()
    End Sub

#End Region

    Public Overrides Function GetAllowedValues(ColumnName As String, Context As EditingContext) As List(Of FieldAllowedValue)
        Return ColumnMapping(ColumnName).GetAllowedValues(Me, Context)
    End Function

    Public Overrides Function HasValueRestrictions(ColumnName As String) As Boolean
        Return ColumnMapping(ColumnName).HasValueRestrictions
    End Function

    Public Overrides Function AllowNull(ColumnName As String) As Boolean
        ' A Nothing column name counts as allowing nulls, and likewise below for other values.
        Return ColumnName Is Nothing OrElse ColumnMapping(ColumnName).AllowNull
    End Function

    Public Overrides Function AllowOtherValues(ColumnName As String) As Boolean
        Return ColumnName Is Nothing OrElse ColumnMapping(ColumnName).AllowOtherValues
    End Function

    Public Function GetConfigurationControl() As UserControl Implements IUserConfigurable.GetConfigurationControl
        Return New ExcelNPOIViewControl(Me)
    End Function

    ''' <summary>
    ''' Nothing in this class sets it to False, so the view always reports itself as configured.
    ''' </summary>
    Private _IsConfigured As Boolean = True
    Public ReadOnly Property IsConfigured As Boolean Implements IUserConfigurable.IsConfigured
        Get
            Return _IsConfigured
        End Get
    End Property
    Private _Changes As DataChangeType = DataChangeType.None

    Public ReadOnly Property Changes As DataChangeType Implements INotifyDataChanges.Changes
        Get
            Return _Changes
        End Get
    End Property

    ''' <summary>
    ''' Called with no argument it clears the flag. HasDataChanges is only announced when the value
    ''' actually changes.
    ''' </summary>
    Private Sub SetChanges(Optional value As DataChangeType = DataChangeType.None)
        If SetUnlockedProperty(_Changes, value, "Changes") Then
            OnPropertyChanged(NameOf(INotifyDataChanges.HasDataChanges))
        End If
    End Sub

    Public ReadOnly Property HasDataChanges As Boolean Implements INotifyDataChanges.HasDataChanges
        Get
            Return _Changes <> DataChangeType.None
        End Get
    End Property

    Public Event DataChanged As INotifyDataChanges.DataChangedEventHandler Implements INotifyDataChanges.DataChanged

    Protected Sub OnDataChanged(e As DataChangedEventArgs)
        RaiseEvent DataChanged(Me, e)
    End Sub

    Private _ChangesTimeStamp As Date
    ''' <summary>
    ''' Marks the data as changed externally and records when, for RefreshData to compare. It then
    ''' forwards the same event to this view's listeners.
    ''' </summary>
    Private Sub OnSourceDataChanged(sender As Object, e As DataChangedEventArgs)
        SetChanges(DataChangeType.External)
        _ChangesTimeStamp = e.TimeChanged
        OnDataChanged(e)
    End Sub

#Region "Serialization"

    Protected Overrides Function GetXmlNamedElement(ByVal xmlDoc As XmlDocumentEx, rootName As String) As System.Xml.XmlElement
        Dim Elt = MyBase.GetXmlNamedElement(xmlDoc, rootName)

        Elt.SetAttribute(XML_XLADP_FIRSTSHEET, FirstSheet.ToString)
        Elt.SetAttribute(XML_XLADP_WORKSHEETNAME, WorksheetName)
        Elt.SetAttribute(XML_XLADP_FIRST_DATAROW, FirstDataRowIndex.ToString)
        Elt.SetAttribute(XML_XLLDS_HAS_HEADERS, HasHeaders.ToString)
        Elt.SetAttribute(XML_XLLDS_HEADERS_OFFSET, HeadersOffset.ToString)
        Elt.SetAttribute(XML_XLLDS_CAN_ADD, CanAddRows.ToString)
        Elt.SetAttribute(XML_XLLDS_CAN_DELETE, CanDeleteRows.ToString)

        ' Each mapping serializes itself as one child element of this container.
        Dim clnMaps = xmlDoc.CreateElement(XML_XLLDS_COLUMN_MAPPINGS)
        For Each cm In Me.ColumnsMappings
            clnMaps.AppendChild(cm.ToXmlDefaultElement(xmlDoc))
        Next cm
        Elt.AppendChild(clnMaps)

        Return Elt
    End Function

    Protected Overrides Sub LoadXmlElementData(ByVal Elt As System.Xml.XmlElement)
        MyBase.LoadXmlElementData(Elt)
        ' Mappings are replaced wholesale. Only ExcelColumnMapping elements inside a
        ' ColumnsMappings child are loaded, and other children are ignored.
        ColumnsMappings.Clear()
        For Each n As XmlNode In Elt.ChildNodes
            Select Case n.Name
                Case XML_XLLDS_COLUMN_MAPPINGS      ' Column Maping
                    For Each c As XmlElement In n.ChildNodes
                        If c.Name = "ExcelColumnMapping" Then
                            ColumnsMappings.Add(New ExcelColumnMapping(c))
                        End If
                    Next c
                Case Else
                    Continue For
            End Select
        Next
        ' Attributes go through the property setters in document order, so the header and data-row
        ' sync rules run as each value arrives. Unknown attributes are ignored, and malformed
        ' boolean or integer text throws from Parse.
        For Each oAttr As XmlAttribute In Elt.Attributes
            Select Case oAttr.Name
                Case XML_XLADP_FIRSTSHEET
                    FirstSheet = Boolean.Parse(oAttr.Value)
                Case XML_XLADP_WORKSHEETNAME
                    WorksheetName = oAttr.Value
                Case XML_XLADP_FIRST_DATAROW
                    FirstDataRowIndex = Integer.Parse(oAttr.Value)
                Case XML_XLLDS_HAS_HEADERS
                    HasHeaders = Boolean.Parse(oAttr.Value)
                Case XML_XLLDS_HEADERS_OFFSET
                    HeadersOffset = Integer.Parse(oAttr.Value)
                Case XML_XLLDS_CAN_ADD
                    CanAddRows = Boolean.Parse(oAttr.Value)
                Case XML_XLLDS_CAN_DELETE
                    CanDeleteRows = Boolean.Parse(oAttr.Value)
            End Select
        Next oAttr
    End Sub

#End Region

End Class
