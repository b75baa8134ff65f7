Imports System.ComponentModel
Imports System.Xml

Namespace DalbeTra.Api

    ''' <summary>
    ''' Pivots the table of a view: one row per distinct combination of the row group columns, and
    ''' one column per combination of the column group values and data field, holding the field's
    ''' aggregate over the base rows of that cell. Pivoted column names are the group values, then
    ''' the field header, one per line.
    ''' </summary>
    Public Class Pivot
        Inherits XmlSerializable

        Public ReadOnly Property RowGroups As New BindingList(Of PivotRowGroup)
        Public ReadOnly Property ColumnGroups As New BindingList(Of PivotColumnGroup)
        Public ReadOnly Property DataFields As New BindingList(Of PivotAggregatedField)

        ''' <summary>
        ''' True when the pivot has row groups and data fields to compute.
        ''' </summary>
        Public ReadOnly Property IsValid As Boolean
            Get
                Return RowGroups.Count > 0 AndAlso DataFields.Count > 0
            End Get
        End Property

        Private Const KEY_SEPARATOR As String = vbCrLf

        Private _BaseTable As DataTable
        Private _Columns As New Dictionary(Of String, PivotedColumn)
        Private _Rows As New Dictionary(Of DataRow, PivotedRow)

        Public Function GetRowHeadersKey(dr As DataRow) As String
            Return String.Join(KEY_SEPARATOR, RowGroups.Select(Function(g) ConvertUtils.ToStringNullBlank(dr(g.ColumnName))))
        End Function

        ''' <summary>
        ''' The column group values of a base row, formatted, one per line. Nothing when a value is
        ''' outside the declared values of a group that allows no other value.
        ''' </summary>
        Public Function GetPivotedColumnGroupKey(dr As DataRow) As String
            Dim parts As New List(Of String)
            For Each g In ColumnGroups
                Dim text As String = g.GetFormattedValue(dr(g.ColumnName))
                If g.Values.Count > 0 AndAlso Not g.AllowOtherValues AndAlso Not g.Values.Contains(text) Then Return Nothing
                parts.Add(text)
            Next
            Return String.Join(KEY_SEPARATOR, parts)
        End Function

        Private Function ColumnKey(groupKey As String, field As PivotAggregatedField) As String
            Return If(groupKey = "", field.HeaderName, groupKey & KEY_SEPARATOR & field.HeaderName)
        End Function

        ''' <summary>
        ''' Computes the pivoted table of the base table.
        ''' </summary>
        Public Function Compute(baseTable As DataTable) As DataTable
            _BaseTable = baseTable
            _Columns.Clear()
            _Rows.Clear()
            Dim result As New DataTable(baseTable.TableName)
            For Each g In RowGroups
                result.Columns.Add(g.ColumnName, baseTable.Columns(g.ColumnName).DataType)
            Next
            For Each f In DataFields
                f.CachedBasedDataType = baseTable.Columns(f.FieldName).DataType
            Next

            ' The group keys: the declared values first (when missing ones are added), then those of
            ' the data, in the order met.
            Dim groupKeys As New List(Of String)
            If ColumnGroups.Count = 1 AndAlso ColumnGroups(0).AddMissingValues Then groupKeys.AddRange(ColumnGroups(0).Values)
            Dim pivotedRows As New Dictionary(Of String, PivotedRow)
            Dim seeds As New Dictionary(Of String, DataRow)
            For Each dr As DataRow In baseTable.Rows
                If dr.RowState = DataRowState.Deleted Then Continue For
                Dim key As String = GetRowHeadersKey(dr)
                Dim pr As PivotedRow = Nothing
                If Not pivotedRows.TryGetValue(key, pr) Then
                    pr = New PivotedRow(dr, Me)
                    pivotedRows.Add(key, pr)
                End If
                pr.AddBaseRow(dr)
                Dim groupKey As String = GetPivotedColumnGroupKey(dr)
                If groupKey IsNot Nothing Then
                    If Not groupKeys.Contains(groupKey) Then groupKeys.Add(groupKey)
                    If Not seeds.ContainsKey(groupKey) Then seeds.Add(groupKey, dr)
                End If
            Next

            Dim map As New List(Of PivotedColumn)
            For Each groupKey In groupKeys
                For Each f In DataFields
                    Dim c As New PivotedColumn(If(seeds.ContainsKey(groupKey), seeds(groupKey), Nothing), ColumnKey(groupKey, f), groupKey, f)
                    map.Add(c)
                Next
            Next
            If ColumnGroups.Count > 0 Then map.Sort(New PivotedColumnComparer(DataFields))
            For Each c In map
                result.Columns.Add(c.UniqueKey, c.Field.GetPivotedType())
                _Columns(c.UniqueKey) = c
            Next

            For Each pr In pivotedRows.Values
                Dim row As DataRow = result.NewRow()
                pr.Compute(row, map)
                result.Rows.Add(row)
                _Rows.Add(row, pr)
            Next
            result.AcceptChanges()
            Return result
        End Function

        ''' <summary>
        ''' The base column behind a column of the pivoted table: the row group column itself, or
        ''' the field of a pivoted column. Nothing for an unknown name.
        ''' </summary>
        Public Function GetBaseColumnByPivotedName(columnName As String) As DataColumn
            If _BaseTable Is Nothing Then Return Nothing
            Dim c As PivotedColumn = Nothing
            If _Columns.TryGetValue(columnName, c) Then Return _BaseTable.Columns(c.Field.FieldName)
            Return _BaseTable.Columns(columnName)
        End Function

        ''' <summary>
        ''' The base rows behind a cell of the pivoted table; behind a row group cell, all the base
        ''' rows of the row.
        ''' </summary>
        Public Function GetBaseRows(row As DataRow, columnName As String) As List(Of DataRow)
            Dim pr As PivotedRow = Nothing
            If Not _Rows.TryGetValue(row, pr) Then Return New List(Of DataRow)
            Dim c As PivotedColumn = Nothing
            If _Columns.TryGetValue(columnName, c) Then
                Dim rows As List(Of DataRow) = Nothing
                Return If(pr.BaseRowsLists.TryGetValue(c.GroupKey, rows), rows, New List(Of DataRow))
            End If
            Return pr.BaseRowsLists.Values.SelectMany(Function(l) l).ToList()
        End Function

#Region " Xml "

        Public Const XML_PV_ROOT As String = "Pivot"

        Public Overrides ReadOnly Property XML_ROOT As String
            Get
                Return XML_PV_ROOT
            End Get
        End Property

        Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
            Dim elt As XmlElement = xmlDoc.CreateElement(rootName)
            For Each item As XmlSerializable In RowGroups.Cast(Of XmlSerializable).Concat(ColumnGroups).Concat(DataFields)
                elt.AppendChild(item.ToXmlDefaultElement(xmlDoc))
            Next
            Return elt
        End Function

        Protected Overrides Sub LoadXmlElementData(elt As XmlElement)
            RowGroups.Clear()
            ColumnGroups.Clear()
            DataFields.Clear()
            For Each child As XmlElement In elt.ChildNodes.OfType(Of XmlElement)
                Select Case child.Name
                    Case PivotRowGroup.XML_PVRG_ROOT : RowGroups.Add(New PivotRowGroup(child))
                    Case PivotColumnGroup.XML_PVCG_ROOT : ColumnGroups.Add(New PivotColumnGroup(child))
                    Case PivotAggregatedField.XML_PVAF_ROOT : DataFields.Add(New PivotAggregatedField(child))
                End Select
            Next
        End Sub

#End Region

    End Class

End Namespace
