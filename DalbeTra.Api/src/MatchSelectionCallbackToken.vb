' Holds a callback that SelectionComplete invokes at most once, then clears; IsCompleted is true
' once cleared or when constructed with Nothing.
Namespace DalbeTra.Api
Public NotInheritable Class MatchSelectionCallbackToken

    Public Sub New(ByVal callback As Action)
        _CallBack = callback
    End Sub

    Private _CallBack As Action

    Public Sub SelectionComplete()
        If _CallBack IsNot Nothing Then _CallBack.Invoke()
        _CallBack = Nothing
    End Sub

    Public Function IsCompleted() As Boolean
        Return _CallBack Is Nothing
    End Function

End Class
End Namespace
