' Keeps a board's element list in step with the board and with the data views its elements use.
' Every insert, replace, remove or clear reassigns the element's board through SetBoard and
' updates a map from each view to the data elements that reference it. The list subscribes to a
' view's DataLoadedChanged and ViewRefreshed events only while at least one element references
' that view. DataLoaded is true when any referenced view has loaded data, and ItemChanged
' notifications re-register an element whose view changed.
Namespace DalbeTra.Api
''' <summary>
''' A special strongly-typed BindingList for storing BoardElements that redirect to their owner board.
''' </summary>
Public Class BoardElementsList
    Inherits RangeBindingList(Of BoardElement)

    Private _Board As SensBoard
    ''' <summary>
    ''' Each key is a distinct view, and its list holds the elements using it, without duplicates; a
    ''' key exists only while its list is non-empty, and handlers stay attached exactly while the
    ''' key exists.
    ''' </summary>
    Private _ViewReferences As New Dictionary(Of SensDataView, List(Of BoardElement))
    ''' <summary>
    ''' Last value computed by CheckDataLoaded, compared against so DataLoadedChanged fires only on
    ''' a real change.
    ''' </summary>
    Private _DataLoaded As Boolean = False

    Public Sub New(ByVal Board As SensBoard)
        MyBase.New()
        _Board = Board
    End Sub

    Protected Overrides Sub ClearItems()
        'Before the elements are Cleared, we make sure they don't target any board and remove their view references
        For Each bel As BoardElement In Me.Items
            RemoveViewReference(bel)
            bel.SetBoard(Nothing)
        Next
        MyBase.ClearItems()
    End Sub

    Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As BoardElement)
        ' An element lives in one list at a time, so it is first taken out of its current board's
        ' list.
        If item.Board IsNot Nothing AndAlso item.Board.Elements.Contains(item) Then
            ' When moving within this list from an earlier position, the removal shifts later
            ' items down one; e.g. in [A,B,C,D], inserting B at 3 removes B, leaving D at 2, so
            ' inserting at 2 gives [A,C,B,D].
            If item.Board.Elements Is Me AndAlso Me.IndexOf(item) < index Then index -= 1
            item.Board.Elements.Remove(item)
        End If
        item.SetBoard(_Board)
        MyBase.InsertItem(index, item)
        AddViewReference(item)
    End Sub

    Protected Overrides Sub RemoveItem(ByVal index As Integer)
        ' The outgoing element is detached while Items(index) still refers to it.
        Me.Items(index).SetBoard(Nothing)
        RemoveViewReference(Me.Items(index))
        MyBase.RemoveItem(index)
    End Sub


    Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As BoardElement)
        'When an element is changing, we break the binding with the current board
        'and create a new binding with the new board
        If item.Board IsNot Nothing AndAlso item.Board.Elements IsNot Me AndAlso item.Board.Elements.Contains(item) Then
            item.Board.Elements.Remove(item)
        End If
        ' The element being replaced loses its board and view reference before the new one takes
        ' its slot.
        Me.Items(index).SetBoard(Nothing)
        RemoveViewReference(Me.Items(index))
        item.SetBoard(_Board)
        MyBase.SetItem(index, item)
        AddViewReference(item)
    End Sub

    Private Sub AddViewReference(ByVal Elt As BoardElement)
        If Not Elt.IsDataElement Then Return
        Dim View As SensDataView = CType(Elt, BoardDataElement).View
        If View IsNot Nothing Then
            ' A repeat reference only joins the list; a first reference attaches handlers and
            ' re-evaluates DataLoaded, since an already loaded view now counts.
            If _ViewReferences.ContainsKey(View) Then
                If Not _ViewReferences(View).Contains(Elt) Then
                    _ViewReferences(View).Add(Elt)
                End If
            Else
                _ViewReferences.Add(View, New List(Of BoardElement)({Elt}))
                AddHandler View.DataLoadedChanged, AddressOf OnViewDataLoadedChanged
                AddHandler View.ViewRefreshed, AddressOf OnViewRefreshed
                CheckDataLoaded(View)
            End If
        End If
    End Sub

    Private Sub RemoveViewReference(ByVal Elt As BoardElement)
        If Not Elt.IsDataElement Then Return
        Dim View As SensDataView = CType(Elt, BoardDataElement).View
        If View IsNot Nothing AndAlso _ViewReferences.ContainsKey(View) Then
            Dim Refs As List(Of BoardElement) = _ViewReferences(View)
            ' The sole remaining reference drops the whole view, detaching handlers, and
            ' DataLoaded is recomputed without it.
            If Refs.Count = 1 AndAlso Object.Equals(Refs(0), Elt) Then
                RemoveHandler View.DataLoadedChanged, AddressOf OnViewDataLoadedChanged
                RemoveHandler View.ViewRefreshed, AddressOf OnViewRefreshed
                _ViewReferences.Remove(View)
                CheckDataLoaded(View)
            Else
                If Refs.Contains(Elt) Then
                    Refs.Remove(Elt)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles an element whose View changed in place; the old view is found by searching the map,
    ''' because the element already reports the new one.
    ''' </summary>
    Private Sub UpdateViewReference(ByVal elt As BoardElement)
        If Not elt.IsDataElement Then Return
        Dim View As SensDataView = CType(elt, BoardDataElement).View
        ' When no entry lists the element, FirstOrDefault yields a pair whose Key is Nothing.
        Dim kvp As KeyValuePair(Of SensDataView, List(Of BoardElement)) = _ViewReferences.Where(Function(r) r.Value.Contains(elt)).FirstOrDefault
        If kvp.Key IsNot Nothing Then
            If Object.Equals(kvp.Key, View) Then
                Return 'No changes : nothing to do
            Else
                If kvp.Value.Count = 1 Then
                    RemoveHandler kvp.Key.DataLoadedChanged, AddressOf OnViewDataLoadedChanged
                    RemoveHandler kvp.Key.ViewRefreshed, AddressOf OnViewRefreshed
                    _ViewReferences.Remove(kvp.Key)
                    CheckDataLoaded(kvp.Key)
                Else
                    kvp.Value.Remove(elt)
                End If
            End If
        End If
        If View IsNot Nothing Then
            'In the case of a change, we need to register the new View
            AddViewReference(elt)
        End If
    End Sub

    Protected Overrides Sub OnListChanged(e As System.ComponentModel.ListChangedEventArgs)
        MyBase.OnListChanged(e)
        ' The base notification goes out first; only ItemChanged can mean a changed view on an
        ' element that stays in the list.
        If e.ListChangedType = System.ComponentModel.ListChangedType.ItemChanged Then
            UpdateViewReference(Me.Items(e.NewIndex))
        End If
    End Sub


    Public ReadOnly Property DataLoaded As Boolean
        Get
            Return _DataLoaded
        End Get
    End Property

    Public Event DataLoadedChanged(ByVal sender As Object, ByVal e As EventArgs)

    Private Sub OnViewDataLoadedChanged(ByVal sender As Object, ByVal e As EventArgs)
        CheckDataLoaded(CType(sender, SensDataView))
    End Sub

    Private Sub CheckDataLoaded(ByVal trigger As SensDataView)
        ' With no referenced views this is False.
        Dim AreDataLoaded As Boolean = _ViewReferences.Keys.Any(Function(v) v.DataLoaded)
        If Not Object.Equals(AreDataLoaded, _DataLoaded) Then
            _DataLoaded = AreDataLoaded
            ' The sender is the view that triggered the recomputation, not this list.
            RaiseEvent DataLoadedChanged(trigger, EventArgs.Empty)
        End If
    End Sub

    Public Function GetViews(ByVal loadedOnly As Boolean) As List(Of SensDataView)
        ' With loadedOnly False every referenced view is returned; a new list is built on each
        ' call.
        Return _ViewReferences.Keys.Where(Function(v) Not loadedOnly OrElse v.DataLoaded).ToList
    End Function

    Public Event ViewRefreshed(ByVal sender As Object, ByVal e As SensDataViewRefreshEventArgs)

    Private Sub OnViewRefreshed(sender As Object, e As SensDataViewRefreshEventArgs)
        ' The originating view stays the sender.
        RaiseEvent ViewRefreshed(sender, e)
    End Sub
End Class
End Namespace
