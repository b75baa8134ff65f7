Imports System.ComponentModel

Namespace DalbeTra.Api

''' <summary>
''' Keeps each column's DisplayIndex equal to its list position, and freezes every column up to the
''' last frozen one.
''' </summary>
Public Class SensLayoutColumnsList
    Inherits SortBindingList(Of SensLayoutColumn)

    ''' <summary>
    ''' Set while SyncDisplayIndexes writes DisplayIndex, so any change events from those writes
    ''' pass straight through OnListChanged without moving columns or renumbering again.
    ''' </summary>
    Private _IsSynchronizingIndexes As Boolean = False

    Public Sub New()
        MyBase.New("DisplayIndex", True)
    End Sub

    Private Sub SyncFrozenState()
        ' Highest DisplayIndex among frozen columns, or -1 when none is frozen so the loop does
        ' nothing; e.g. frozen columns at 0 and 2 also freeze column 1.
        Dim lastFrozenIndex As Integer = CInt(Me.Items.Max(Function(c As SensLayoutColumn) IIf(c.Frozen, c.DisplayIndex, -1)))
        For i As Integer = 0 To lastFrozenIndex
            Me.Items(i).Frozen = True
        Next
    End Sub

    Private Sub SyncDisplayIndexes()
        Try
            _IsSynchronizingIndexes = True
            For i As Integer = 0 To Me.Count - 1
                Me.Items(i).DisplayIndex = i
            Next
        Finally
            _IsSynchronizingIndexes = False
        End Try
    End Sub

    Protected Overrides Sub OnListChanged(ByVal e As ListChangedEventArgs)
        If _IsSynchronizingIndexes Then
            MyBase.OnListChanged(e)
        Else
            If e.ListChangedType = ListChangedType.ItemChanged AndAlso e.PropertyDescriptor IsNot Nothing Then
                ' An edited DisplayIndex becomes a physical move of the item at e.OldIndex to the
                ' new value, after which positions are renumbered.
                If e.PropertyDescriptor.Name = "DisplayIndex" Then
                    Dim column As SensLayoutColumn = Me.Items(e.OldIndex)
                    MoveColumn(e.OldIndex, column.DisplayIndex)
                End If
            End If
            MyBase.OnListChanged(e)
            ' Renumbers after every change; e.g. removing the column at 1 from 0,1,2 leaves 0,2,
            ' which becomes 0,1.
            SyncDisplayIndexes()
        End If
    End Sub

    Public Sub MoveColumn(ByVal fromIndex As Integer, ByVal toIndex As Integer)
        Dim column As SensLayoutColumn = Me.Items(fromIndex)
        Me.Remove(column)
        Me.Insert(toIndex, column)
    End Sub

    ''' <summary>
    ''' This also runs for inserts made by MoveColumn, so a moved column gets its target index and
    ''' frozen state is propagated again.
    ''' </summary>
    Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As SensLayoutColumn)
        item.DisplayIndex = index
        MyBase.InsertItem(index, item)
        SyncFrozenState()
    End Sub

End Class

End Namespace
