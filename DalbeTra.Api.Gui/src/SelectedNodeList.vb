Imports System.Collections.ObjectModel

Namespace DalbeTra.Api.Gui
''' <summary>
''' The selected nodes of a multi-select tree; every change is reported with the nodes it added
''' or removed.
''' </summary>
Public Class SelectedNodeList
    Inherits Collection(Of TreeNode)

    Public Event SelectedNodeListChanged(sender As Object, e As SelectedNodeListChangedEventArgs)

    Private _SuspendEvents As Boolean

    Protected Overridable Sub OnSelectedNodeListChanged(e As SelectedNodeListChangedEventArgs)
        If Not _SuspendEvents Then RaiseEvent SelectedNodeListChanged(Me, e)
    End Sub

    Protected Overrides Sub InsertItem(index As Integer, item As TreeNode)
        MyBase.InsertItem(index, item)
        OnSelectedNodeListChanged(New SelectedNodeListChangedEventArgs({item}, NodeListChangeType.Added))
    End Sub

    Protected Overrides Sub RemoveItem(index As Integer)
        Dim item = Me(index)
        MyBase.RemoveItem(index)
        OnSelectedNodeListChanged(New SelectedNodeListChangedEventArgs({item}, NodeListChangeType.Removed))
    End Sub

    Protected Overrides Sub SetItem(index As Integer, item As TreeNode)
        Dim old = Me(index)
        MyBase.SetItem(index, item)
        OnSelectedNodeListChanged(New SelectedNodeListChangedEventArgs({old}, NodeListChangeType.Removed))
        OnSelectedNodeListChanged(New SelectedNodeListChangedEventArgs({item}, NodeListChangeType.Added))
    End Sub

    Protected Overrides Sub ClearItems()
        Dim removed = Me.ToArray()
        MyBase.ClearItems()
        OnSelectedNodeListChanged(New SelectedNodeListChangedEventArgs(removed, NodeListChangeType.Removed))
    End Sub

    ''' <summary>
    ''' Adds the nodes and reports them in one change, or not at all when suspendEvents is set.
    ''' </summary>
    Public Sub AddRange(nodes As IEnumerable(Of TreeNode), suspendEvents As Boolean)
        Dim added = nodes.ToArray()
        Try
            _SuspendEvents = True
            For Each node In added
                Add(node)
            Next
        Finally
            _SuspendEvents = False
        End Try
        If Not suspendEvents Then OnSelectedNodeListChanged(New SelectedNodeListChangedEventArgs(added, NodeListChangeType.Added))
    End Sub

End Class
End Namespace
