Namespace DalbeTra.Api
''' <summary>
''' Gives information about a change in connection state.
''' </summary>
Public Class ConnectionStateChangedEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' Friend, so only code in this assembly can create these arguments.
    ''' </summary>
    Friend Sub New(ByVal connection As SensConnection)
        Me.Connection = connection
    End Sub

    ''' <summary>
    ''' The connection that generated the event.
    ''' </summary>
    Public ReadOnly Property Connection() As SensConnection

End Class
End Namespace
