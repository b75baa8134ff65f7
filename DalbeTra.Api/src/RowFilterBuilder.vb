' Builds one complete row filter expression for a SensDataView from independent parts. The parts
' are a text search over all columns, per-column value lists, per-column custom conditions, a
' viewer expression, cross filters keyed by source view id, named direct filters and a restriction
' to viewer rows. Each change path recomputes its own part and calls RaiseFilterChanged.
' RaiseFilterChanged rebuilds CompleteRowFilter before raising FilterChanged, so handlers always
' read the current combined filter. Parts are wrapped in parentheses and joined with AND. ResetAll
' clears every part and raises a single event with All.
Namespace DalbeTra.Api
Public Class RowFilterBuilder
    Public Event FilterChanged(sender As Object, e As RowFilterChangeEventArgs)

    ''' <summary>
    ''' The view is kept so SetSearchValue can take its column list.
    ''' </summary>
    Public Sub New(view As SensDataView)
        _ParentView = view
    End Sub

    Public ReadOnly Property ParentView As SensDataView

    Public ReadOnly Property SearchRowFilter As String
        Get
            Return _SearchRowFilter
        End Get
    End Property
    Private _SearchRowFilter As String

    ''' <summary>
    ''' The search text is escaped once, then its form picks a branch, and the resulting per-column
    ''' conditions are joined with OR. An empty search yields "". Example with a String column Name
    ''' and an Integer column Age, searching "42": "[Name] Like '*42*' OR [Age]='42'", provided
    ''' TryParseNumeric parses it to 42. Columns whose type cannot parse the text are left out.
    ''' </summary>
    Public Sub SetSearchRowFilter(Columns As DataColumn(), SearchValue As String)
        Dim rf As String = ""
        SearchValue = SafeFilteringValue(SearchValue)
        Dim template As String = Nothing
        ' Select Case True runs the first Case that is true, so "(Null)" and "(Blank)" win over
        ' the wildcard test.
        Select Case True
            Case SearchValue <> ""
                Select Case True
                    Case SearchValue = "(Null)"
                        template = "[{0}] IS NULL"
                        For Each column As DataColumn In Columns
                            If rf <> "" Then rf &= " OR "
                            rf &= String.Format(template, column.ColumnName)
                        Next
                    ' Only String columns can hold '', so other column types are skipped here.
                    Case SearchValue = "(Blank)"
                        template = "[{0}] = ''"
                        For Each column In Columns
                            If column.DataType Is GetType(String) Then
                                If rf <> "" Then rf &= " OR "
                                rf &= String.Format(template, column.ColumnName)
                            End If
                        Next
                    ' Here the user's own asterisks act as Like wildcards, so the value is used as
                    ' typed, without the extra surrounding asterisks of the default branch.
                    Case SearchValue.Contains("*")
                        Dim value
                        For Each column In Columns
                            value = Nothing
                            Select Case True
                                ' Numeric matches are written unquoted as [col]=value. Date and
                                ' Boolean matches are written quoted.
                                Case column.DataType.IsNumericType
                                    If column.DataType.TryParseNumeric(SearchValue, value) Then
                                        template = "[{0}]={1}"
                                    Else
                                        Continue For
                                    End If

                                Case column.DataType Is GetType(Date)
                                    If Date.TryParse(SearchValue, value) Then
                                        template = "[{0}]='{1}'"
                                    Else
                                        Continue For
                                    End If

                                Case column.DataType Is GetType(Boolean)
                                    If Boolean.TryParse(template, value) Then
                                        template = "[{0}]='{1}'"
                                    Else
                                        Continue For
                                    End If

                                ' Columns of any other type get a Like test against the raw search
                                ' text.
                                Case Else
                                    value = SearchValue
                                    template = "[{0}] Like '{1}'"
                            End Select
                            If rf <> "" Then rf &= " OR "
                            rf &= String.Format(template, column.ColumnName, value)
                        Next
                    ' Without wildcards, String columns match anywhere in the cell. Numeric, Date
                    ' and Boolean columns need an exact parsed match. Any other type compares the
                    ' text for equality.
                    Case Else
                        For Each column In Columns
                            Dim value = Nothing
                            Select Case True
                                Case column.DataType Is GetType(String)
                                    template = "[{0}] Like '*{1}*'"
                                    value = SearchValue

                                Case column.DataType.IsNumericType
                                    If column.DataType.TryParseNumeric(SearchValue, value) Then
                                        template = "[{0}]='{1}'"
                                    Else
                                        Continue For
                                    End If

                                Case column.DataType Is GetType(Date)
                                    If Date.TryParse(SearchValue, value) Then
                                        template = "[{0}]='{1}'"
                                    Else
                                        Continue For
                                    End If

                                Case column.DataType Is GetType(Boolean)
                                    If Boolean.TryParse(SearchValue, value) Then
                                        template = "[{0}]='{1}'"
                                    Else
                                        Continue For
                                    End If

                                ' Any other column type compares the search text as a quoted
                                ' literal.
                                Case Else
                                    value = SearchValue
                                    template = "[{0}]='{1}'"
                            End Select
                            If rf <> "" Then rf &= " OR "
                            rf &= String.Format(template, column.ColumnName, value)
                        Next
                End Select
        End Select
        ' Comparing with the stored filter first means repeating the same search raises no event.
        If rf <> _SearchRowFilter Then
            _SearchRowFilter = rf
            RaiseFilterChanged(RowFilterChangeSources.Search)
        End If
    End Sub

    ''' <summary>
    ''' Unlike SetSearchRowFilter, this raises FilterChanged even when the search part was already
    ''' empty.
    ''' </summary>
    Public Sub ResetSearchRowFilter()
        _SearchRowFilter = ""
        RaiseFilterChanged(RowFilterChangeSources.Search)
    End Sub

    ''' <summary>
    ''' A values entry counts only when it holds values, but any custom entry counts even if both of
    ''' its conditions are empty.
    ''' </summary>
    Public Function HasColumnFilter(ColumnName As String) As Boolean
        Dim cvf = GetColumnValuesFilter(ColumnName)
        If Not cvf Is Nothing AndAlso cvf.HasValues Then Return True
        Dim ccf = GetColumnCustomFilter(ColumnName)
        If Not ccf Is Nothing Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Each column with an entry in either dictionary appears once, including values entries that
    ''' hold no values.
    ''' </summary>
    Public Function GetFilteredColumnNames() As String()
        Return _ColumnsValuesFilters.Keys.Union(_ColumnsCustomFilters.Keys).Distinct.ToArray()
    End Function

    Private _ColumnsValuesFilters As New Dictionary(Of String, ColumnValuesFilter)

    ''' <summary>
    ''' With Create set, an empty filter is registered under the name, so later calls return that
    ''' same instance.
    ''' </summary>
    Public Function GetColumnValuesFilter(ColumnName As String, Optional Create As Boolean = False) As ColumnValuesFilter
        If _ColumnsValuesFilters.ContainsKey(ColumnName) Then
            Return _ColumnsValuesFilters(ColumnName)
        Else
            If Create Then
                Dim cvf As New ColumnValuesFilter(ColumnName)
                _ColumnsValuesFilters.Add(ColumnName, cvf)
                Return cvf
            Else
                Return Nothing
            End If
        End If
    End Function

    Public Sub RemoveColumnValuesFilter(ColumnName As String)
        If _ColumnsValuesFilters.ContainsKey(ColumnName) Then
            _ColumnsValuesFilters.Remove(ColumnName)
            CalculateColumnsValuesRowFilter()
        End If
    End Sub

    ''' <summary>
    ''' Values are stored on the existing or newly created entry, then the whole values part is
    ''' rebuilt.
    ''' </summary>
    Public Sub SetColumnValuesFilter(ColumnName As String, FilteredValues As String(), included As Boolean, Optional merge As Boolean = False)
        Dim cvf = GetColumnValuesFilter(ColumnName, True)
        cvf.SetValues(FilteredValues, included, merge)
        CalculateColumnsValuesRowFilter()
    End Sub

    ''' <summary>
    ''' Each column with at least one value gives one clause, and the clauses are joined with AND.
    ''' "(Null)" in the list controls how nulls are treated. "(Blank)" is replaced by nothing, so it
    ''' matches ''. Example: City with {"Rome","(Blank)"} included gives "([City]IN('Rome','') AND
    ''' [City] IS NOT NULL)".
    ''' </summary>
    Private Sub CalculateColumnsValuesRowFilter()
        Dim rf As String = Nothing
        For Each column As String In _ColumnsValuesFilters.Keys
            Dim cvf As ColumnValuesFilter = _ColumnsValuesFilters(column)
            If cvf.Values Is Nothing OrElse cvf.Values.Count = 0 Then Continue For

            Dim ft As String = ""
            ' When "(Null)" comes with other values, it is removed from the IN list along with
            ' empty strings. Null cells are then ORed in when included, or excluded with AND IS
            ' NOT NULL. Example: {"(Null)","A"} excluded gives "([C]NOT IN('A') AND [C] IS NOT
            ' NULL)".
            If cvf.Values.Contains("(Null)") Then
                If cvf.Values.Count = 1 Then
                    If cvf.Include Then
                        ft &= String.Format("[{0}] IS NULL", column)
                    Else
                        'ATTENZIONE se sono esclusi i valori vuoti vanno esclusi anche i Null se la colonna è stringa
                        ft &= String.Format("[{0}] IS NOT NULL", column)
                    End If

                Else
                    Dim orginalFilters As String() = cvf.Values.Where(Function(s) (Not String.IsNullOrEmpty(s) AndAlso s <> "(Null)")).Select(Function(s) SafeFilteringValue(s)).ToArray()
                    Dim filters As String = Replace(String.Join("','", orginalFilters), "(Blank)", "")
                    If cvf.Include Then
                        ft &= String.Format("([{0}]IN('{1}') OR [{0}] IS NULL)", column, filters)
                    Else
                        ft &= String.Format("([{0}]NOT IN('{1}') AND [{0}] IS NOT NULL)", column, filters)
                    End If
                End If
            Else
                ' Without "(Null)", an included list also drops null cells. An excluded list keeps
                ' them through OR IS NULL, since NOT IN alone would not match nulls.
                Dim orginalFilters As String() = cvf.Values.Select(Function(s) SafeFilteringValue(s)).ToArray()
                Dim filters As String = Replace(String.Join("','", orginalFilters), "(Blank)", "")
                If cvf.Include Then
                    ft &= String.Format("([{0}]IN('{1}') AND [{0}] IS NOT NULL)", column, filters)
                Else
                    ft &= String.Format("([{0}]NOT IN('{1}') OR [{0}] IS NULL)", column, filters)
                End If
            End If

            If rf <> "" Then rf &= " AND "
            rf &= ft
        Next
        ' The event is raised only when the rebuilt text differs, so rebuilding with unchanged
        ' values stays silent.
        If rf <> _ColumnsValuesRowFilter Then
            _ColumnsValuesRowFilter = rf
            RaiseFilterChanged(RowFilterChangeSources.ColumnValues)
        End If
    End Sub

    Public ReadOnly Property ColumnsValuesRowFilter As String
        Get
            Return _ColumnsValuesRowFilter
        End Get
    End Property
    Private _ColumnsValuesRowFilter As String

    Private _ColumnsCustomFilters As New Dictionary(Of String, ColumnCustomFilter)

    ''' <summary>
    ''' The new entry is keyed by its PropertyName, which the constructor sets to ColumnName.
    ''' </summary>
    Public Function GetColumnCustomFilter(ColumnName As String, Optional Create As Boolean = False) As ColumnCustomFilter
        If _ColumnsCustomFilters.ContainsKey(ColumnName) Then
            Return _ColumnsCustomFilters(ColumnName)
        Else
            If Create Then
                Dim ccf As New ColumnCustomFilter(ColumnName)
                _ColumnsCustomFilters.Add(ccf.PropertyName, ccf)
                Return ccf
            Else
                Return Nothing
            End If
        End If
    End Function

    Public Sub RemoveColumnCustomFilter(ColumnName As String)
        If _ColumnsCustomFilters.ContainsKey(ColumnName) Then
            _ColumnsCustomFilters.Remove(ColumnName)
            CalculateColumnsCustomRowFilter()
        End If
    End Sub

    ''' <summary>
    ''' The given instance replaces any earlier entry under ColumnName. Its conditions use the
    ''' filter's own PropertyName, not the key.
    ''' </summary>
    Public Sub SetColumnCustomFilter(ColumnName As String, filter As ColumnCustomFilter)
        If _ColumnsCustomFilters.ContainsKey(ColumnName) Then
            _ColumnsCustomFilters(ColumnName) = filter
        Else
            _ColumnsCustomFilters.Add(ColumnName, filter)
        End If
        CalculateColumnsCustomRowFilter()
    End Sub

    ''' <summary>
    ''' Each column's conditions are joined with AND. The event fires only if the combined text
    ''' changed.
    ''' </summary>
    Private Sub CalculateColumnsCustomRowFilter()
        Dim rf As String = String.Join(" AND ", _ColumnsCustomFilters.Values.Select(Function(cf) cf.RowFilter).ToArray)
        If rf <> _ColumnsCustomRowFilter Then
            _ColumnsCustomRowFilter = rf
            RaiseFilterChanged(RowFilterChangeSources.ColumnCustom)
        End If
    End Sub

    Public ReadOnly Property ColumnsCustomRowFilter As String
        Get
            Return _ColumnsCustomRowFilter
        End Get
    End Property
    Private _ColumnsCustomRowFilter As String

    Public Property ViewerRowFilter As String
        Get
            Return _ViewerRowFilter
        End Get
        Set(value As String)
            ' Assigning the same expression again raises nothing.
            If value <> _ViewerRowFilter Then
                _ViewerRowFilter = value
                RaiseFilterChanged(RowFilterChangeSources.Viewer)
            End If
        End Set
    End Property
    Private _ViewerRowFilter As String

    Public ReadOnly Property CompleteRowFilter As String
        Get
            Return _CompleteRowFilter
        End Get
    End Property
    Private _CompleteRowFilter As String

    ''' <summary>
    ''' Reads the cached combination, so it reflects the state as of the last RaiseFilterChanged.
    ''' </summary>
    Public Function HasFilter() As Boolean
        Return Not String.IsNullOrEmpty(_CompleteRowFilter)
    End Function

    ''' <summary>
    ''' Part order is search, values, custom, viewer expression, cross, cross selection, direct,
    ''' then viewer rows. Each part is wrapped in parentheses so an OR inside it cannot bind across
    ''' the AND. Example: search "A OR B" and custom "C" give "(A OR B) AND (C)".
    ''' </summary>
    Private Sub CalculateCompleteRowFilter()
        Dim rf As New Text.StringBuilder
        If _SearchRowFilter <> "" Then rf.Append("(" & _SearchRowFilter & ")")
        If _ColumnsValuesRowFilter <> "" Then
            If rf.Length > 0 Then rf.Append(" AND ")
            rf.Append("(" & _ColumnsValuesRowFilter & ")")
        End If
        If _ColumnsCustomRowFilter <> "" Then
            If rf.Length > 0 Then rf.Append(" AND ")
            rf.Append("(" & _ColumnsCustomRowFilter & ")")
        End If
        If _ViewerRowFilter <> "" Then
            If rf.Length > 0 Then rf.Append(" AND ")
            rf.Append("(" & _ViewerRowFilter & ")")
        End If
        ' These four parts are computed on read. Building the combined filter here can therefore
        ' call the viewer rows getter for the first time.
        For Each part In {ColumnsCrossRowFilter, ColumnsCrossSelectionRowFilter, DirectRowFilter, ViewerRowsRowFilter}
            If part = "" Then Continue For
            If rf.Length > 0 Then rf.Append(" AND ")
            rf.Append("(" & part & ")")
        Next
        _CompleteRowFilter = rf.ToString()
    End Sub

    ''' <summary>
    ''' Fields are cleared directly rather than through the setters, so only the single All event
    ''' below is raised.
    ''' </summary>
    Public Sub ResetAll()
        _SearchRowFilter = ""
        _ViewerRowFilter = ""
        _ColumnsValuesRowFilter = ""
        _ColumnsCustomRowFilter = ""
        _ColumnsValuesFilters.Clear()
        _ColumnsCustomFilters.Clear()
        _SearchValue = Nothing
        _CrossFilters.Clear()
        _CrossSelectionFilters.Clear()
        _DirectFilters.Clear()
        _ViewerRowsSignature = Nothing
        _ViewerRowsGetter = Nothing
        _ViewerRows = Nothing
        RaiseFilterChanged(RowFilterChangeSources.All)
    End Sub

    ''' <summary>
    ''' The combined filter must be rebuilt before the event, or handlers would read the previous
    ''' CompleteRowFilter.
    ''' </summary>
    Private Sub RaiseFilterChanged(source As RowFilterChangeSources)
        CalculateCompleteRowFilter()
        OnFilterChanged(New RowFilterChangeEventArgs(source))
    End Sub

    Protected Sub OnFilterChanged(ByVal e As RowFilterChangeEventArgs)
        RaiseEvent FilterChanged(Me, e)
    End Sub

    ''' <summary>
    ''' Only doubles single quotes; callers still wrap the result in quotes themselves.
    ''' </summary>
    Private Function SafeFilteringValue(value As String) As String
        Return value.Replace("'", "''")
    End Function

#Region " Search on the parent view "

    ''' <summary>
    ''' The text searched in every column of the parent view; Nothing when there is no search.
    ''' </summary>
    Public ReadOnly Property SearchValue As String
        Get
            Return _SearchValue
        End Get
    End Property
    Private _SearchValue As String

    ''' <summary>
    ''' The text is flattened to one line. If nothing remains, the search is cleared; otherwise
    ''' every column of the parent view is searched.
    ''' </summary>
    Public Sub SetSearchValue(value As String)
        value = CleanSearchText(value, True)
        If String.IsNullOrEmpty(value) Then
            ClearSearchValue()
            Return
        End If
        _SearchValue = value
        SetSearchRowFilter(ParentView.Columns.Cast(Of DataColumn).ToArray(), value)
    End Sub

    Public Sub ClearSearchValue()
        _SearchValue = Nothing
        ResetSearchRowFilter()
    End Sub

    ''' <summary>
    ''' The search text without control characters; with singleLine, line breaks and tabs become
    ''' spaces. Clean text comes back unchanged.
    ''' </summary>
    Public Shared Function CleanSearchText(text As String, singleLine As Boolean) As String
        ' Example with singleLine: "a", tab, "b", CR, LF becomes "a b  ", with each break turned
        ' into its own space.
        If text Is Nothing Then Return Nothing
        Dim sb As New Text.StringBuilder(text.Length)
        For Each c As Char In text
            If c = vbCr OrElse c = vbLf OrElse c = vbTab Then
                If singleLine Then sb.Append(" "c) Else sb.Append(c)
            ElseIf Not Char.IsControl(c) Then
                sb.Append(c)
            End If
        Next
        Return sb.ToString()
    End Function

#End Region

#Region " Cross filters from related views "

    ''' <summary>
    ''' Keyed by the source view's ViewId, so each source view has at most one filter of each kind,
    ''' and setting it again replaces the old one.
    ''' </summary>
    Private ReadOnly _CrossFilters As New Dictionary(Of Guid, ColumnCrossFilter)
    Private ReadOnly _CrossSelectionFilters As New Dictionary(Of Guid, ColumnCrossFilter)

    ''' <summary>
    ''' Keeps the rows whose targetColumn holds one of the values, for the filter of sourceView.
    ''' </summary>
    Public Sub SetColumnCrossFilter(sourceView As SensDataView, sourceColumn As String, targetColumn As String, values As IEnumerable(Of String))
        SetCross(_CrossFilters, sourceView, sourceColumn, targetColumn, values, RowFilterChangeSources.ColumnCross)
    End Sub

    Public Sub RemoveCrossFilter(sourceViewId As Guid)
        ' Removing an id with no entry raises nothing.
        If _CrossFilters.Remove(sourceViewId) Then RaiseFilterChanged(RowFilterChangeSources.ColumnCross)
    End Sub

    Public Function HasCrossFilter(sourceViewId As Guid) As Boolean
        Return _CrossFilters.ContainsKey(sourceViewId)
    End Function

    ''' <summary>
    ''' Same as SetColumnCrossFilter, for the selection of sourceView.
    ''' </summary>
    Public Sub SetColumnCrossSelectionFilter(sourceView As SensDataView, sourceColumn As String, targetColumn As String, values As IEnumerable(Of String))
        SetCross(_CrossSelectionFilters, sourceView, sourceColumn, targetColumn, values, RowFilterChangeSources.ColumnCrossSelection)
    End Sub

    Public Sub RemoveCrossSelectionFilter(sourceViewId As Guid)
        If _CrossSelectionFilters.Remove(sourceViewId) Then RaiseFilterChanged(RowFilterChangeSources.ColumnCrossSelection)
    End Sub

    ''' <summary>
    ''' A fresh filter replaces any previous one for the same view, and the event is raised even
    ''' when the values are unchanged.
    ''' </summary>
    Private Sub SetCross(filters As Dictionary(Of Guid, ColumnCrossFilter), sourceView As SensDataView, sourceColumn As String, targetColumn As String, values As IEnumerable(Of String), source As RowFilterChangeSources)
        Dim f As New ColumnCrossFilter(sourceView, sourceColumn, targetColumn)
        f.SetValues(values.ToArray())
        filters(sourceView.ViewId) = f
        RaiseFilterChanged(source)
    End Sub

    Public ReadOnly Property ColumnsCrossRowFilter As String
        Get
            ' Rebuilt on every read from the current cross filters.
            Return String.Join(" AND ", _CrossFilters.Values.Select(Function(f) CStr(f.RowFilter())))
        End Get
    End Property

    Public ReadOnly Property ColumnsCrossSelectionRowFilter As String
        Get
            Return String.Join(" AND ", _CrossSelectionFilters.Values.Select(Function(f) CStr(f.RowFilter())))
        End Get
    End Property

    ''' <summary>
    ''' True when the only filter of this builder is the cross filter from the view viewId.
    ''' </summary>
    Public Function IsSoleFilterSource(viewId As Guid) As Boolean
        ' Count = 1 together with ContainsKey means the one cross entry comes from viewId. Every
        ' other part, including viewer rows, must then be empty.
        Return _CrossFilters.Count = 1 AndAlso _CrossFilters.ContainsKey(viewId) AndAlso _CrossSelectionFilters.Count = 0 AndAlso
            _DirectFilters.Count = 0 AndAlso _ViewerRowsSignature Is Nothing AndAlso
            String.IsNullOrEmpty(_SearchRowFilter) AndAlso String.IsNullOrEmpty(_ColumnsValuesRowFilter) AndAlso
            String.IsNullOrEmpty(_ColumnsCustomRowFilter) AndAlso String.IsNullOrEmpty(_ViewerRowFilter)
    End Function

#End Region

#Region " Direct filters and viewer rows "

    Private ReadOnly _DirectFilters As New Dictionary(Of String, String)

    ''' <summary>
    ''' Sets a row filter expression under a name; reset removes the other direct filters first.
    ''' An empty expression removes the named filter.
    ''' </summary>
    Public Sub SetDirectFilter(name As String, filter As String, reset As Boolean)
        ' Clearing before the removal lets a reset with an empty expression drop every direct
        ' filter. The event is raised on every call.
        If reset Then _DirectFilters.Clear()
        If String.IsNullOrWhiteSpace(filter) Then
            _DirectFilters.Remove(name)
        Else
            _DirectFilters(name) = filter
        End If
        RaiseFilterChanged(RowFilterChangeSources.Direct)
    End Sub

    Public ReadOnly Property DirectRowFilter As String
        Get
            ' Example: {"A=1 OR B=2","C=3"} becomes "(A=1 OR B=2) AND (C=3)".
            Return String.Join(" AND ", _DirectFilters.Values.Select(Function(f) "(" & f & ")"))
        End Get
    End Property

    Private _ViewerRowsSignature As String
    Private _ViewerRowsGetter As Func(Of DataRow())
    Private _ViewerRows As DataRow()

    ''' <summary>
    ''' Restricts the view to the rows matched by the viewer selection. The rows are read from
    ''' getRows when first asked for; signature tells selections apart, and Nothing removes the
    ''' restriction.
    ''' </summary>
    Public Sub SetViewerRows(signature As String, getRows As Func(Of DataRow()))
        ' Cached rows are dropped so the next read calls the new getter. When there is no
        ' restriction before or after, nothing changes and no event is raised.
        _ViewerRowsGetter = If(signature Is Nothing, Nothing, getRows)
        _ViewerRows = Nothing
        If signature Is Nothing AndAlso _ViewerRowsSignature Is Nothing Then Return
        _ViewerRowsSignature = signature
        RaiseFilterChanged(RowFilterChangeSources.Viewer)
    End Sub

    ''' <summary>
    ''' The viewer rows as a row filter: a row is kept when the text of its cells, joined, is that of
    ''' one of the viewer rows. "" when none are set; FALSE, which keeps no row, when none matched.
    ''' </summary>
    Public ReadOnly Property ViewerRowsRowFilter As String
        Get
            ' The key expression converts each IConvertible column to text, with nulls as '', and
            ' joins them with '|'. It is compared against the same joined text of each viewer row.
            ' Example with Id and Name and rows (1,"Ann"), (2,"Bo"): the concatenated key IN
            ' ('1|Ann', '2|Bo'). The column set comes from the first row's table.
            If _ViewerRowsSignature Is Nothing Then Return ""
            Dim rows = GetViewerRows()
            If rows.IsNullOrEmpty Then Return "FALSE"
            Dim cols = rows(0).Table.Columns.Cast(Of DataColumn).Where(Function(c) GetType(IConvertible).IsAssignableFrom(c.DataType)).ToArray
            Dim key = String.Join(" + '|' + ", cols.Select(Function(c) "ISNULL(Convert(" & c.ColumnName.EscapeFilterColumn & ", 'System.String'), '')"))
            Return key & " IN (" & String.Join(", ", rows.Select(Function(r) "'" & String.Join("|", cols.Select(Function(c) Convert.ToString(r(c), r.Table.Locale))).EscapeFilterValue & "'")) & ")"
        End Get
    End Property

    ''' <summary>
    ''' The rows of the viewer restriction, or Nothing when there is none.
    ''' </summary>
    Public Function GetViewerRows() As DataRow()
        ' The getter is called at most once per SetViewerRows; its result is cached until
        ' SetViewerRows or ResetAll clears it.
        If _ViewerRows Is Nothing AndAlso _ViewerRowsGetter IsNot Nothing Then _ViewerRows = _ViewerRowsGetter()
        Return _ViewerRows
    End Function

#End Region

End Class

#If False Then ' Repeats of RowFilterChangedEventArgs and RowFilterChangeSource, which 017 holds in files of their own.
Public Class RowFilterChangedEventArgs
    Inherits EventArgs

    Public Sub New(filter As String, source As RowFilterChangeSource)
        _RowFilter = filter
        _ChangeSource = source
    End Sub

    Public ReadOnly Property RowFilter As String
        Get
            Return _RowFilter
        End Get
    End Property
    Private _RowFilter As String

    Public ReadOnly Property ChangeSource As RowFilterChangeSource
        Get
            Return _ChangeSource
        End Get
    End Property
    Private _ChangeSource As RowFilterChangeSource
End Class

''' <summary>
''' All is 15, the combination of the four flags 1, 2, 4 and 8.
''' </summary>
<Flags>
Public Enum RowFilterChangeSource
    Unknown = 0
    ColumnValues = 1
    Search = 2
    ColumnCustom = 4
    Viewer = 8
    All = 15
End Enum
#End If
End Namespace
