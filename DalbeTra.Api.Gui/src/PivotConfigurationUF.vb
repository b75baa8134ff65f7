Namespace DalbeTra.Api.Gui
''' <summary>
''' Edits the pivot of a view: its row groups, column groups and data fields, each added from the
''' column picked. A view without a pivot takes the new one on OK.
''' </summary>
Public Class PivotConfigurationUF

    Private _View As SensDataView
    Private _Pivot As Pivot

    Public Sub New(view As SensDataView)
        InitializeComponent()
        _View = view
        _Pivot = If(view.Pivot, New Pivot)
        EditableObject = _Pivot
        ColumnCB.DataSource = view.BaseColumns().Select(Function(c) c.ColumnName).ToList()
        AggregationCB.DataSource = [Enum].GetValues(GetType(AggregateFunction))
        RowGroupsLB.DataSource = _Pivot.RowGroups
        ColumnGroupsLB.DataSource = _Pivot.ColumnGroups
        DataFieldsLB.DataSource = _Pivot.DataFields
    End Sub

    Private Sub AddBtn_Click(sender As Object, e As EventArgs) Handles AddRowGroupBtn.Click, AddColumnGroupBtn.Click, AddDataFieldBtn.Click
        Dim column As String = ColumnCB.SelectedItem
        If column Is Nothing Then Return
        If sender Is AddRowGroupBtn Then _Pivot.RowGroups.Add(New PivotRowGroup(column))
        If sender Is AddColumnGroupBtn Then _Pivot.ColumnGroups.Add(New PivotColumnGroup(column))
        If sender Is AddDataFieldBtn Then _Pivot.DataFields.Add(New PivotAggregatedField(column, AggregationCB.SelectedItem))
    End Sub

    Private Sub RemoveBtn_Click(sender As Object, e As EventArgs) Handles RemoveRowGroupBtn.Click, RemoveColumnGroupBtn.Click, RemoveDataFieldBtn.Click
        Dim list As ListBox = If(sender Is RemoveRowGroupBtn, RowGroupsLB, If(sender Is RemoveColumnGroupBtn, ColumnGroupsLB, DataFieldsLB))
        If list.SelectedItem IsNot Nothing Then DirectCast(list.DataSource, IList).Remove(list.SelectedItem)
    End Sub

    Private Sub EditColumnGroupBtn_Click(sender As Object, e As EventArgs) Handles EditColumnGroupBtn.Click, ColumnGroupsLB.DoubleClick
        If ColumnGroupsLB.SelectedItem Is Nothing Then Return
        Using uf As New PivotColumnGroupConfigurationUF(ColumnGroupsLB.SelectedItem)
            uf.ShowDialog()
        End Using
    End Sub

    Private Sub OKBtn_Click(sender As Object, e As EventArgs) Handles OKBtn.Click
        If _View.Pivot Is Nothing Then _View.Pivot = _Pivot
    End Sub

End Class
End Namespace
