' Presents a subset of a parent BindingList and mirrors later inserts, replacements, removals and
' clears into that parent. Each local position is mapped to the parent by finding the local item
' there with IndexOf. The parent is changed before the local list.
Imports System.ComponentModel

Namespace DalbeTra.Api.Gui
    Public Class FilteredBindingListWrapper(Of T)
        Inherits BindingList(Of T)

#Region "Members"
        Private _ParentList As BindingList(Of T)
#End Region

        Public Sub New(ByVal SubList As IEnumerable(Of T), ByVal ParentList As BindingList(Of T))
            For Each item As T In SubList
                AddBaseItem(item)
            Next
            _ParentList = ParentList
        End Sub

        ''' <summary>
        ''' Calls the base insert directly, so the constructor's initial items are not added to the
        ''' parent again.
        ''' </summary>
        Private Sub AddBaseItem(ByVal item As T)
            MyBase.InsertItem(Me.Items.Count, item)
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As T)
            ' An empty subset has no item to anchor on, so the new item goes to the front of the
            ' parent.
            If Me.Items.Count = 0 Then
                _ParentList.Insert(0, item)
            Else
                ' With 3 items and index 3, the item goes just after local item 2's parent
                ' position.
                If index = Me.Items.Count Then
                    _ParentList.Insert(GetParentListIndex(index - 1) + 1, item)
                Else
                    _ParentList.Insert(GetParentListIndex(index), item)
                End If
            End If
            MyBase.InsertItem(index, item)
        End Sub

        Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As T)
            _ParentList(GetParentListIndex(index)) = item
            MyBase.SetItem(index, item)
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Dim parentIndex As Integer = GetParentListIndex(index)
            _ParentList.RemoveAt(parentIndex)
            MyBase.RemoveItem(index)
        End Sub

        Protected Overrides Sub ClearItems()
            Dim indices As New List(Of Integer)
            For i As Integer = 0 To Me.Items.Count - 1
                indices.Add(GetParentListIndex(i))
            Next
            indices.Reverse()
            For Each index As Integer In indices
                _ParentList.RemoveAt(index)
            Next
            MyBase.ClearItems()
        End Sub

        ''' <summary>
        ''' IndexOf finds the first equal item, so duplicates map to their first parent occurrence.
        ''' </summary>
        Private Function GetParentListIndex(ByVal index As Integer)
            Return _ParentList.IndexOf(MyBase.Item(index))
        End Function

    End Class
End Namespace
