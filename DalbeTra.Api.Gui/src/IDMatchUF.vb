Namespace DalbeTra.Api.Gui
''' <summary>
''' Sets up how the viewer's items match the rows of each view: conditions pairing a view column with
''' a model property, and the viewer's inheritance options. The Index page shows the viewer's index
''' of the match. Matches are edited on copies and handed to the viewer on OK.
''' </summary>
Public Class IDMatchUF

    Private ReadOnly _Viewer As DalbeTraMatchViewer
    Private ReadOnly _Edited As New Dictionary(Of SensDataView, IDMatch)

    Public Sub New(ByVal Viewer As DalbeTraMatchViewer, ByVal View As SensDataView, ByVal Views As List(Of SensDataView))
        InitializeComponent()
        _Viewer = Viewer
        JunctionDGC.Items.AddRange(IDMatchCondition.Junctions())
        ModelPropertyDGC.DataSource = Viewer.ViewerProperties
        InheritanceCbx.Checked = Viewer.MatchInheritance
        DescendanceCbx.Checked = Viewer.MatchDescendance
        ViewCB.DisplayMember = NameOf(SensDataView.Name)
        ViewCB.DataSource = Views
        If View IsNot Nothing AndAlso Views.Contains(View) Then ViewCB.SelectedItem = View
        BindMatch()
    End Sub

    Private ReadOnly Property SelectedView As SensDataView
        Get
            Return TryCast(ViewCB.SelectedItem, SensDataView)
        End Get
    End Property

    ''' <summary>
    ''' The copy of the view's match that this dialog edits, made on first use.
    ''' </summary>
    Private Function EditedMatch(ByVal View As SensDataView) As IDMatch
        Dim match As IDMatch = Nothing
        If Not _Edited.TryGetValue(View, match) Then
            Dim current = _Viewer.GetIdMatch(View)
            match = If(current Is Nothing, New IDMatch(_Viewer, View), New IDMatch(_Viewer, current.ToXmlDefaultElement(New XmlDocumentEx())))
            match.SetView(View)
            _Edited.Add(View, match)
        End If
        Return match
    End Function

    Private Sub ViewCB_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ViewCB.SelectedIndexChanged
        BindMatch()
    End Sub

    Private Sub BindMatch()
        ConditionsDGV.DataSource = Nothing
        If SelectedView Is Nothing Then Return
        Dim match = EditedMatch(SelectedView)
        ' Columns that the unloaded view does not list yet are kept as choices too.
        SourcePropertyDGC.Items.Clear()
        SourcePropertyDGC.Items.AddRange(SelectedView.ColumnsNames().Union(
            match.Conditions.Select(Function(c) c.SourcePropertyName).Where(Function(n) Not String.IsNullOrEmpty(n))).ToArray())
        ConditionsDGV.DataSource = match.Conditions
        FillStatistics()
    End Sub

    Private Sub FillStatistics()
        StatsLV.Items.Clear()
        If SelectedView Is Nothing Then Return
        Try
            For Each stat In _Viewer.GetIndexStatistics(EditedMatch(SelectedView))
                StatsLV.Items.Add(New ListViewItem({stat.Key, stat.Value}))
            Next
        Catch ex As Exception
            StatsLV.Items.Add(New ListViewItem({"Error", ex.Message}))
        End Try
    End Sub

    Private Sub ResetIndexBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ResetIndexBtn.Click
        If SelectedView Is Nothing Then Return
        _Viewer.ResetIndex(EditedMatch(SelectedView))
        FillStatistics()
    End Sub

    Private Sub ConditionsDGV_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles ConditionsDGV.DataError
        ' A property that the viewer does not list (yet) shows blank rather than failing.
        e.ThrowException = False
    End Sub

    Private Sub OKBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OKBtn.Click
        Try
            ConditionsDGV.EndEdit()
            _Viewer.MatchInheritance = InheritanceCbx.Checked
            _Viewer.MatchDescendance = DescendanceCbx.Checked
            For Each edited In _Edited
                _Viewer.SetIdMatch(edited.Key, edited.Value)
            Next
        Catch ex As Exception
            MessageBox.Show("The Id Match cannot be set: " & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DialogResult = DialogResult.None
        End Try
    End Sub

End Class
End Namespace
