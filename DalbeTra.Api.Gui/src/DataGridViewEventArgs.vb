' Immutable event payloads: a dragged column's name with its old and new indexes, and a shared row
' height, each set once in a constructor and read-only afterward.
Namespace DalbeTra.Api.Gui
Public Class GridViewColumnDragDroppedEventArgs
    Sub New(ByVal columnName As String, ByVal oldIndex As Integer, ByVal newIndex As Integer)
        _ColumnName = columnName
        _OldIndex = oldIndex
        _NewIndex = newIndex
    End Sub
    Public ReadOnly Property ColumnName As String

    Public ReadOnly Property OldIndex As Integer

    Public ReadOnly Property NewIndex As Integer
End Class

Public Class DataGridViewSharedRowHeightChangedEventArgs
    Inherits System.EventArgs
    Public ReadOnly Height As Integer
    Public Sub New(height As Integer)
        ' Me is needed because VB names are case-insensitive, so without it height would refer to
        ' the parameter rather than the field.
        Me.Height = height
    End Sub
End Class
End Namespace
