' Holds three horizontal positions, Left, TextLeft and Right, that shift together, for example
' Left 10, Right 40 offset by 5 gives 15 and 45 with width still 30. It also defines the event
' arguments that carry an Actionable.
Namespace DalbeTra.Api.Gui
Public Class DataGridViewActionBand

    Public Left, Right, TextLeft As Integer
    Public Sub New()
        Left = 0
        Right = 0
        TextLeft = 0
    End Sub
    Public Sub Offset(ByVal offset As Integer)
        Left += offset
        Right += offset
        TextLeft += offset
    End Sub
    Public Function GetWidth() As Integer
        Return Right - Left
    End Function

    Public Overrides Function ToString() As String
        ' The output order is Left, TextLeft, Right, not field order.
        Return String.Format("{0}, {1}, {2}", Left, TextLeft, Right)
    End Function
End Class

Public Class DataGridViewActionEventArgs
    Inherits EventArgs
    Public ReadOnly Action As Actionable

    Public Sub New(ByVal action As Actionable)
        Me.Action = action
    End Sub

End Class
End Namespace
