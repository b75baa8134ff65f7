' A dialog for picking a project from a tree. On construction it reads every EPS record once and
' builds the EPS hierarchy. Projects under an EPS node are fetched only when that node is first
' selected, and Loaded records which nodes already hold them. Editing the filter text removes
' those project children and empties Loaded, so the next selection fetches again with the new
' filter. Each node's Tag holds its EPS or Project record, which is how the handlers tell the two
' kinds apart.
Imports DalbeTra.Api
Imports DalbeTra.Api.Gui
Imports System.Collections.Generic
Imports TorvoTo.Primavera.WS.Project
Imports EPS = TorvoTo.Primavera.WS.EPS

Public Class P6WSDataSourceProjectPickerUF
    Dim ProjectReader As ReadProjects
    ''' <summary>
    ''' EPS TreeNodes whose projects have already been fetched, checked before fetching and emptied
    ''' when the filter text changes.
    ''' </summary>
    Dim Loaded As New ArrayList
    Dim datasource As P6WSDataSource
    ''' <summary>
    ''' A regular-style copy of the tree font, given to project nodes so they look different from
    ''' EPS nodes, and disposed with the form.
    ''' </summary>
    Dim projectNodesFont As Font

    Public Sub New(ByRef source As P6WSDataSource)

        ' Llamada necesaria para diseñador.
        InitializeComponent()

        datasource = source

        availableLbl.Text = "Projects available on: " & datasource.DatabaseName

        projectNodesFont = New Font(ProjectsTv.Font, FontStyle.Regular)

        ' One reader is reused for every fetch, and only its Filter is rewritten for each EPS
        ' node.
        ProjectReader = New ReadProjects With _
        {
            .Field = {ProjectFieldType.ObjectId, ProjectFieldType.Name, ProjectFieldType.Id, _
                      ProjectFieldType.ParentEPSObjectId, ProjectFieldType.Status}
        }

        LoadEPS()
    End Sub

    Private Sub LoadEPS()
        ProjectsTv.Nodes.Clear()

        Dim readreq As New EPS.ReadEPS() With _
        {
            .Field = {EPS.EPSFieldType.ObjectId, EPS.EPSFieldType.Id, EPS.EPSFieldType.Name, EPS.EPSFieldType.ParentObjectId}
        }

        Dim epss() As EPS.EPS = datasource.EPSService.ReadEPS(readreq)

        ' Each root becomes a top-level node, and its whole subtree is attached before the root is
        ' added to the view.
        For Each rooteps In ReturnRootEPS(epss)
            Dim eps As New TreeNode(TabledName({rooteps.Id, rooteps.Name})) With _
            {
            .BackColor = Drawing.Color.DarkGray,
            .ForeColor = Drawing.Color.White
            }
            eps.Tag = rooteps

            BuildEPSTreeRecursive(rooteps, epss, eps)

            ' Add the parent node to the TreeView.
            ProjectsTv.Nodes.Add(eps)
        Next
    End Sub

    Private Sub BuildEPSTreeRecursive(ByVal parentEPS As EPS.EPS, ByVal eps() As EPS.EPS, ByVal parentNode As TreeNode)
        ' Children are the entries whose ParentObjectId equals this parent's ObjectId, while
        ' entries without a parent never match. Each level scans the full array again.
        Dim selection() As EPS.EPS = Array.FindAll(eps, Function(e) IIf(e.ParentObjectId Is Nothing, False, e.ParentObjectId = parentEPS.ObjectId))

        For Each subepss In selection
            Dim subepsnode As New TreeNode(TabledName({subepss.Id, subepss.Name})) With _
            {
            .BackColor = Drawing.Color.LightGray
            }
            subepsnode.Tag = subepss

            BuildEPSTreeRecursive(subepss, eps, subepsnode)

            parentNode.Nodes.Add(subepsnode)
        Next
    End Sub

    Private Function ReturnRootEPS(ByVal eps() As EPS.EPS) As EPS.EPS()
        Dim roteps() As EPS.EPS
        Dim root As New List(Of EPS.EPS)

        ' An entry counts as a root when it has no parent, or when its parent is missing from the
        ' array. For example, parent id 7 with no entry of ObjectId 7 still appears at the top
        ' rather than being dropped.
        For Each epsr In eps
            If epsr.ParentObjectId Is Nothing Then
                root.Add(epsr)
            Else
                roteps = Array.FindAll(eps, Function(e) e.ObjectId = epsr.ParentObjectId)
                If roteps.Length = 0 Then
                    root.Add(epsr)
                End If
            End If
        Next
        Return root.ToArray
    End Function

    Private Sub ProjectsTv_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles ProjectsTv.AfterSelect
        ' Selecting nothing or an EPS node disables the select button. The first selection of an
        ' unloaded EPS node fetches its projects.
        If ProjectsTv.SelectedNode Is Nothing OrElse TypeOf ProjectsTv.SelectedNode.Tag Is EPS.EPS Then
            SelectBtn.Enabled = False
            If ProjectsTv.SelectedNode IsNot Nothing AndAlso Not Loaded.Contains(ProjectsTv.SelectedNode) Then
                LoadChildProjects(ProjectsTv.SelectedNode)
            End If
        Else
            SelectBtn.Enabled = True
        End If
    End Sub

    Private Sub ProjectsTv_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles ProjectsTv.NodeMouseDoubleClick
        ' Double-clicking confirms only a project node.
        If Not ProjectsTv.SelectedNode Is Nothing AndAlso TypeOf ProjectsTv.SelectedNode.Tag Is Project Then
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        End If
    End Sub

    Private Sub ProjectsTv_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles ProjectsTv.NodeMouseClick
        ' Deseleccionar si se hace click sobre nodo ya seleccionado
        If e.Node.IsSelected Then
            ProjectsTv.SelectedNode = Nothing
        End If
    End Sub

    Private Sub LoadChildProjects(ByVal selectednode As TreeNode)
        Try
            ' With ObjectId 42 and filter text Status = 'Active', this gives "ParentEPSObjectId =
            ' 42 and (Status = 'Active')". The parentheses keep an "or" in the user's text from
            ' escaping the parent restriction.
            ProjectReader.Filter = "ParentEPSObjectId = " & DirectCast(selectednode.Tag, EPS.EPS).ObjectId
            If Not FiltersTB.Text = "" Then
                ProjectReader.Filter &= " and (" & FiltersTB.Text & ")"
            End If

            Dim projects() As Project = datasource.ProjectService.ReadProjects(ProjectReader)

            For Each proj In projects
                Dim projectnode As New TreeNode(TabledName({proj.ObjectId, proj.Id, proj.Name})) With _
                {
                .NodeFont = projectNodesFont
                }
                projectnode.Tag = proj
                selectednode.Nodes.Add(projectnode)
            Next

            ' A node is marked loaded only after a successful read, so after an error a later
            ' selection tries again.
            Loaded.Add(selectednode)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Failed to refresh project list: " & ex.Message, "DalbeTra Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub FiltersTB_TextChanged(sender As Object, e As EventArgs) Handles FiltersTB.TextChanged
        ' Borrar nodos recargables con sus hijos al modificar los filtros
        For Each nod As TreeNode In Loaded
            ' Walking backwards keeps the indices still to visit valid as children are removed.
            ' Only project children go, and sub-EPS nodes stay.
            For nodeindex = nod.Nodes.Count - 1 To 0 Step -1
                If TypeOf nod.Nodes(nodeindex).Tag Is Project Then
                    nod.Nodes(nodeindex).Remove()
                End If
            Next
        Next
        Loaded.Clear()
    End Sub

    Private Function TabledName(ByVal attributes() As String) As String
        ' Joins values for a node label, so {"A1", "Main"} gives "A1  |  Main".
        Return String.Join("  |  ", attributes)
    End Function

    Private Sub P6WSDataSourceProjectPickerUF_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        If projectNodesFont IsNot Nothing Then
            projectNodesFont.Dispose()
        End If
    End Sub

    Private Sub P6WSDataSourceProjectPickerUF_HelpRequested(sender As Object, e As EventArgs) Handles Me.HelpRequested, FiltersHelpBtn.LinkClicked
        ' Both the help key and the filters help link open the same page.
        HelpMap.HelpMe(Me, "ProjectFilters.html")
    End Sub

End Class
