' Shows the objects of a SQL data source as a three-level tree (object type, parent object,
' column) and reports the user's choice through the UseClick event. The definitions are loaded
' into _AllObjects. BuildObjectsTree then clears the tree and starts a BackgroundWorker that
' filters the definitions and adds each node on the UI thread through FindOrAddNodeThreadSafe.
' Each rebuild cancels the previous worker, and the tree stays between BeginUpdate and the
' EndUpdate called when that run completes. The filter box and refresh button restart this worker
' and closing the form cancels it, while the Use button and a double click turn tagged nodes into
' event arguments.
Imports System.Windows.Forms
Imports DalbeTra.Api.Gui

Public Class SqlObjectsBrowserUF

#Region "Initialization"
    ''' <summary>
    ''' Loads the definitions without forcing a reload, then starts the first asynchronous build, so
    ''' the tree fills after the constructor has returned.
    ''' </summary>
    Sub New(ByVal sqlSource As SqlDataSource)
        InitializeComponent()
        _source = sqlSource
        RefreshObjects(False)
        BuildObjectsTree()
    End Sub

    ''' <summary>
    ''' With force True the source is asked to reload, and the returned list replaces _AllObjects
    ''' for the next worker run.
    ''' </summary>
    Private Sub RefreshObjects(force As Boolean)
        _AllObjects = _source.GetDatabaseObjectsDefinitions(force)
    End Sub
#End Region

#Region "Trees Handling"

    Private Sub BuildObjectsTree()
        ' Clearing and cancelling both happen on the UI thread, so once this returns, any node add
        ' still queued by the old worker sees its cancellation and adds nothing. Each call's
        ' BeginUpdate is matched by the EndUpdate of the run it starts.
        ObjectsTree.BeginUpdate()
        ObjectsTree.Nodes.Clear()
        If treeBuilder IsNot Nothing AndAlso treeBuilder.IsBusy Then
            treeBuilder.CancelAsync()
        End If
        treeBuilder = New System.ComponentModel.BackgroundWorker()
        treeBuilder.WorkerSupportsCancellation = True
        AddHandler treeBuilder.DoWork, AddressOf BuildObjectsTreeWork
        AddHandler treeBuilder.RunWorkerCompleted, AddressOf BuildObjectTreeCompleted
        ' The filter text and checkbox states are read here on the UI thread and passed as the
        ' argument, so the worker never reads the controls itself.
        treeBuilder.RunWorkerAsync(New Object() {FilterTb.Text, SchemaCbx.Checked, ParentNameCbx.Checked})
    End Sub

    Private treeBuilder As System.ComponentModel.BackgroundWorker

    Private Sub BuildObjectsTreeWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        Dim worker = DirectCast(sender, System.ComponentModel.BackgroundWorker)
        Dim filter As String = e.Argument(0)
        Dim schemaCbxChecked As Boolean = e.Argument(1)
        Dim parentNameTextCbxChecked As Boolean = e.Argument(2)
        ' Each definition yields up to three nodes: its type, its parent object and, for columns,
        ' the column. Existing nodes are reused, so definitions that share a parent fill one
        ' branch.
        For Each objectDef In _AllObjects
            If worker.CancellationPending Then
                e.Cancel = True
                Return
            End If
            ' Check filter
            If Not objectDef.GetFullName(schemaCbxChecked, parentNameTextCbxChecked, False).Contains(filter, True, True) Then
                Continue For
            End If
            ' Add parent node
            ' The type node's key is the type name and its text adds "s", so a type named Table
            ' gets key "Table" and text "Tables".
            Dim ParentTypeNode As TreeNode = FindOrAddNodeThreadSafe(worker, Nothing, objectDef.ParentType.ToString(), objectDef.ParentType.ToString() & "s", Nothing)
            ' A Nothing result means the run was cancelled or the form disposed, so the worker
            ' stops and reports cancellation.
            If ParentTypeNode Is Nothing Then
                e.Cancel = True
                Return
            End If
            ' Add child node
            ' Parent nodes carry the parent object as their tag; column nodes carry the
            ' column's own definition.
            Dim ParentNode As TreeNode = FindOrAddNodeThreadSafe(worker, ParentTypeNode, objectDef.ParentFullName, objectDef.ParentFullName, objectDef.ParentObject())
            If ParentNode Is Nothing Then
                e.Cancel = True
                Return
            End If
            If Not String.IsNullOrWhiteSpace(objectDef.ColumnName) Then
                Dim ChildNode As TreeNode = FindOrAddNodeThreadSafe(worker, ParentNode, objectDef.ColumnName, objectDef.ColumnName, objectDef)
                If ChildNode Is Nothing Then
                    e.Cancel = True
                    Return
                End If
            End If
        Next
    End Sub

    Private Sub BuildObjectTreeCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Dim worker = DirectCast(sender, System.ComponentModel.BackgroundWorker)
        ' The worker is disposed first for every outcome, since each build creates a new one.
        worker.Dispose()
        ' A disposed form has no tree left to finish, so EndUpdate is skipped in that case.
        If IsDisposed Then
            Return
        End If
        If e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message)
        End If
        ' With a non-empty filter the remaining branches are expanded so the matches show. A
        ' cancelled run leaves this to the run that replaced it.
        If Not e.Cancelled Then
            If FilterTb.Text <> "" Then
                ObjectsTree.ExpandAll()
            End If
        End If
        ' Also runs for cancelled and failed builds, which keeps each BeginUpdate paired with an
        ' EndUpdate.
        ObjectsTree.EndUpdate()
    End Sub

    ''' <summary>
    ''' Finds the node with the key under parent (the tree root when parent is Nothing) or adds it
    ''' with the tag, on the UI thread once the form has its window. Returns Nothing when the worker
    ''' is cancelled or the form is disposed.
    ''' </summary>
    Private Function FindOrAddNodeThreadSafe(worker As System.ComponentModel.BackgroundWorker, parent As TreeNode, key As String, text As String, tag As Object) As TreeNode
        Dim findOrAdd As Func(Of TreeNode) =
            Function() As TreeNode
                If worker.CancellationPending Then
                    Return Nothing
                End If
                Dim nodes = If(parent Is Nothing, ObjectsTree.Nodes, parent.Nodes)
                ' The search covers only direct children, so the same key under two parents gives
                ' two separate nodes.
                Dim found = nodes.Find(key, False)
                If found.Length > 0 Then
                    Return found(0)
                End If
                Dim node = nodes.Add(key, text)
                node.Tag = tag
                Return node
            End Function
        ' Otherwise Invoke blocks the worker until the UI thread has run the lambda.
        If Not InvokeRequired Then Return findOrAdd()
        Try
            Return DirectCast(Invoke(findOrAdd), TreeNode)
        Catch ex As ObjectDisposedException
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Return the names of the current selection, formated with the proper brackets and schemas requested by the user
    ''' </summary>
    Public Function GetCheckedColumnsNames() As String()
        Dim list As New List(Of String)
        ' Nodes without a tag are type nodes, and tagged nodes without a column name are parent
        ' objects, so only column nodes are named.
        For Each node In ObjectsTree.Nodes.Descendants(True)
            If node.Tag Is Nothing Then
                Continue For
            End If
            Dim nodeDef = DirectCast(node.Tag, SqlObjectDefinition)
            If String.IsNullOrEmpty(nodeDef.ColumnName) Then
                Continue For
            End If
            ' Names use the schema, parent-name and bracket settings current at call time, not
            ' those of the last build.
            list.Add(nodeDef.GetFullName(SchemaCbx.Checked, ParentNameCbx.Checked, BracketsCBx.Checked))
        Next
        Return list.ToArray()
    End Function

    Public Function GetCheckedObject() As SqlObjectDefinition
        ' Returns the tag of the first tagged node in traversal order, which may be a parent
        ' object or a column, or Nothing when no tagged node exists.
        For Each node In ObjectsTree.Nodes.Descendants(True)
            If node.Tag Is Nothing Then
                Continue For
            End If
            Return DirectCast(node.Tag, SqlObjectDefinition)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The checked columns of tables and views as editable columns: each writes to its own table or view, where its
    ''' rows are found by the primary key columns of that object.
    ''' </summary>
    Public Function GetSelectedColumnsInfo() As List(Of UpdatableColumnInfo)
        ' Entries whose parent is a procedure are left out. Key names are joined with
        ' ID_COLUMN_DELIMITER, so keys Id and Code become Id, the delimiter, then Code.
        Return (From node In ObjectsTree.Nodes.Descendants(True)
                Let def = TryCast(node.Tag, SqlObjectDefinition)
                Where def IsNot Nothing AndAlso def.IsColumn AndAlso def.ParentType <> SqlObjectDefinitionType.Procedure
                Select New UpdatableColumnInfo With {.ColumnName = def.ColumnName, .TableName = def.ParentFullNameSafe,
                    .IDColumnsNames = String.Join(UpdatableColumnInfo.ID_COLUMN_DELIMITER, def.GetParentKeyNames())}).ToList()
    End Function

    Private Sub ObjectsTree_NodeMouseDoubleClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles ObjectsTree.NodeMouseDoubleClick
        ' Uses the tree's selected node rather than the clicked node in e. With no selection, or
        ' with a type node, nothing is raised.
        Dim node = ObjectsTree.SelectedNode
        If node Is Nothing OrElse node.Tag Is Nothing Then
            Exit Sub
        End If
        Dim nodeDef = DirectCast(node.Tag, SqlObjectDefinition)
        Dim columns As String() = Nothing
        ' For a column the array holds only its own full name. For a parent object it stays
        ' Nothing, and the last argument is the object's own name.
        If Not String.IsNullOrEmpty(nodeDef.ColumnName) Then
            columns = {nodeDef.GetFullName(SchemaCbx.Checked, ParentNameCbx.Checked, BracketsCBx.Checked)}
        End If
        RaiseEvent UseClick(Me, New UseObjectEventArgs(nodeDef.ParentType, nodeDef.ParentObject().GetFullName(SchemaCbx.Checked, ParentNameCbx.Checked, BracketsCBx.Checked), columns, nodeDef.GetFullName(SchemaCbx.Checked, ParentNameCbx.Checked, BracketsCBx.Checked)))
    End Sub

#End Region

#Region "Controls Handling"

    Private Sub UseBtn_Click(sender As Object, e As System.EventArgs) Handles UseBtn.Click
        ' The event's type and parent name come from the first tagged node, while the columns are
        ' all column nodes from GetCheckedColumnsNames, joined with commas for the last argument:
        ' columns a and b give "a,b".
        Dim checkedObject = GetCheckedObject()
        If checkedObject Is Nothing Then
            Return
        End If
        If Not String.IsNullOrWhiteSpace(Me.Text) Then
            Dim cols = GetCheckedColumnsNames()
            RaiseEvent UseClick(Me, New UseObjectEventArgs(checkedObject.ParentType, checkedObject.ParentObject().GetFullName(SchemaCbx.Checked, ParentNameCbx.Checked, BracketsCBx.Checked), cols, String.Join(",", cols)))
        End If
    End Sub

    Public Event UseClick(sender As Object, e As UseObjectEventArgs)

    Private Sub CancelBtn_Click(sender As Object, e As EventArgs) Handles CancelBtn.Click
        ' Closing raises FormClosing, which cancels any running build.
        Close()
    End Sub

    Private Sub FiltersTbs_TextChanged(sender As Object, e As EventArgs) Handles FilterTb.TextChanged
        ' Every text change restarts the build and cancels any run in progress. Checkbox changes
        ' alone do not rebuild; their states are read at the next rebuild.
        BuildObjectsTree()
    End Sub

    Private Sub ExpandAllMI_Click(sender As Object, e As EventArgs) Handles ExpandAllMI.Click
        ObjectsTree.ExpandAll()
    End Sub

    Private Sub CollapseAllMI_Click(sender As Object, e As EventArgs) Handles CollapseAllMI.Click
        ObjectsTree.CollapseAll()
    End Sub

    Private Sub Me_HelpRequested(sender As Object, hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        HelpMap.HelpMe(Me, "SQLConfigurationAssistant.html#AssistantfortheReadQuery")
    End Sub

    Private Sub RefreshBtn_Click(sender As Object, e As EventArgs) Handles RefreshBtn.Click
        Try
            Cursor = Cursors.WaitCursor
            ' If the reload throws, BuildObjectsTree is skipped, so the old tree stays and the
            ' error is shown. The cursor is restored either way.
            RefreshObjects(True)
            BuildObjectsTree()
        Catch ex As Exception
            MessageBox.Show("An error occured while loading objects." & vbCrLf & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub SqlObjectsBrowserUF_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Cancelling here stops the worker from queueing more node adds onto a closing form, and
        ' the completed handler then finds IsDisposed set.
        If treeBuilder IsNot Nothing AndAlso treeBuilder.IsBusy Then
            treeBuilder.CancelAsync()
        End If
    End Sub

    Private Sub ObjectsTree_AfterCheck(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles ObjectsTree.AfterCheck
        Try
            ' The button is enabled only while GetCheckedObject finds a tagged node, and an
            ' exception leaves its state unchanged.
            UseBtn.Enabled = GetCheckedObject() IsNot Nothing
        Catch
        End Try

    End Sub
#End Region

#Region "Members"
    Private _source As SqlDataSource
    ''' <summary>
    ''' Starts empty and is replaced, not modified, by RefreshObjects. A worker enumerates whichever
    ''' list was current when its loop began.
    ''' </summary>
    Private _AllObjects As List(Of SqlObjectDefinition) = New List(Of SqlObjectDefinition)
#End Region
End Class
