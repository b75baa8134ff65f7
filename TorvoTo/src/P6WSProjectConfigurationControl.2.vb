' Lets the user pick a project for a P6WSDataView. The list is bound to the parent source's
' ProjectList, and the button writes the chosen project's ObjectId and Name into the view and then
' calls Init.
Imports System.Data
Imports System.Windows.Forms

Partial Public Class P6WSProjectConfigurationControl
    Private _DataView As P6WSDataView = Nothing

    Public Sub New(DataView As P6WSDataView)
        InitializeComponent()
        _DataView = DataView

        ' The cache is initialized before ProjectList is bound.
        _DataView.ParentSource.InitializeCache()
        ProjectBindingSource.DataSource = _DataView.ParentSource.ProjectList
        ParentTableBtn.Pch_SetBackColor(_DataView.IsConfigured)
    End Sub

    Private Sub ParentTableBtn_Click(sender As Object, e As EventArgs) Handles ParentTableBtn.Click
        If ProjectLst.SelectedItem Is Nothing Then Exit Sub
        ' ObjectId becomes ProjectInternalId, which every request filter uses; ProjectId is left
        ' unchanged.
        Dim ProjectId As Integer = CType(ProjectLst.SelectedItem, Project).ObjectId
        Dim projectName As String = CType(ProjectLst.SelectedItem, Project).Name

        _DataView.ProjectInternalId = ProjectId
        _DataView.ProjectName = projectName
        _DataView.Init()

    End Sub

    Private Sub ParentTableBtn_GotFocus(sender As Object, e As EventArgs) Handles ParentTableBtn.GotFocus
        ParentTableBtn.Pch_SetBackColor(True)
    End Sub

End Class
