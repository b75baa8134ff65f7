' Defines a string-keyed bag of editing values, and event arguments that carry the name of a
' changed field.
Namespace DalbeTra.Api
Public Class EditingContext : Inherits Dictionary(Of String, Object)

End Class

Public Class EditingContextChangedEventArgs : Inherits EventArgs

    Public Sub New(FieldName As String)
        _FieldName = FieldName
    End Sub

    Public ReadOnly Property FieldName As String
End Class
End Namespace
