' Abstract viewer layer that tracks a selection count, derives HasSelection from it, and raises
' SelectionChanged with a fresh change id whenever the count changes.
Namespace DalbeTra.Api
Public MustInherit Class DalbeTraSelectionViewer
    Inherits DalbeTraViewer

    Public ReadOnly Property SelectionCount As Integer
        Get
            Return _SelectionCount
        End Get
    End Property
    Protected Function SetSelectionCount(value As Integer) As Boolean
        ' Computed before the store: going from 0 to 3 flips HasSelection and raises its change,
        ' while 3 to 5 does not.
        Dim changed As Boolean = (Not Me.HasSelection = (value > 0))
        If Me.SetUnlockedProperty(_SelectionCount, value, "SelectionCount") Then
            If changed Then OnPropertyChanged("HasSelection")
            ' Raised on every reported count change, even when HasSelection stays the same.
            OnSelectionChanged(New ViewerSelectionChangedEventArgs())
            Return True
        Else
            Return False
        End If
    End Function
    Private _SelectionCount As Integer

    Public ReadOnly Property HasSelection As Boolean
        Get
            Return _SelectionCount > 0
        End Get
    End Property


    Public Event SelectionChanged(sender As Object, e As ViewerSelectionChangedEventArgs)
    Protected Overridable Sub OnSelectionChanged(e As ViewerSelectionChangedEventArgs)
        RaiseEvent SelectionChanged(Me, e)
    End Sub

End Class

Public Class ViewerSelectionChangedEventArgs
    Inherits EventArgs

    Public ReadOnly ChangeId As Guid
    Public Sub New()
        ' A new Guid for each event lets handlers tell separate changes apart.
        ChangeId = Guid.NewGuid()
    End Sub
End Class
End Namespace
