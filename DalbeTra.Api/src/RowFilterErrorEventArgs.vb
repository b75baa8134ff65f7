' Wraps an exception as cancelable event data; handlers read Exception and may set Cancel.
Namespace DalbeTra.Api

    Public Class RowFilterErrorEventArgs
        Inherits System.ComponentModel.CancelEventArgs

        Public Sub New(ByVal Ex As Exception)
            _Exception = Ex
        End Sub

        Public ReadOnly Property Exception As Exception

    End Class

End Namespace
