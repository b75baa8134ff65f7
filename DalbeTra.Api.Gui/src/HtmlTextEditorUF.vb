Namespace DalbeTra.Api.Gui
''' <summary>
''' Edits a text resource: HTML text, or the address of a page or file. With a view, its columns are
''' offered as {Column} fields, and the preview fills them from the view's first row as the layout
''' formats them. The resource changes only on OK.
''' </summary>
Public Class HtmlTextEditorUF

    Private ReadOnly _Resource As TextResource
    Private ReadOnly _View As SensDataView
    Private ReadOnly _Layout As SensLayout

    Public Sub New(ByVal Resource As TextResource, ByVal View As SensDataView, ByVal Layout As SensLayout)
        InitializeComponent()
        _Resource = Resource
        _View = View
        _Layout = Layout
        ResourceTypeCB.DataSource = [Enum].GetValues(GetType(TextResourceType))
        HtmlTB.Text = Resource.Text
        ColumnsLbx.Visible = View IsNot Nothing
        If View IsNot Nothing Then ColumnsLbx.Items.AddRange(View.ColumnsNames())
    End Sub

    Private Sub HtmlTextEditorUF_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ResourceTypeCB.SelectedItem = _Resource.ResourceType
    End Sub

    Private Sub ColumnsLbx_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles ColumnsLbx.DoubleClick
        If ColumnsLbx.SelectedItem Is Nothing Then Return
        HtmlTB.SelectedText = "{" & ColumnsLbx.SelectedItem.ToString() & "}"
        MainTC.SelectedTab = EditTP
        HtmlTB.Focus()
    End Sub

    Private Sub MainTC_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MainTC.SelectedIndexChanged
        If MainTC.SelectedTab IsNot PreviewTP Then Return
        Select Case CType(ResourceTypeCB.SelectedItem, TextResourceType)
            Case TextResourceType.Text
                Dim row = _View?.FilteredRecords().FirstOrDefault()
                PreviewWB.DocumentText = If(row Is Nothing, HtmlTB.Text, InjectHtml(HtmlTB.Text, row, _Layout))
            Case Else
                PreviewWB.Navigate(HtmlTB.Text)
        End Select
    End Sub

    Private Sub OKBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OKBtn.Click
        Try
            _Resource.Text = HtmlTB.Text
            _Resource.ResourceType = CType(ResourceTypeCB.SelectedItem, TextResourceType)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DialogResult = DialogResult.None
        End Try
    End Sub

End Class
End Namespace
