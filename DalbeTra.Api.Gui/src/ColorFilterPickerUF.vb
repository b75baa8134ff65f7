Namespace DalbeTra.Api.Gui
''' <summary>
''' Lists a view's colour filters to add, edit or delete them, and, with an appearances viewer, to
''' apply one to the model or show its key.
''' </summary>
Public Class ColorFilterPickerUF

    Private ReadOnly _Viewer As DalbeTraAppearancesViewer
    Private ReadOnly _View As SensDataView

    Public Sub New(ByVal Viewer As DalbeTraAppearancesViewer, ByVal View As SensDataView)
        InitializeComponent()
        _Viewer = Viewer
        _View = View
        FiltersLbx.DisplayMember = NameOf(ColorFilter.Name)
        FiltersLbx.DataSource = View.ColorFilters
        SyncSelection()
    End Sub

    Private ReadOnly Property SelectedFilter As ColorFilter
        Get
            Return TryCast(FiltersLbx.SelectedItem, ColorFilter)
        End Get
    End Property

    Private Sub FiltersLbx_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles FiltersLbx.SelectedIndexChanged
        SyncSelection()
    End Sub

    Private Sub SyncSelection()
        Dim hasFilter = SelectedFilter IsNot Nothing
        EditBtn.Enabled = hasFilter
        DeleteBtn.Enabled = hasFilter
        ApplyBtn.Enabled = hasFilter AndAlso _Viewer IsNot Nothing AndAlso _Viewer.CanChangeAppearances
        KeyBtn.Enabled = hasFilter AndAlso _Viewer IsNot Nothing
    End Sub

    Private Sub NewBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NewBtn.Click
        Try
            Dim f As New ColorFilter(_View, _View.ColumnsNames().FirstOrDefault()) With {.Name = "New colour filter"}
            Using uf As New ColorFilterUF(f, _Viewer)
                If uf.ShowDialog(Me) <> DialogResult.OK Then Return
            End Using
            _View.ColorFilters.Add(f)
            FiltersLbx.SelectedItem = f
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub EditBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EditBtn.Click, FiltersLbx.DoubleClick
        If SelectedFilter Is Nothing Then Return
        Try
            Using uf As New ColorFilterUF(SelectedFilter, _Viewer)
                uf.ShowDialog(Me)
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub DeleteBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteBtn.Click
        If SelectedFilter Is Nothing Then Return
        If MessageBox.Show(String.Format("Delete the colour filter '{0}'?", SelectedFilter.Name), "DalbeTra", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            _View.ColorFilters.Remove(SelectedFilter)
        End If
    End Sub

    Private Sub ApplyBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ApplyBtn.Click
        Try
            _Viewer.ApplyColorFilter(SelectedFilter, False)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub KeyBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles KeyBtn.Click
        ColorFilterKeyUF.ShowKey(SelectedFilter, _Viewer)
    End Sub

End Class
End Namespace
