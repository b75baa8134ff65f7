Namespace DalbeTra.Api.Gui
''' <summary>
''' Asks to copy the style of Element onto the other elements of its board.
''' </summary>
Public Class ApplyGlobalElementStyleEventArgs
    Inherits EventArgs

    Public Sub New(element As BoardElement)
        Me.Element = element
    End Sub

    Public ReadOnly Property Element As BoardElement

End Class
End Namespace
