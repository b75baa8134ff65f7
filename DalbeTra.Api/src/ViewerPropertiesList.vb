' A sortable binding list of PropertyWrapper items kept unique by FullName: every list mutation
' goes through the overrides below, which keep a Hashtable index in step with the items.
Namespace DalbeTra.Api

Public Class ViewerPropertiesList
    Inherits SortBindingList(Of PropertyWrapper)

    Private _UnicityIndex As Hashtable

    Public Sub New()
        _UnicityIndex = New Hashtable()
    End Sub

    Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As PropertyWrapper)
        ' A duplicate FullName is dropped silently, so adding an existing name leaves the list
        ' unchanged; a Nothing FullName makes the Hashtable throw.
        If _UnicityIndex.ContainsKey(item.FullName) Then Return
        _UnicityIndex.Add(item.FullName, item)
        MyBase.InsertItem(index, item)
    End Sub

    Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As PropertyWrapper)
        Dim oldKey As String = Me.Item(index).FullName
        ' Replacing an item with one of the same FullName is allowed; only a clash with a
        ' different item throws.
        If _UnicityIndex.ContainsKey(item.FullName) AndAlso Not String.Equals(oldKey, item.FullName) Then
            Throw New ArgumentException("An item with the same FullName is already in the list.")
        End If
        _UnicityIndex.Remove(oldKey)
        _UnicityIndex.Add(item.FullName, item)
        MyBase.SetItem(index, item)
    End Sub

    Protected Overrides Sub RemoveItem(ByVal index As Integer)
        Dim key As String = Me.Item(index).FullName
        _UnicityIndex.Remove(key)
        MyBase.RemoveItem(index)
    End Sub

    Protected Overrides Sub ClearItems()
        _UnicityIndex.Clear()
        MyBase.ClearItems()
    End Sub

    Public Overloads Sub Sort(ByVal SortProperty As String, Optional ByVal direction As System.ComponentModel.ListSortDirection = ComponentModel.ListSortDirection.Ascending)
        MyBase.Sort(SortProperty, direction)
    End Sub

End Class
End Namespace
