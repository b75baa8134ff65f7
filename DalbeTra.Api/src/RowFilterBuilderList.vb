' A binding list of RowFilterBuilder items that re-raises each item's FilterChanged event through
' its own FilterChanged event, passing along the original sender. The insert, replace, remove and
' clear overrides attach or detach the handler, so only items currently in the list stay
' subscribed.
Namespace DalbeTra.Api
Public Class RowFilterBuilderList
    Inherits RangeBindingList(Of RowFilterBuilder)
    Protected Overrides Sub ClearItems()

        ' The handlers must be removed before MyBase.ClearItems empties Items, because the old
        ' items cannot be reached afterwards.
        For Each filter As RowFilterBuilder In Me.Items
            RemoveHandler filter.FilterChanged, AddressOf OnFilterChanged
        Next
        MyBase.ClearItems()
    End Sub
    Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As RowFilterBuilder)
        MyBase.InsertItem(index, item)
        AddHandler item.FilterChanged, AddressOf OnFilterChanged
    End Sub
    Protected Overrides Sub RemoveItem(ByVal index As Integer)
        RemoveHandler Me.Items(index).FilterChanged, AddressOf OnFilterChanged
        MyBase.RemoveItem(index)
    End Sub
    Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As RowFilterBuilder)
        RemoveHandler Me.Items(index).FilterChanged, AddressOf OnFilterChanged
        MyBase.SetItem(index, item)
        AddHandler item.FilterChanged, AddressOf OnFilterChanged
    End Sub
    Public Event FilterChanged(ByVal sender As Object, ByVal e As RowFilterChangeEventArgs)
    Private Sub OnFilterChanged(ByVal sender As Object, ByVal e As RowFilterChangeEventArgs)
        RaiseEvent FilterChanged(sender, e)
    End Sub

End Class

End Namespace
