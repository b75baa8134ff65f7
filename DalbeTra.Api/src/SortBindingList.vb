Imports System.ComponentModel
Imports System.Reflection

Namespace DalbeTra.Api
''' <summary>
''' Binding list that sorts its items by a named property through PropertyComparer and, when
''' AutoSort is on, sorts again after additions, moves, resets or edits of the sort property.
''' </summary>
Public Class SortBindingList(Of T)
    Inherits RangeBindingList(Of T)

    Private _SortDirectionCore As ListSortDirection
    Private _SortPropertyCore As PropertyDescriptor
    Private _IsSortedCore As Boolean

    Private _IsSorting As Boolean = False
    Private _AutoSort As Boolean = False

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal list As IList(Of T))
        MyBase.New(list)
    End Sub

    ''' <summary>
    ''' Setting SortPropertyName here sorts at once, ascending; an unknown property name throws an
    ''' ArgumentException from Sort.
    ''' </summary>
    Public Sub New(ByVal SortProperty As String, ByVal auto As Boolean)
        MyBase.New()

        SortPropertyName = SortProperty
        AutoSort = auto
    End Sub

    Public Sub New(ByVal list As IList(Of T), ByVal SortProperty As String, ByVal auto As Boolean)
        MyBase.New(list)

        SortPropertyName = SortProperty
        AutoSort = auto
    End Sub

    Protected Overrides ReadOnly Property SupportsSortingCore As Boolean
        Get
            Return True
        End Get
    End Property

    Protected Overrides ReadOnly Property SortDirectionCore As ListSortDirection
        Get
            Return _SortDirectionCore
        End Get
    End Property

    Protected Overrides ReadOnly Property SortPropertyCore As PropertyDescriptor
        Get
            Return _SortPropertyCore
        End Get
    End Property

    Public Property SortPropertyName As String
        Get
            If SortPropertyCore IsNot Nothing Then Return SortPropertyCore.Name
            Return Nothing
        End Get
        Set(Value As String)
            ' Setting the current name again does nothing. A new name always sorts ascending, and
            ' Nothing or "" clears the sort state through Sort.
            If Value = SortPropertyName Then Exit Property
            Sort(Value, ListSortDirection.Ascending)
        End Set
    End Property

    Protected Overrides ReadOnly Property IsSortedCore As Boolean
        Get
            Return _IsSortedCore
        End Get
    End Property

    Protected Property AutoSort As Boolean
        Get
            Return _AutoSort
        End Get
        Set(ByVal s As Boolean)
            _AutoSort = s
            ' Turning AutoSort on sorts at once if the items are out of order; turning it off
            ' keeps the current order.
            If s = True Then ReapplySort()
        End Set
    End Property

    Protected Overrides Sub ApplySortCore(ByVal prop As PropertyDescriptor, ByVal direction As ListSortDirection)

        Try
            ' The flag makes OnListChanged ignore the Reset raised below, so the sort does not
            ' trigger itself again.
            _IsSorting = True

            Dim items As List(Of T) = TryCast(Me.Items, List(Of T))
            ' The items are reordered only when the inner list is a List(Of T); otherwise the list
            ' reports itself unsorted, but Reset is still raised.
            If items IsNot Nothing Then
                Dim pc As PropertyComparer(Of T) = New PropertyComparer(Of T)(prop.Name, direction)
                items.Sort(pc)
                _IsSortedCore = True
                _SortDirectionCore = direction
                _SortPropertyCore = prop
            Else
                _IsSortedCore = False
            End If

            OnListChanged(New ListChangedEventArgs(ListChangedType.Reset, -1))
        Finally
            _IsSorting = False
        End Try

    End Sub

    Protected Overrides Sub RemoveSortCore()
        _IsSortedCore = False
        ' The sort state is cleared, but the items keep their current order and no ListChanged
        ' event is raised.
        _SortPropertyCore = Nothing
        _SortDirectionCore = ListSortDirection.Ascending
    End Sub

    Protected Sub Sort(ByVal SortProperty As String,
                       Optional ByVal direction As ListSortDirection = ListSortDirection.Ascending)
        ' VB string equality treats Nothing as "", so both clear the sort.
        If SortProperty = "" Then
            RemoveSortCore()
            Exit Sub
        End If
        Dim prop As PropertyDescriptor = TypeDescriptor.GetProperties(GetType(T))(SortProperty)
        If (prop Is Nothing) Then
            Throw New ArgumentException(String.Format("Property '{0}' not found on type '{1}'.",
                                                      SortProperty, GetType(T).FullName))
        End If
        ApplySortCore(prop, direction)
    End Sub

    Protected Sub ClearSort()
        RemoveSortCore()
    End Sub

    Protected Overrides Sub OnListChanged(ByVal e As ListChangedEventArgs)
        ' Listeners are notified first; any re-sort then raises its own Reset.
        MyBase.OnListChanged(e)

        If Not AutoSort Then
            Exit Sub
        End If

        If _IsSorting Then Exit Sub

        Select Case e.ListChangedType
            Case ListChangedType.Reset
                ReapplySort()
            Case ListChangedType.ItemAdded
                ReapplySort()
            Case ListChangedType.ItemMoved
                ReapplySort()
            Case ListChangedType.ItemChanged
                ' Edits to other properties cannot change the order, so only a change to the sort
                ' property triggers a re-sort. Deletions are not handled, because removing items
                ' keeps the rest in order.
                If e.PropertyDescriptor IsNot Nothing AndAlso e.PropertyDescriptor.Name = SortPropertyName Then
                    ReapplySort()
                End If
                Exit Sub
        End Select

    End Sub

    Protected Sub ReapplySort()
        ' Checking first avoids a needless Reset event when the items are already in order.
        If NeedSorting() Then
            Sort(SortPropertyName, _SortDirectionCore)
        End If
    End Sub

    Protected Function NeedSorting()
        Dim pc As PropertyComparer(Of T) = New PropertyComparer(Of T)(SortPropertyName, _SortDirectionCore)
        ' Compares adjacent pairs and stops at the first one out of order: for 1, 3, 2 ascending,
        ' Compare(3, 2) > 0 gives True.
        For i As Integer = 0 To Me.Count - 2 Step 1
            Dim c As Integer = pc.Compare(Me.Items(i), Me.Items(i + 1))
            If c > 0 Then
                Return True
            End If
        Next
        Return False
    End Function

End Class

Public Class PropertyComparer(Of T)
    Implements IComparer(Of T)

    Private _Pinfo As PropertyInfo
    Private _Direction As ListSortDirection

    Public Sub New(ByVal SortProperty As String,
                   Optional ByVal SortDirection As ListSortDirection = ListSortDirection.Ascending)
        ' The property is looked up once, by reflection, as a public property of T, and matched by
        ' exact name.
        _Pinfo = GetType(T).GetProperty(SortProperty)
        _Direction = SortDirection
    End Sub

    Public Function Compare(x As T, y As T) As Integer Implements IComparer(Of T).Compare
        Dim x1 As Object = _Pinfo.GetValue(x, Nothing)
        Dim y1 As Object = _Pinfo.GetValue(y, Nothing)
        If _Direction = ListSortDirection.Ascending Then
            ' Comparer.Default compares through IComparable, with strings in the current culture,
            ' and places Nothing before any value; the descending case swaps the arguments instead
            ' of negating the result.
            Return System.Collections.Comparer.Default.Compare(x1, y1)
        End If
        Return System.Collections.Comparer.Default.Compare(y1, x1)
    End Function

End Class

End Namespace
