' Orders pivoted columns by their sorting keys, which are built from the field set given to the
' constructor. The keys are then compared by a NumberedStringComparer. IgnoreCase forwards its
' value to that inner comparer.
Namespace DalbeTra.Api
Public Class PivotedColumnComparer
    Inherits Comparer(Of PivotedColumn)

    Private _Comparer As New NumberedStringComparer()
    Private _IgnoreCase As Boolean = True
    Private _Fields As IEnumerable(Of PivotAggregatedField)
    Public Property IgnoreCase() As Boolean
        Get
            Return _IgnoreCase
        End Get
        Set(value As Boolean)
            ' The inner comparer is only updated when the value actually changes.
            If Not Object.Equals(value, _IgnoreCase) Then
                _IgnoreCase = value
                _Comparer.IgnoreCase = value
            End If
        End Set
    End Property

    Sub New(fields As IEnumerable(Of PivotAggregatedField))
        _Fields = fields
    End Sub
    Public Overrides Function Compare(x As PivotedColumn, y As PivotedColumn) As Integer
        Return _Comparer.Compare(x.SortingKey(_Fields), y.SortingKey(_Fields))
    End Function


End Class
End Namespace
