' Represents one output column of the pivot. It pairs a source row with a unique column key, a
' group key and the aggregated field that fills it. PivotedRow.Compute walks a list of these to
' fill each output row, looking up source rows by GroupKey and writing to UniqueKey.
Namespace DalbeTra.Api

    ''' <summary>
    ''' Holds informaiton about a column needed by the pivot view
    ''' note the column can be pivoted on multiple aggregators
    ''' </summary>
    ''' <remarks></remarks>
    Public Class PivotedColumn

        Public Sub New(row As DataRow, key As String, group As String, mappedField As PivotAggregatedField)
            _SeedRow = row
            _UniqueKey = key
            _GroupKey = group
            _Field = mappedField
        End Sub

        ReadOnly Property SeedRow As DataRow

        ReadOnly Property UniqueKey As String

        ReadOnly Property GroupKey As String

        ReadOnly Property Field As PivotAggregatedField

        Public Overrides Function Equals(obj As Object) As Boolean
            If obj Is Nothing Then
                Return False
            ElseIf TypeOf obj Is PivotedColumn = False Then
                Return False
            Else
                ' Equality depends only on UniqueKey. Two instances with different groups or
                ' fields but the same key compare equal.
                Return Me.UniqueKey = DirectCast(obj, PivotedColumn).UniqueKey
            End If
        End Function

        Public Function SortingKey(fields As IList(Of PivotAggregatedField)) As String
            ' The group key is followed by the field's position, zero-padded to four digits. For
            ' example, "East" with the field at index 3 gives "East0003". Columns of one group
            ' therefore sort together in field order. A field missing from the list has index -1
            ' and gives "East-0001".
            Return Me.GroupKey & fields.IndexOf(Me.Field).ToString("0000")
        End Function

        Public Overrides Function ToString() As String
            Return Me.UniqueKey
        End Function

    End Class
End Namespace
