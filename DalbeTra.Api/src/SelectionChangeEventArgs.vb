' Event data carrying only a new Guid, which the constructor creates for each instance.
Namespace DalbeTra.Api

    Public Class SelectionChangeEventArgs
        Inherits EventArgs
        Public ReadOnly ChangeId As Guid

        Public Sub New()
            Me.ChangeId = Guid.NewGuid
        End Sub
    End Class


End Namespace
