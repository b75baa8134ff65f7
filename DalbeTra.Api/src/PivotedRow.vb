' Builds one output row of the pivot. The constructor records the row-header values and the row id
' from the parent Pivot's RowGroups. AddBaseRow then files each contributing source row under its
' column-group key. Compute finally writes the header values and one aggregate per pivoted column
' into a target DataRow. The parent Pivot supplies both keys, so a row only works with the Pivot
' that created it.
Namespace DalbeTra.Api

    ''' <summary>
    ''' Holds needed info about a source rows for a unique pivot row
    ''' </summary>
    ''' <remarks></remarks>
    Public Class PivotedRow

        Private _Parent As Pivot = Nothing

        Private _RowHeadersValues As Object() = Nothing
        Public ReadOnly Property RowHeadersValues As Object()
            Get
                Return _RowHeadersValues
            End Get
        End Property

        Private _RowId As String = Nothing
        Public ReadOnly Property RowId As String
            Get
                Return _RowId
            End Get
        End Property

        Private _BaseRowLists As Dictionary(Of String, List(Of DataRow)) = New Dictionary(Of String, List(Of DataRow))
        Public ReadOnly Property BaseRowsLists As Dictionary(Of String, List(Of DataRow))
            Get
                Return _BaseRowLists
            End Get
        End Property
        Public Sub AddBaseRow(dr As DataRow)
            ' A source row whose group key comes back as Nothing is dropped and does not
            ' contribute to any aggregate.
            Dim groupKey As String = _Parent.GetPivotedColumnGroupKey(dr)
            If groupKey Is Nothing Then Return
            If _BaseRowLists.ContainsKey(groupKey) = False Then
                _BaseRowLists.Add(groupKey, New List(Of DataRow) From {dr})
            Else
                _BaseRowLists(groupKey).Add(dr)
            End If
        End Sub

        Public Sub New(dr As DataRow, parent As Pivot)
            _Parent = parent
            ' Values are stored in RowGroups order, and Compute relies on that index order.
            _RowHeadersValues = _Parent.RowGroups.Select(Function(f) dr(f.ColumnName)).ToArray
            _RowId = _Parent.GetRowHeadersKey(dr)
        End Sub

        Private _PivotedRow As DataRow

        Public Sub Compute(row As DataRow, map As List(Of PivotedColumn))
            ' The target row must already contain a column for every row group and for every
            ' UniqueKey in the map.
            _PivotedRow = row

            For i As Integer = 0 To _Parent.RowGroups.Count - 1
                row(_Parent.RowGroups(i).ColumnName) = RowHeadersValues(i)
            Next

            ' The sentinel differs from real group keys, so the first column with a field always
            ' triggers a lookup.
            Dim lastKey As String = "<#ini!#>"
            Dim baseRows As List(Of DataRow) = Nothing

            For Each c As PivotedColumn In map

                If c.Field Is Nothing Then Continue For

                ' The bucket is looked up again only when the group key changes, so a map sorted
                ' by SortingKey does one lookup per group. An unsorted map still gives the same
                ' values.
                If lastKey <> c.GroupKey Then
                    lastKey = c.GroupKey
                    If BaseRowsLists.ContainsKey(c.GroupKey) Then
                        baseRows = BaseRowsLists(c.GroupKey)
                    Else
                        ' A group with no source rows for this pivot row passes Nothing to the
                        ' aggregator.
                        baseRows = Nothing
                    End If
                End If
                row(c.UniqueKey) = Aggregator.AggregateData(baseRows, c.Field.FieldName, c.Field.Aggregation, False)
            Next
        End Sub

        Public Overrides Function ToString() As String
            ' The bracketed count is the number of column groups holding source rows, not the
            ' number of source rows. For example, "A:[3]".
            Return String.Format("{0}:[{1}]", Me.RowId, Me.BaseRowsLists.Count)
        End Function

    End Class
End Namespace
