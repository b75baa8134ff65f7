Imports System.Runtime.CompilerServices

Namespace DalbeTra.Api

    ''' <summary>
    ''' DataTable helpers.
    ''' </summary>
    Public Module TableUtils

        ''' <summary>
        ''' The columns a user sees: all but the hidden ones.
        ''' </summary>
        Public Function UserColumns(table As DataTable) As DataColumn()
            Return table.Columns.Cast(Of DataColumn).Where(Function(c) c.ColumnMapping <> MappingType.Hidden).ToArray()
        End Function

        <Extension>
        Public Function HasColumn(table As DataTable, columnName As String) As Boolean
            Return table IsNot Nothing AndAlso table.Columns.Contains(columnName)
        End Function

        ''' <summary>
        ''' Adds a column under a name not yet used: "Name", else "Name (2)", "Name (3)"...
        ''' </summary>
        <Extension>
        Public Function AddUnique(columns As DataColumnCollection, columnName As String) As DataColumn
            Return AddUnique(columns, New DataColumn(columnName))
        End Function

        <Extension>
        Public Function AddUnique(columns As DataColumnCollection, column As DataColumn) As DataColumn
            Dim baseName As String = column.ColumnName
            Dim n As Integer = 1
            While columns.Contains(column.ColumnName)
                n += 1
                column.ColumnName = String.Format("{0} ({1})", baseName, n)
            End While
            columns.Add(column)
            Return column
        End Function

        ''' <summary>
        ''' The distinct texts of a column in the rows, as given by ConvertUtils.ToStringNullBlank,
        ''' in order of first appearance.
        ''' </summary>
        Public Function ColumnDistinctStringValues(rows As IEnumerable(Of DataRow), columnName As String, caseSensitive As Boolean) As List(Of String)
            Dim cmp As StringComparer = If(caseSensitive, StringComparer.InvariantCulture, StringComparer.InvariantCultureIgnoreCase)
            Return rows.Select(Function(r) ConvertUtils.ToStringNullBlank(r(columnName))).Distinct(cmp).ToList()
        End Function

    End Module

End Namespace
