Namespace DalbeTra.Api.Gui
''' <summary>
''' Picks what a web report shares: the view's data (all or filtered rows), the viewer's model (all
''' or the selection) and what its readers may do. Without a view or a model-exporting viewer that
''' part can only be left out.
''' </summary>
Public Class ShareUF

    Public Sub New(ByVal Viewer As DalbeTraViewer, ByVal View As SensDataView)
        InitializeComponent()
        DataScopeCB.DataSource = If(View Is Nothing, {DataExportScope.None}, [Enum].GetValues(GetType(DataExportScope)))
        ModelScopeCB.DataSource = If(TypeOf Viewer Is IModelExportViewer, [Enum].GetValues(GetType(ModelExportScope)), {ModelExportScope.None})
        NormalsCbx.Enabled = TypeOf Viewer Is IModelExportViewer
    End Sub

    Private Sub ShareUF_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Defaults: the filtered rows and the whole model, where each can be shared.
        If DataScopeCB.Items.Contains(DataExportScope.Filtered) Then DataScopeCB.SelectedItem = DataExportScope.Filtered
        If ModelScopeCB.Items.Contains(ModelExportScope.Full) Then ModelScopeCB.SelectedItem = ModelExportScope.Full
    End Sub

    Public ReadOnly Property DataScope As DataExportScope
        Get
            Return CType(DataScopeCB.SelectedItem, DataExportScope)
        End Get
    End Property

    Public ReadOnly Property ModelScope As ModelExportScope
        Get
            Return CType(ModelScopeCB.SelectedItem, ModelExportScope)
        End Get
    End Property

    Public ReadOnly Property IncludeModelNormals As Boolean
        Get
            Return NormalsCbx.Checked
        End Get
    End Property

    Public ReadOnly Property Permissions As ReportPermissions
        Get
            Dim p = ReportPermissions.View
            If EditCbx.Checked Then p = p Or ReportPermissions.Edit
            If DeleteCbx.Checked Then p = p Or ReportPermissions.Delete
            Return p
        End Get
    End Property

End Class
End Namespace
