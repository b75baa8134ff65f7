' Keeps a list of SensDataView items bound to one SensDataSource parent. Inserting or replacing an
' item takes it out of its previous parent's DataViews, sets its parent to this list's Parent and
' subscribes to its PropertyChanged. Removing or clearing unsubscribes the item and sets its
' parent to Nothing. While an item is listed, any change to its Parent is set back to this list's
' Parent.
Imports System.ComponentModel

Namespace DalbeTra.Api
    Public Class SensDataViewsList
        Inherits SortBindingList(Of SensDataView)

        Public Sub New(parentSource As SensDataSource)
            Me.Parent = parentSource
        End Sub

        ''' <summary>
        ''' Le sens parent de cette collection
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Parent As SensDataSource

        Protected Overrides Sub InsertItem(index As Integer, item As SensDataView)
            ' The view is removed from its former parent's list first, so that it does not stay in
            ' two lists.
            If (item.Parent IsNot Nothing AndAlso item.Parent.DataViews.Contains(item)) Then item.Parent.DataViews.Remove(item)
            MonitorItem(item)
            MyBase.InsertItem(index, item)
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As SensDataView)
            Dim itm As SensDataView = Items(index)
            If (item.Parent IsNot Nothing AndAlso item.Parent IsNot Parent AndAlso item.Parent.DataViews.Contains(item)) Then item.Parent.DataViews.Remove(item)
            'On déconnecte du parent
            ReleaseItem(itm)
            MonitorItem(item)
            MyBase.SetItem(index, item)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            ReleaseItem(Items(index))
            MyBase.RemoveItem(index)
        End Sub

        Protected Overrides Sub ClearItems()
            ' Every listed item is released here, since clearing drops them all at once.
            For Each SDV In Me.Items : ReleaseItem(SDV) : Next
            MyBase.ClearItems()
        End Sub

        Private Sub MonitorItem(item As SensDataView)
            ' Releasing first drops any existing handler, so monitoring an item twice never
            ' subscribes twice.
            ReleaseItem(item)
            item.SetParent(Parent)
            AddHandler item.PropertyChanged, AddressOf OnItemParentChanged
        End Sub

        Private Sub ReleaseItem(item As SensDataView)
            RemoveHandler item.PropertyChanged, AddressOf OnItemParentChanged
            item.SetParent(Nothing)
        End Sub

        Private Sub OnItemParentChanged(sender As Object, e As PropertyChangedEventArgs)
            If e.PropertyName <> "Parent" Then Return
            Dim SDV As SensDataView = CType(sender, SensDataView)
            ' Setting a parent only when it differs stops the loop if SetParent raises another
            ' "Parent" change.
            If Not Object.Equals(SDV.Parent, Parent) Then SDV.SetParent(Parent)
        End Sub
    End Class
End Namespace
