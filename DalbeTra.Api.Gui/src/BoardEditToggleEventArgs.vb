Namespace DalbeTra.Api.Gui
''' <summary>
''' Asks to edit a board: ForceEdit turns edit mode on rather than toggling it.
''' </summary>
Public Class BoardEditToggleEventArgs
    Inherits EventArgs

    Public Sub New(board As SensBoard, forceEdit As Boolean)
        Me.Board = board
        Me.ForceEdit = forceEdit
    End Sub

    Public ReadOnly Property Board As SensBoard
    Public ReadOnly Property ForceEdit As Boolean

End Class
End Namespace
