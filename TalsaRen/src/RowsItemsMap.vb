Imports System.Globalization
Imports Autodesk.Navisworks.Api
Imports Autodesk.Navisworks.Api.ComApi
Imports Autodesk.Navisworks.Api.Interop.ComApi
Imports DalbeTra.Api

''' <summary>
''' Links the rows of a view to the model items through the conditions of an IDMatch: a row and an
''' item match when, condition by condition (joined by each condition's AND/OR junction), the item
''' has the condition's model property with the value of the row's column. The model items are
''' indexed once, by value key (PropertyWrapper.CreateValueKey), until ClearIndexes; the rows are
''' indexed again whenever the view is refreshed.
''' </summary>
Public Class RowsItemsMap

    Public Sub New(view As SensDataView, match As IDMatch)
        _View = view
        Me.Match = match
    End Sub

    Public ReadOnly Property Match As IDMatch
    Private ReadOnly _View As SensDataView

    Private ReadOnly _Items As New ViewerItemIndex
    ''' <summary>Tree path of each indexed item, and its value keys per condition.</summary>
    Private _ItemKeys As Dictionary(Of String, List(Of String)())
    Private _ItemsByKey As Dictionary(Of String, List(Of String))
    Private _RowsByKey As Dictionary(Of String, List(Of DataRow))
    Private _RowsTable As DataTable
    Private _RowsDate As Date

    Private ReadOnly Property View As SensDataView
        Get
            Return If(Match.View, _View)
        End Get
    End Property

    Private ReadOnly Property Conditions As List(Of IDMatchCondition)
        Get
            Return Match.Conditions.Where(Function(c) c.IsComplete()).ToList()
        End Get
    End Property

    Public Sub ClearIndexes()
        _Items.Clear()
        _ItemKeys = Nothing
        _ItemsByKey = Nothing
        _RowsByKey = Nothing
    End Sub

#Region "Indexes"

    Private Shared Function ValueText(value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return Nothing
        Return Convert.ToString(value, CultureInfo.InvariantCulture)
    End Function

    Private Sub IndexItems()
        If _ItemKeys IsNot Nothing Then Return
        Dim comparer = View.GetStringEqualityComparer()
        _ItemKeys = New Dictionary(Of String, List(Of String)())
        _ItemsByKey = New Dictionary(Of String, List(Of String))(comparer)
        Dim viewer = DirectCast(Match.Viewer, NavisworksDalbeTraViewer)
        Dim conds = Conditions
        For Each item In Application.ActiveDocument.Models.RootItemDescendantsAndSelf
            Dim path = ComApiBridge.ToInwOaPath(item)
            Dim keys = conds.Select(Function(c) (If(viewer.GetPropertyXValues(c.ModelProperty, path, False), {})).
                                        Select(AddressOf ValueText).Where(Function(v) v IsNot Nothing).
                                        Select(Function(v) c.ModelProperty.CreateValueKey(v)).ToList()).ToArray()
            If keys.All(Function(k) k.Count = 0) Then Continue For
            Dim tp = _Items.Add(path)
            _ItemKeys(tp) = keys
            For Each key In keys.SelectMany(Function(k) k)
                If Not _ItemsByKey.ContainsKey(key) Then _ItemsByKey(key) = New List(Of String)
                _ItemsByKey(key).Add(tp)
            Next
        Next
    End Sub

    Private Sub IndexRows()
        If _RowsByKey IsNot Nothing AndAlso _RowsTable Is View.Table AndAlso _RowsDate = View.RefreshDate Then Return
        _RowsByKey = New Dictionary(Of String, List(Of DataRow))(View.GetStringEqualityComparer())
        _RowsTable = View.Table
        _RowsDate = View.RefreshDate
        For Each row In View.AllRecords
            For Each c In Conditions
                Dim v = ValueText(row(c.SourcePropertyName))
                If v Is Nothing Then Continue For
                Dim key = c.ModelProperty.CreateValueKey(v)
                If Not _RowsByKey.ContainsKey(key) Then _RowsByKey(key) = New List(Of DataRow)
                If Not _RowsByKey(key).Contains(row) Then _RowsByKey(key).Add(row)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Folds the matches of each condition with its junction; the first condition starts the set.
    ''' </summary>
    Private Function Combine(Of T)(matchesOf As Func(Of Integer, IEnumerable(Of T))) As HashSet(Of T)
        Dim result As HashSet(Of T) = Nothing
        Dim conds = Conditions
        For i = 0 To conds.Count - 1
            Dim found = matchesOf(i)
            If result Is Nothing Then
                result = New HashSet(Of T)(found)
            ElseIf conds(i).Junction = IDMatchCondition.JUNCTION_AND Then
                result.IntersectWith(found)
            Else
                result.UnionWith(found)
            End If
        Next
        Return If(result, New HashSet(Of T))
    End Function

    Private Function ItemsOfRow(row As DataRow) As HashSet(Of String)
        Dim conds = Conditions
        Return Combine(Of String)(Function(i)
                                      Dim v = ValueText(row(conds(i).SourcePropertyName))
                                      Dim found As List(Of String) = Nothing
                                      If v IsNot Nothing AndAlso _ItemsByKey.TryGetValue(conds(i).ModelProperty.CreateValueKey(v), found) Then Return found
                                      Return New String() {}
                                  End Function)
    End Function

    ''' <summary>
    ''' The keys of the item for the condition; with inherit, those of the nearest ancestor that
    ''' has some when the item has none.
    ''' </summary>
    Private Function KeysOfItem(treePath As String, condition As Integer, inherit As Boolean) As List(Of String)
        Dim keys As List(Of String)() = Nothing
        If _ItemKeys.TryGetValue(treePath, keys) AndAlso keys(condition).Count > 0 Then Return keys(condition)
        Dim cut = treePath.LastIndexOf("\"c)
        If inherit AndAlso cut > 0 Then Return KeysOfItem(treePath.Substring(0, cut), condition, True)
        Return New List(Of String)
    End Function

    Private Function RowsOfItem(treePath As String, inherit As Boolean) As HashSet(Of DataRow)
        Return Combine(Of DataRow)(Function(i) KeysOfItem(treePath, i, inherit).SelectMany(
                                       Function(k) If(_RowsByKey.ContainsKey(k), _RowsByKey(k), New List(Of DataRow))))
    End Function

#End Region

#Region "Queries"

    ''' <summary>
    ''' The items matched by the rows, within the filter's items when one is given.
    ''' </summary>
    Public Function GetItems(rows As IEnumerable(Of DataRow), filter As InwOpSelection2) As List(Of InwOaPath3)
        IndexItems()
        Dim allowed As HashSet(Of String) = Nothing
        If filter IsNot Nothing Then allowed = New HashSet(Of String)(filter.Paths().Select(Function(p) Utilities.TreePath(p)))
        Dim found As New List(Of String)
        For Each row In rows
            found.AddRange(ItemsOfRow(row).Where(Function(tp) allowed Is Nothing OrElse allowed.Contains(tp)))
        Next
        Return found.Distinct().Select(Function(tp) _Items(tp)).ToList()
    End Function

    ''' <summary>
    ''' Every item that has a value for the match, or only those in (or below) the current selection.
    ''' </summary>
    Public Function GetIndexedItems(selectionOnly As Boolean) As InwOpSelection2
        IndexItems()
        If Not selectionOnly Then Return _Items.AsSelection()
        Dim selected As New HashSet(Of String)(Application.ActiveDocument.CurrentSelection.SelectedItems.DescendantsAndSelf.Select(Function(i) Utilities.TreePath(i)))
        Return Utilities.ToInwOpSelection(_ItemKeys.Keys.Where(Function(tp) selected.Contains(tp)).Select(Function(tp) _Items(tp)))
    End Function

    ''' <summary>
    ''' The rows matched by the item; inherit takes the ancestors' values where the item has none,
    ''' descendants adds the rows of the items below it.
    ''' </summary>
    Public Function GetRows(path As InwOaPath3, inherit As Boolean, descendants As Boolean) As List(Of DataRow)
        IndexItems()
        IndexRows()
        Dim tp = Utilities.TreePath(path)
        Dim result = RowsOfItem(tp, inherit)
        If descendants Then
            For Each child In _ItemKeys.Keys.Where(Function(k) k.StartsWith(tp & "\"))
                result.UnionWith(RowsOfItem(child, inherit))
            Next
        End If
        Return View.AllRecords.Where(Function(r) result.Contains(r)).ToList()
    End Function

    Public Function GetRows(selection As InwOpSelection2, inherit As Boolean, descendants As Boolean) As List(Of DataRow)
        Dim result As New HashSet(Of DataRow)
        For Each path As InwOaPath3 In selection.Paths()
            result.UnionWith(GetRows(path, inherit, descendants))
        Next
        Return View.AllRecords.Where(Function(r) result.Contains(r)).ToList()
    End Function

    ''' <summary>
    ''' The rows that match no item.
    ''' </summary>
    Public Function GetOrphanRows() As DataRow()
        IndexItems()
        Return View.AllRecords.Where(Function(r) ItemsOfRow(r).Count = 0).ToArray()
    End Function

    Public Function GetStatistics() As List(Of KeyValuePair(Of String, String))
        IndexItems()
        Return New List(Of KeyValuePair(Of String, String)) From {
            New KeyValuePair(Of String, String)("Indexed items", _Items.Count.ToString()),
            New KeyValuePair(Of String, String)("View rows", View.AllRecords.Count().ToString()),
            New KeyValuePair(Of String, String)("Orphan rows", GetOrphanRows().Length.ToString())}
    End Function

#End Region

End Class
