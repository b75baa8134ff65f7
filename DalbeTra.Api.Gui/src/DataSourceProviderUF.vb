Namespace DalbeTra.Api.Gui
''' <summary>
''' Lists the source types that the provider has loaded; the caller reads the picked
''' <see cref="SensDataSourceCreator"/> from SourcesLbx.
''' </summary>
Public Class DataSourceProviderUF

    Public Sub New(ByVal SourcesProvider As SensDataSourcesProvider)
        InitializeComponent()
        ' Items show their DisplayName.
        SourcesLbx.DisplayMember = NameOf(SensDataSourceCreator.DisplayName)
        ' Sources are listed alphabetically by display name.
        SourcesLbx.DataSource = SourcesProvider.LoadedSources.OrderBy(Function(c) c.DisplayName).ToList()
        ' Brings the description and OK button in line with the initial selection; with no loaded
        ' sources the description is empty and OK stays disabled.
        SyncSelection()
    End Sub

    Private Sub SourcesLbx_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SourcesLbx.SelectedIndexChanged
        SyncSelection()
    End Sub

    Private Sub SyncSelection()
        Dim creator = TryCast(SourcesLbx.SelectedItem, SensDataSourceCreator)
        ' With no selection the null-conditional gives Nothing, which empties the label.
        DescriptionLbl.Text = creator?.Description
        OKBtn.Enabled = creator IsNot Nothing
    End Sub

    Private Sub SourcesLbx_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles SourcesLbx.DoubleClick
        ' A double-click with nothing selected does nothing; otherwise it closes the dialog as OK.
        If SourcesLbx.SelectedItem IsNot Nothing Then DialogResult = DialogResult.OK
    End Sub

End Class
End Namespace
