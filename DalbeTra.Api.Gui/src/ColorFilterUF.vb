Namespace DalbeTra.Api.Gui
''' <summary>
''' Edits a colour filter: its name, the column it colours, the colour of each value and its
''' options; with an appearances viewer it can be applied to the model. OK keeps the edits; Cancel
''' restores the filter as it was.
''' </summary>
Public Class ColorFilterUF

    Private ReadOnly _Filter As ColorFilter
    Private ReadOnly _Viewer As DalbeTraViewer

    Public Sub New(ByVal Filter As ColorFilter, ByVal Viewer As DalbeTraViewer)
        InitializeComponent()
        _Filter = Filter
        _Viewer = Viewer
        EditableObject = Filter
        If Filter.View IsNot Nothing Then PropertyCB.Items.AddRange(Filter.View.ColumnsNames())
        Bind(NameTB, "Text", Filter, NameOf(ColorFilter.Name))
        Bind(PropertyCB, "Text", Filter, NameOf(ColorFilter.FilteredProperty))
        Bind(RestCbx, "Checked", Filter, NameOf(ColorFilter.ApplyAppearanceToTheRest))
        Bind(NewValuesCbx, "Checked", Filter, NameOf(ColorFilter.ApplyColorsToNewValues))
        Bind(RandomNewCbx, "Checked", Filter, NameOf(ColorFilter.UseRandomColorForNewValues))
        Bind(GradientCbx, "Checked", Filter, NameOf(ColorFilter.WithGradient))
        RestColorBtn.RGBColor = Filter.AppearanceOfTheRest.Color
        ValuesDGV.DataSource = Filter.ColoredValues
        ApplyBtn.Visible = Viewer IsNot Nothing AndAlso Viewer.IsAppearancesViewer AndAlso Viewer.AsAppearancesViewer.CanChangeAppearances
    End Sub

    Private Shared Sub Bind(ByVal Control As Control, ByVal PropertyName As String, ByVal Filter As ColorFilter, ByVal Member As String)
        Control.DataBindings.Add(PropertyName, Filter, Member, False, DataSourceUpdateMode.OnPropertyChanged)
    End Sub

    Private Sub RestColorBtn_PropertyChanged(ByVal sender As Object, ByVal e As ComponentModel.PropertyChangedEventArgs) Handles RestColorBtn.PropertyChanged
        If e.PropertyName = NameOf(ColorButton.RGBColor) Then _Filter.AppearanceOfTheRest.Color = RestColorBtn.RGBColor
    End Sub

    Private Sub ValuesDGV_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles ValuesDGV.CellDoubleClick
        If e.RowIndex < 0 OrElse e.ColumnIndex <> ColorDGC.Index Then Return
        Dim value = DirectCast(ValuesDGV.Rows(e.RowIndex).DataBoundItem, ColorValue)
        Using cd As New ColorDialog() With {.Color = value.Color}
            If cd.ShowDialog(Me) = DialogResult.OK Then value.Color = cd.Color
        End Using
    End Sub

    Private Sub AllValuesBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AllValuesBtn.Click
        _Filter.UseAllValues()
    End Sub

    Private Sub HueColorsBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HueColorsBtn.Click
        _Filter.AutoColorize(False)
        ValuesDGV.Refresh()
    End Sub

    Private Sub RandomColorsBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RandomColorsBtn.Click
        _Filter.AutoColorize(True)
        ValuesDGV.Refresh()
    End Sub

    Private Sub ApplyBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ApplyBtn.Click
        Try
            _Viewer.AsAppearancesViewer.ApplyColorFilter(_Filter, False)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub OKBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OKBtn.Click
        ValidateChildren()
    End Sub

End Class
End Namespace
