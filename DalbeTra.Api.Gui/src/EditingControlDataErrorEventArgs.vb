' Event data carrying a read-only error message, used by IEditingControl.DataErrorChanged.
Namespace DalbeTra.Api.Gui
Public Class EditingControlDataErrorEventArgs
    Inherits EventArgs
    Public ReadOnly Message As String

    Public Sub New(ByVal msg As String)
        Message = msg
    End Sub

End Class
End Namespace
