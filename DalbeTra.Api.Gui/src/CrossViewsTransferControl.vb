Namespace DalbeTra.Api.Gui
''' <summary>
''' Configures a <see cref="CrossViewsTransfer"/>: its source and target views among the project's,
''' the columns that match their rows and the values it sets.
''' </summary>
Public Class CrossViewsTransferControl

    Private ReadOnly _Transfer As CrossViewsTransfer
    ''' <summary>
    ''' Starts True, so the SelectedIndexChanged events raised while the constructor fills and
    ''' preselects the combo boxes do not overwrite the transfer's saved view ids.
    ''' </summary>
    Private ReadOnly _IsBinding As Boolean = True

    Public Sub New(ByVal Transfer As CrossViewsTransfer, ByVal Node As SensDataNode)
        InitializeComponent()
        _Transfer = Transfer
        Dim views = Node.GetViews(True)
        SourceViewCB.DisplayMember = NameOf(SensDataView.Name)
        SourceViewCB.DataSource = views
        SourceViewCB.SelectedItem = views.FirstOrDefault(Function(v) v.ViewId = Transfer.SourceViewId)
        ' Only editable views are offered as targets, the same type OnExecute takes for its target
        ' view.
        Dim targets = views.OfType(Of SensEditDataView).ToList()
        TargetViewCB.DisplayMember = NameOf(SensDataView.Name)
        TargetViewCB.DataSource = targets
        TargetViewCB.SelectedItem = targets.FirstOrDefault(Function(v) v.ViewId = Transfer.TargetViewId)
        AggregationDGC.DataSource = [Enum].GetValues(GetType(AggregateFunction))
        MissingDGC.DataSource = [Enum].GetValues(GetType(MissingMappingAction))
        _IsBinding = False
        ' Runs before the grids are bound, so each combo column already lists the mapped names
        ' when the bound rows first show their values.
        SyncColumns()
        IdMappingsDGV.DataSource = Transfer.IdMappings
        MappingsDGV.DataSource = Transfer.Mappings
    End Sub

    ''' <summary>
    ''' Both ids are written on every change, but a combo box with nothing selected leaves its id
    ''' untouched.
    ''' </summary>
    Private Sub ViewCB_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SourceViewCB.SelectedIndexChanged, TargetViewCB.SelectedIndexChanged
        If _IsBinding Then Return
        Dim source = TryCast(SourceViewCB.SelectedItem, SensDataView)
        Dim target = TryCast(TargetViewCB.SelectedItem, SensDataView)
        If source IsNot Nothing Then _Transfer.SourceViewId = source.ViewId
        If target IsNot Nothing Then _Transfer.TargetViewId = target.ViewId
        SyncColumns()
    End Sub

    ''' <summary>
    ''' Offers the columns of the selected views, and the ones already mapped.
    ''' </summary>
    Private Sub SyncColumns()
        Dim mapped = _Transfer.IdMappings.Cast(Of CrossViewsMapping).Concat(_Transfer.Mappings)
        ' Example: view columns {A, B} and mapped source names {B, C, ""} give {A, B, C}, because
        ' Union drops the duplicate and Where drops the empty name. With no view selected, only
        ' the mapped names are listed.
        Dim sourceColumns = If(TryCast(SourceViewCB.SelectedItem, SensDataView)?.ColumnsNames(), {}).Union(mapped.Select(Function(m) m.SourceFieldName)).Where(Function(n) Not String.IsNullOrEmpty(n)).ToArray()
        Dim targetColumns = If(TryCast(TargetViewCB.SelectedItem, SensDataView)?.ColumnsNames(), {}).Union(mapped.Select(Function(m) m.TargetName)).Where(Function(n) Not String.IsNullOrEmpty(n)).ToArray()
        ' The id grid and the value grid share one list for each side, so they always offer the
        ' same columns.
        For Each c In {IdSourceDGC, SourceDGC}
            c.Items.Clear()
            c.Items.AddRange(sourceColumns)
        Next
        For Each c In {IdTargetDGC, TargetDGC}
            c.Items.Clear()
            c.Items.AddRange(targetColumns)
        Next
    End Sub

    Private Sub Mappings_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles IdMappingsDGV.DataError, MappingsDGV.DataError
        ' A column missing from the views shows blank rather than failing.
        e.ThrowException = False
    End Sub

End Class
End Namespace
