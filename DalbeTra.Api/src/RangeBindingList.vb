Imports System.ComponentModel

Namespace DalbeTra.Api

Public Class RangeBindingList(Of T)
    Inherits BindingList(Of T)

    Public Sub New(ByVal list As System.Collections.Generic.IList(Of T))
        MyBase.New(list)
    End Sub

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Events are turned off only when asked and only if they are currently on. The flag remembers
    ''' this, so Finally turns them back on and raises one Reset instead of one change per item,
    ''' even if enumeration throws. If events were already off, they stay off and no Reset is
    ''' raised.
    ''' </summary>
    Public Sub AddRange(ByVal newItems As IEnumerable(Of T), ByVal suspendEvents As Boolean)
        Dim isNotifyCurrentlySuspended As Boolean = False
        Try
            If suspendEvents And Me.RaiseListChangedEvents Then
                isNotifyCurrentlySuspended = True
                Me.RaiseListChangedEvents = False
            End If

            For Each item As T In newItems
                Me.Add(item)
            Next

        Finally
            If isNotifyCurrentlySuspended Then
                Me.RaiseListChangedEvents = True
                OnListChanged(New System.ComponentModel.ListChangedEventArgs(ListChangedType.Reset, -1))
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Works on the inner Items so Remove and Insert raise no per-item events, then raises one
    ''' Reset and restores the previous notify setting. An item already at Index returns before the
    ''' range check. An item not in the list gets OldIndex -1 and is simply inserted at Index.
    ''' </summary>
    Public Sub Move(ByVal item As T, ByVal Index As Integer)
        Dim OldIndex As Integer = Items.IndexOf(item)
        If OldIndex = Index Then Exit Sub
        If Index < 0 OrElse Index >= Items.Count Then
            Throw New ArgumentOutOfRangeException("Index", Index, "The index is outside the list.")
        End If
        Dim oldNotifyValue As Boolean = Me.RaiseListChangedEvents
        Try
            Me.RaiseListChangedEvents = False
            Items.Remove(item)
            Items.Insert(Index, item)
            OnListChanged(New System.ComponentModel.ListChangedEventArgs(ListChangedType.Reset, Index, OldIndex))
        Finally
            Me.RaiseListChangedEvents = oldNotifyValue
        End Try
    End Sub

End Class

End Namespace
