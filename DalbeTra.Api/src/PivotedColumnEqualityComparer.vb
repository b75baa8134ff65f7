' Decides whether two pivoted columns are equal by comparing their sorting keys under
' invariant-culture rules, ignoring case by default. The keys are built from the field set passed
' to the constructor.
Namespace DalbeTra.Api
Public Class PivotedColumnEqualityComparer
    Inherits EqualityComparer(Of PivotedColumn)

    Private _IgnoreCase As Boolean = True
    ''' <summary>
    ''' Kept in step with _IgnoreCase by the IgnoreCase setter. Both start in the ignore-case state.
    ''' </summary>
    Private _Comparison As StringComparison = StringComparison.InvariantCultureIgnoreCase
    Private _Fields As IEnumerable(Of PivotAggregatedField)

    Public Property IgnoreCase() As Boolean
        Get
            Return _IgnoreCase
        End Get
        Set(value As Boolean)
            If Not Object.Equals(value, _IgnoreCase) Then
                _IgnoreCase = value
                If value Then
                    _Comparison = StringComparison.InvariantCultureIgnoreCase
                Else
                    _Comparison = StringComparison.InvariantCulture
                End If
            End If
        End Set
    End Property

    Sub New(fields As IEnumerable(Of PivotAggregatedField))
        _Fields = fields
    End Sub

    Public Overrides Function Equals(x As PivotedColumn, y As PivotedColumn) As Boolean
        ' Both keys are built from the same field set, so two columns are equal exactly when their
        ' keys match under _Comparison.
        Return String.Equals(x.SortingKey(_Fields), y.SortingKey(_Fields), _Comparison)
    End Function

    Public Overrides Function GetHashCode(obj As PivotedColumn) As Integer
        ' The key is rebuilt from the fields on every call, so a hash depends on the column's
        ' state at the moment it is taken.
        Dim key = obj.SortingKey(_Fields)
        ' Keys that differ only in case must hash alike, so the hash is taken with the same
        ' invariant ignore-case rules that Equals uses.
        If IgnoreCase Then
            Return StringComparer.InvariantCultureIgnoreCase.GetHashCode(key)
        Else
            Return key.GetHashCode()
        End If
    End Function
End Class
End Namespace
