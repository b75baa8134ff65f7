' Builds a SQL editor form with a browsable tree of database objects, autocomplete, and generators
' for SELECT, INSERT, DELETE and JOIN snippets. The object definitions come from the view's parent
' source into _AllObjects, which then feeds the schema filter, the autocomplete menu and the tree.
' The tree is rebuilt on a BackgroundWorker that filters definitions off the UI thread and
' marshals each node insertion back through Invoke. Tree context-menu and double-click actions
' turn the tagged definition into SQL text. That text either replaces the whole script or is
' inserted at the caret, depending on the current selection and the Shift key.
Imports System.ComponentModel
Imports DalbeTra.Api
Imports DalbeTra.Api.Gui
Imports FastColoredTextBoxNS

Public Class SqlTextEditorUF
#Region " Private Members "

    ''' <summary>
    ''' Supplies the object definitions, the parameter store and the Name that a double-click
    ''' overwrites.
    ''' </summary>
    Private _View As SqlDataView
    ''' <summary>
    ''' Flat list where each entry carries a parent object and, for column entries, a column name;
    ''' it is read by the worker thread and replaced wholesale by RefreshObjects.
    ''' </summary>
    Private _AllObjects As New List(Of SqlObjectDefinition)

    Private _PopupMenu As AutocompleteMenu

#End Region

#Region " Constructors "

    Public Sub New(ByVal View As SqlDataView, ByVal sqlText As String)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        ' Setup images
        Dim objectLst As New ImageList With {.ImageSize = New Size(16, 16)}
        ' The image indexes are fixed slots: 3 is used for columns and 4 for parameters in
        ' RefreshAutoCompleteMenu, while parent items use their ParentType's integer value as the
        ' index.
        objectLst.Images.Add(0, My.Resources.Menu_Table)
        objectLst.Images.Add(1, My.Resources.Menu_View)
        objectLst.Images.Add(2, My.Resources.Menu_Procedure)
        objectLst.Images.Add(3, My.Resources.Menu_Column)
        objectLst.Images.Add(4, My.Resources.Menu_Parameter)

        ' Initialize the intellisense popup
        _PopupMenu = New AutocompleteMenu(SyntaxTB) With {.ImageList = objectLst, .SelectedColor = Color.Teal, .SearchPattern = "[\w\.{]"}

        ' The view must be stored before RefreshObjects runs, because the fetch and the parameter
        ' list both go through it.
        _View = View
        SQL = sqlText

        ' The font must exist before BuildObjectsTree starts the worker, because every parent and
        ' column node is given this font.
        _NodeFont = New Font(ObjectsTree.Font, FontStyle.Regular)
        RefreshObjects(False)
        BuildObjectsTree()

    End Sub

    ''' <summary>
    ''' The Finally block rebuilds the schema list and autocomplete from whatever _AllObjects holds
    ''' even when the fetch throws; the exception still reaches the caller (the refresh button shows
    ''' it, the constructor lets it escape). Force is False at construction and True from the
    ''' refresh button.
    ''' </summary>
    Private Sub RefreshObjects(ByVal force As Boolean)
        Try
            _AllObjects = _View.ParentSource.GetDatabaseObjectsDefinitions(force)
        Finally
            RefreshSchemaList()
            RefreshAutoCompleteMenu()
        End Try
    End Sub

    Private Sub RefreshSchemaList()
        Try
            ' Rebinding the DataSource changes the selected index, so the handler is detached to
            ' avoid starting tree rebuilds mid-refresh, and is reattached in Finally even if
            ' binding fails.
            RemoveHandler SchemaCB.SelectedIndexChanged, AddressOf FiltersTbs_TextChanged
            Dim activeSchema As String = SchemaCB.Text

            Dim schemas As List(Of String) = _AllObjects.Select(Function(o) o.Schema).Distinct().ToList()
            schemas.Sort()
            ' The "<All>" sentinel is placed first after sorting, and the worker compares against
            ' this same constant to skip schema filtering.
            schemas.Insert(0, ALL_SCHEMA)
            SchemaCB.DataSource = schemas.ToArray()

            ' Restores the schema chosen before the refresh so a forced reload keeps the user's
            ' filter.
            SchemaCB.SelectedItem = activeSchema
        Finally
            AddHandler SchemaCB.SelectedIndexChanged, AddressOf FiltersTbs_TextChanged
        End Try
    End Sub

    ''' <summary>
    ''' One HashSet guards parent names, bare column names and "parent.column" strings together. So
    ''' a column named like an existing table is offered only once, with the icon of whichever came
    ''' first. Parameters are added afterwards without that check.
    ''' </summary>
    Private Sub RefreshAutoCompleteMenu()
        ' Thanks to tags autocomplete items, we can have an id, a type and a corresponding icon but different labels.

        ' Autocomplete list, corresponding to AutocompleteItem (suggestions)
        Dim autoCompleteItems As New List(Of AutocompleteItem)
        ' Add all possible words, to avoid duplicate in suggestion
        ' Perf note: check existence in a join hashset is much faster than on list.
        Dim knownWords As New HashSet(Of String)

        ' Add schema, tables and columns
        For Each o As SqlObjectDefinition In _AllObjects
            Dim parentName As String = o.ParentName

            ' Add parents
            If Not knownWords.Contains(parentName) Then
                ' ParentType's integer value doubles as the image index into the list built in the
                ' constructor.
                autoCompleteItems.Add(New AutocompleteItem(parentName, CInt(o.ParentType)))
                knownWords.Add(parentName)
            End If

            ' Add columns only, no duplicate
            Dim column As String = o.ColumnName
            ' Entries with no column name contribute only their parent name.
            If Not String.IsNullOrEmpty(column) Then
                If Not knownWords.Contains(column) Then
                    knownWords.Add(column)
                    autoCompleteItems.Add(New AutocompleteItem(column, 3))
                End If
                ' Add parent + column
                Dim full As String = String.Format("{0}.{1}", parentName, column)
                If Not knownWords.Contains(full) Then
                    ' For a column Id under parent Orders, this adds "Orders.Id" alongside the
                    ' bare "Id" added just above.
                    autoCompleteItems.Add(New AutocompleteTableColumnItem(full) With {.ImageIndex = 3})
                    knownWords.Add(full)
                End If
            End If
        Next

        ' Add available parameters
        For Each param As SensParameter In _View.ParametersStore.GetParameters
            ' The inserted text is the parameter's SystemName while the menu shows its Name, using
            ' the (text, imageIndex, menuText) overload.
            autoCompleteItems.Add(New AutocompleteItem(param.SystemName, 4, param.Name))
        Next

        ' Note: refresh is fast, there is no need to cache items
        _PopupMenu.Items.SetAutocompleteItems(autoCompleteItems)
    End Sub

#End Region

#Region " Objects Tree and Filters "

    ''' <summary>
    ''' Holds only the most recently started worker; earlier ones are cancelled but not tracked.
    ''' </summary>
    Private _TreeBuilder As BackgroundWorker
    Private _NodeFont As Font
    ''' <summary>
    ''' Set by the context-menu generators (not by double-click) and exposed through
    ''' LastScriptedObject.
    ''' </summary>
    Private _LastScriptedObject As SqlObjectDefinition
    Private Const ALL_SCHEMA As String = "<All>"

    Private Sub RefreshBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RefreshBtn.Click
        Try
            ' The wait cursor is restored in Finally whether the reload succeeds or fails.
            Cursor = Cursors.WaitCursor
            RefreshObjects(True)
            ' The tree rebuild runs only if the reload did not throw; the schema list and
            ' autocomplete were already refreshed by RefreshObjects' Finally.
            BuildObjectsTree()
        Catch ex As Exception
            MessageBox.Show("An error occured while loading objects." + vbCrLf + ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Both the filter text box and the schema combo trigger a full rebuild on each change, and
    ''' each rebuild cancels the previous worker.
    ''' </summary>
    Private Sub FiltersTbs_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles FilterTb.TextChanged, SchemaCB.SelectedIndexChanged
        BuildObjectsTree()
    End Sub

    Private Sub BuildObjectsTree()

        ' BeginUpdate here is paired with the EndUpdate in BuildObjectTreeCompleted, so painting
        ' stays suspended while the worker adds nodes.
        ObjectsTree.BeginUpdate()
        ObjectsTree.Nodes.Clear()

        ' Cancellation is only requested; the old worker stops at its next CancellationPending
        ' check, and its nodes have already been cleared above.
        If _TreeBuilder IsNot Nothing AndAlso _TreeBuilder.IsBusy Then
            _TreeBuilder.CancelAsync()
        End If
        _TreeBuilder = New BackgroundWorker With {.WorkerSupportsCancellation = True}

        ' Register Events
        AddHandler _TreeBuilder.DoWork, AddressOf BuildObjectsTreeWork
        AddHandler _TreeBuilder.RunWorkerCompleted, AddressOf BuildObjectTreeCompleted

        'Do Work In Thread
        _TreeBuilder.RunWorkerAsync(New String() {FilterTb.Text, SchemaCB.Text})
    End Sub

#Region "Work Events"

    ''' <summary>
    ''' Runs on the worker thread: each definition is filtered by schema and search text, then its
    ''' nodes are created on the UI thread via Invoke. The result is three levels: a type folder,
    ''' the parent object, then the column.
    ''' </summary>
    Private Sub BuildObjectsTreeWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)

        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
        Dim searchKey As String = e.Argument(0)
        Dim schema As String = e.Argument(1)

        ' The cancellation check comes before any filtering, so a superseded worker stops within
        ' one definition.
        For Each def As SqlObjectDefinition In _AllObjects
            If worker.CancellationPending Then
                e.Cancel = True
                Return
            End If

            ' A definition is skipped only when a specific schema is chosen and it differs from
            ' that schema.
            If schema <> ALL_SCHEMA AndAlso def.Schema <> schema Then Continue For

            ' Apply filter over full name
            If Not String.IsNullOrEmpty(searchKey) Then
                ' The search is case-insensitive over the name returned by GetFullName.
                Dim Found As Boolean = def.GetFullName(False, True, False).Search(searchKey, StringComparison.InvariantCultureIgnoreCase)
                ' If the filter does not match the column nor table nor schema nor db, skip.
                If Not Found Then Continue For
            End If

            ' Root nodes are created if needed
            Dim addNodes As New Action(Sub()
                ' This is checked again on the UI thread, because the Invoke may run after a newer
                ' rebuild has cleared the tree; the check keeps stale nodes out of it.
                If worker.CancellationPending Then Return
                Dim rootNode As TreeNode = Nothing
                ' Find with False searches only direct children. For ParentType Table, the folder
                ' has key "Table" and text "Tables", and it is created the first time a table
                ' passes the filter.
                Dim rootColl() As TreeNode = ObjectsTree.Nodes.Find(def.ParentType.ToString, False)
                If rootColl.Length = 0 Then
                    rootNode = AddNodeThreadSafe(ObjectsTree.Nodes, def.ParentType.ToString, def.ParentType.ToString & "s")
                Else
                    rootNode = rootColl(0)
                End If
                ' Parent node
                Dim tableColl() As TreeNode = rootNode.Nodes.Find(def.ParentFullName, False)
                If tableColl.Length = 0 Then
                    rootNode = AddNodeThreadSafe(rootNode.Nodes, def.ParentFullName, def.ParentFullName)
                    rootNode.NodeFont = _NodeFont
                    Me.SetNodeTagThreadSafe(rootNode, def.ParentObject)
                Else
                    rootNode = tableColl(0)
                End If
                ' Column node if any
                If Not String.IsNullOrWhiteSpace(def.ColumnName) Then
                    Dim colNode() As TreeNode = rootNode.Nodes.Find(def.ColumnName, False)
                    If colNode.Length = 0 Then
                        rootNode = AddNodeThreadSafe(rootNode.Nodes, def.ColumnName, def.ColumnName)
                        rootNode.NodeFont = _NodeFont
                        Me.SetNodeTagThreadSafe(rootNode, def)
                    End If
                End If
            End Sub)
            ' Invoke blocks the worker until the nodes are added, so the Thread-Safe helpers
            ' inside the lambda take their direct branch.
            If Me.InvokeRequired Then Me.Invoke(addNodes) Else addNodes()
        Next

    End Sub

    ''' <summary>
    ''' When called off the UI thread, this re-invokes itself on the UI thread and returns that
    ''' result. It returns Nothing if the collection has been disposed, for example after the form
    ''' closed.
    ''' </summary>
    Private Function AddNodeThreadSafe(ByVal nodes As TreeNodeCollection, ByVal key As String, ByVal nodeText As String) As TreeNode
        If Me.InvokeRequired Then
            Dim d As New Func(Of TreeNode)(Function()
                                               Return Me.AddNodeThreadSafe(nodes,
                                               key, nodeText)
                                           End Function)
            Return DirectCast(Me.Invoke(d), TreeNode)
        Else
            Try
                Return nodes.Add(key, nodeText)
            Catch ex As ObjectDisposedException
                Return Nothing
            End Try
        End If
    End Function

    ''' <summary>
    ''' This follows the same marshalling pattern as AddNodeThreadSafe, but it returns no value.
    ''' </summary>
    Private Sub SetNodeTagThreadSafe(ByVal node As TreeNode, ByVal nodeTag As Object)
        If Me.InvokeRequired Then
            Dim d As New Action(Sub()
                                    Me.SetNodeTagThreadSafe(node, nodeTag)
                                End Sub)
            Me.Invoke(d)
        Else
            Try
                node.Tag = nodeTag
            Catch ex As ObjectDisposedException
                ' Note: Silently ignore if the tree is gone.
            End Try
        End If
    End Sub

#End Region

#Region "Work Completed"

    ''' <summary>
    ''' Runs for every finished worker, including cancelled ones. The worker is disposed first, and
    ''' nothing touches controls once the form is disposed.
    ''' </summary>
    Private Sub BuildObjectTreeCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        ' Free the work object
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
        worker.Dispose()
        If IsDisposed Then Return
        'Handle Errors
        If Not e.Error Is Nothing Then
            ' An error is shown, but the tree is still expanded and EndUpdate still runs, so the
            ' nodes built so far remain visible.
            MessageBox.Show(e.Error.Message)
        End If
        If Not e.Cancelled Then
            ' With a search term, everything is expanded so the matching columns show; without
            ' one, only the type folders are opened.
            If FilterTb.Text <> "" Then
                ObjectsTree.ExpandAll()
            Else
                For Each node As TreeNode In ObjectsTree.Nodes
                    node.Expand()
                Next
            End If
        End If
        ' This resumes the painting that BuildObjectsTree suspended.
        ObjectsTree.EndUpdate()
    End Sub

#End Region

    Private Sub ExpandAllMI_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExpandAllMI.Click
        ObjectsTree.ExpandAll()
    End Sub

    Private Sub CollapseAllMI_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CollapseAllMI.Click
        ObjectsTree.CollapseAll()
    End Sub

#End Region

#Region " Editor "

    ''' <summary>
    ''' Reading and writing the SQL text goes straight to the syntax box; the constructor sets the
    ''' initial script through this property.
    ''' </summary>
    Public Property SQL() As String
        Get
            Return SyntaxTB.Text
        End Get
        Set(ByVal value As String)
            SyntaxTB.Text = value
        End Set
    End Property

    Public ReadOnly Property LastScriptedObject As SqlObjectDefinition
        Get
            Return _LastScriptedObject
        End Get
    End Property

    ''' <summary>
    ''' This uses SelectedNode, not RightClickedNode. Type folders have no Tag and are ignored.
    ''' </summary>
    Private Sub ObjectsTree_NodeMouseDoubleClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles ObjectsTree.NodeMouseDoubleClick

        Dim selectedNode As TreeNode = ObjectsTree.SelectedNode
        If selectedNode?.Tag Is Nothing Then Return

        Try
            Dim sqlObj As SqlObjectDefinition = CType(selectedNode.Tag, SqlObjectDefinition)
            Dim objName As String = GetObjectSettingName(sqlObj)
            ' An empty generated name leaves the script untouched.
            If String.IsNullOrEmpty(objName) Then Return

            ' If the editor is empty or all its text is selected, the script is replaced by a
            ' SELECT and the view is renamed after the parent; otherwise only the object's name is
            ' inserted at the caret.
            If Not IsInPlaceQuery() Then
                ' Replace whole script
                SyntaxTB.Text = GetSelectQuery(sqlObj, False, IsFlatQuery())
                ' Reset pos to end to avoid wrong offset on auto-scroll
                SyntaxTB.SelectionStart = SyntaxTB.Text.Length
                ' The view takes the parent's name even when a column node was double-clicked.
                _View.Name = sqlObj.ParentName
            Else
                ' Insert into existing script
                SyntaxTB.InsertText(objName, True)
            End If

            ' Set focus
            Me.ActiveControl = SyntaxTB

        Catch ex As Exception
            MessageBox.Show("Text cannot be inserted." + vbCrLf + ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Chooses which commands show for the right-clicked node. Folder nodes (or no node) only get
    ''' expand and collapse. Parent-object nodes get the full set, and column nodes get the
    ''' select-list and join items.
    ''' </summary>
    Private Sub TreeCM_Opening(sender As Object, e As CancelEventArgs) Handles TreeCM.Opening

        ' Get the selected node
        Dim clickedNode As TreeNode = ObjectsTree.RightClickedNode
        ' A null node makes the null-conditional yield Nothing, so it counts as a folder.
        Dim isFolder As Boolean = clickedNode?.Tag Is Nothing
        ' Despite its name, onColumn is True when the tag has an empty column name, meaning the
        ' node is a parent object; a Nothing column name also compares equal to "".
        Dim onColumn As Boolean = (Not isFolder AndAlso CType(clickedNode.Tag, SqlObjectDefinition).ColumnName = "")
        ' The menu does not open at all for procedure parent nodes.
        If onColumn AndAlso CType(clickedNode.Tag, SqlObjectDefinition).ParentType = SqlObjectDefinitionType.Procedure Then
            e.Cancel = True
            Exit Sub
        End If

        ' Enable and Disable commands
        ExpandAllMI.Visible = isFolder
        CollapseAllMI.Visible = isFolder

        SelectAllMI.Visible = onColumn
        SelectListMI.Visible = Not isFolder
        tss1.Visible = onColumn

        DeleteMI.Visible = onColumn
        InsertIntoMI.Visible = onColumn

        JoinMI.Visible = Not isFolder
        FullJoinMI.Visible = Not isFolder
        LeftJoinMI.Visible = Not isFolder
        RightJoinMI.Visible = Not isFolder
        tss2.Visible = Not isFolder

    End Sub

    Private Sub SelectAllMI_Click(sender As Object, e As EventArgs) Handles SelectAllMI.Click
        InsertSelectQuery(False)
    End Sub

    Private Sub SelectListMI_Click(sender As Object, e As EventArgs) Handles SelectListMI.Click
        InsertSelectQuery(True)
    End Sub

    ''' <summary>
    ''' namedColumns False gives SELECT *, and True lists every column, identity included.
    ''' </summary>
    Private Sub InsertSelectQuery(ByVal namedColumns As Boolean)

        ' Get the selected node
        Dim selectedNode As TreeNode = ObjectsTree.RightClickedNode
        If selectedNode?.Tag Is Nothing Then Return

        Dim query As String = GetSelectQuery(CType(selectedNode.Tag, SqlObjectDefinition), namedColumns, IsFlatQuery())
        ' The same rule as double-click applies: the snippet is inserted at the caret unless the
        ' editor is empty or fully selected, in which case it replaces the script.
        If IsInPlaceQuery() Then
            ' Insert name only
            SyntaxTB.InsertText(query, True)
        Else
            ' Replace all
            SyntaxTB.Text = query
        End If
        ' Keep the last scripted
        _LastScriptedObject = CType(selectedNode.Tag, SqlObjectDefinition)

        ' Set focus
        Me.ActiveControl = SyntaxTB
    End Sub

    Private Sub InsertIntoMI_Click(sender As Object, e As EventArgs) Handles InsertIntoMI.Click

        ' Get the selected node
        Dim selectedNode As TreeNode = ObjectsTree.RightClickedNode
        If selectedNode?.Tag Is Nothing Then Return

        ' Identity columns are left out of the INSERT column list and its parameters.
        Dim query As String = GetInsertQuery(CType(selectedNode.Tag, SqlObjectDefinition), IsFlatQuery())
        If IsInPlaceQuery() Then
            ' Insert name only
            SyntaxTB.InsertText(query, True)
        Else
            ' Replace all
            SyntaxTB.Text = query
        End If
        ' Keep the last scripted
        _LastScriptedObject = CType(selectedNode.Tag, SqlObjectDefinition)

        ' Set focus
        Me.ActiveControl = SyntaxTB
    End Sub

    Private Sub DeleteMI_Click(sender As Object, e As EventArgs) Handles DeleteMI.Click

        ' Get the selected node
        Dim selectedNode As TreeNode = ObjectsTree.RightClickedNode
        If selectedNode?.Tag Is Nothing Then Return

        ' The WHERE clause comes from the parent's key names, or from a placeholder if there are
        ' none.
        Dim query As String = GetDeleteQuery(CType(selectedNode.Tag, SqlObjectDefinition), IsFlatQuery())
        If IsInPlaceQuery() Then
            ' Insert name only
            SyntaxTB.InsertText(query, True)
        Else
            ' Replace all
            SyntaxTB.Text = query
        End If
        ' Keep the last scripted
        _LastScriptedObject = CType(selectedNode.Tag, SqlObjectDefinition)

        ' Set focus
        Me.ActiveControl = SyntaxTB
    End Sub

    Private Sub JoinMI_Click(sender As Object, e As EventArgs) Handles JoinMI.Click
        InsertJoinQuery(Nothing)
    End Sub

    Private Sub LeftJoinMI_Click(sender As Object, e As EventArgs) Handles LeftJoinMI.Click
        InsertJoinQuery("LEFT")
    End Sub

    Private Sub RightJoinMI_Click(sender As Object, e As EventArgs) Handles RightJoinMI.Click
        InsertJoinQuery("RIGHT")
    End Sub

    Private Sub FullJoinMI_Click(sender As Object, e As EventArgs) Handles FullJoinMI.Click
        InsertJoinQuery("FULL")
    End Sub

    ''' <summary>
    ''' JoinSide is Nothing for a plain JOIN. Joins are always inserted at the caret and never
    ''' replace the script.
    ''' </summary>
    Private Sub InsertJoinQuery(ByVal JoinSide As String)

        ' Get the selected node
        Dim selectedNode As TreeNode = ObjectsTree.RightClickedNode
        If selectedNode?.Tag Is Nothing Then Return

        Dim query As String = GetJoinQuery(CType(selectedNode.Tag, SqlObjectDefinition), JoinSide, IsFlatQuery())
        SyntaxTB.InsertText(query, True)
        ' Keep the last scripted
        _LastScriptedObject = CType(selectedNode.Tag, SqlObjectDefinition)

        ' Set focus
        Me.ActiveControl = SyntaxTB
    End Sub

    ''' <summary>
    ''' A line break followed by a tab indents each clause body; FlattenQuery relies on this exact
    ''' pair.
    ''' </summary>
    Private Const nlt As String = vbCrLf + vbTab

    ''' <summary>
    ''' Tables and views give SELECT text; a parent node lists all or named columns, while a column
    ''' node selects that one column FROM its parent. Procedures give EXEC, and other types return
    ''' just the name.
    ''' </summary>
    Private Function GetSelectQuery(ByVal obj As SqlObjectDefinition, ByVal namedColumns As Boolean, ByVal flat As Boolean) As String

        Dim objName As String = GetObjectSettingName(obj)

        Select Case obj.ParentType
            Case SqlObjectDefinitionType.View, SqlObjectDefinitionType.Table
                If String.IsNullOrEmpty(obj.ColumnName) Then
                    If namedColumns Then
                        ' For columns Id and Name, flattening this gives "SELECT [Id] ,[Name] FROM
                        ' <name> ", with a double space after FROM from the space plus the
                        ' flattened line break.
                        objName = "SELECT" + String.Format("{0}[{1}]{2}", nlt, Join(GetColumns(obj, True), String.Format("]{0},[", nlt)), vbCrLf) +
                                  String.Format("FROM {0}{1}", nlt, objName)
                    Else
                        objName = String.Format("SELECT{0}*{1}FROM{2}{3}", nlt, vbCrLf, nlt, objName)
                    End If
                Else
                    objName = String.Format("SELECT{0}{1}{2}FROM{3}", nlt, objName, vbCrLf, nlt) +
                              GetObjectSettingName(obj.ParentObject())
                End If
            Case SqlObjectDefinitionType.Procedure
                objName = "EXEC " & objName
        End Select

        Return FlattenQuery(objName & vbCrLf, flat)
    End Function

    ''' <summary>
    ''' With no non-identity columns, the result is just a line break, or a single space when
    ''' flattened.
    ''' </summary>
    Private Function GetInsertQuery(ByVal obj As SqlObjectDefinition, ByVal flat As Boolean) As String

        Dim columns() As String = GetColumns(obj, False)
        Dim objName As String = ""

        If columns.Count > 0 Then
            ' Each parameter is derived from its column name in the same order, so the VALUES line
            ' matches the column list.
            Dim params() As String = GetParamNames(columns)
            objName = String.Format("INSERT INTO {0} (", obj.ParentFullNameSafe) +
                      String.Format("{0}[{1}]){2}", nlt, Join(columns, String.Format("]{0},[", nlt)), vbCrLf) +
                      "VALUES (" + String.Format("{0}{1})", nlt, Join(params, String.Format("{0},", nlt)))
        End If

        Return FlattenQuery(objName & vbCrLf, flat)
    End Function

    Private Function GetDeleteQuery(ByVal obj As SqlObjectDefinition, ByVal flat As Boolean) As String

        Dim keyNames As String() = obj.GetParentKeyNames()
        Dim objName As String = String.Format("DELETE FROM{0}{1}{2}WHERE{3}", nlt, obj.ParentFullNameSafe, vbCrLf, nlt)
        If keyNames.IsNullOrEmpty Then
            objName = objName + "<key column name> = @Id"
        Else
            Dim conditions As String = Nothing
            For Each k As String In keyNames
                ' The first pass compares Nothing with "", which VB treats as equal, so no AND is
                ' added. Keys Id and Code give "[Id]=@Id" then a line break, a tab and "AND
                ' [Code]=@Code".
                If conditions <> "" Then conditions += String.Format("{0}AND ", nlt)
                conditions += String.Format("[{0}]={1}", k, GetParamNames(New String() {k})(0))
            Next
            objName = objName + conditions
        End If

        Return FlattenQuery(objName & vbCrLf, flat)
    End Function

    ''' <summary>
    ''' With Side Nothing the text starts with "JOIN"; with "LEFT" it starts with "LEFT JOIN". A
    ''' column node fills the right side of ON with that column.
    ''' </summary>
    Private Function GetJoinQuery(ByVal obj As SqlObjectDefinition, ByVal Side As String, ByVal flat As Boolean)
        Dim objName As String = Side
        If Not String.IsNullOrEmpty(Side) Then objName += " "
        objName += String.Format("JOIN{0}{1}{2}ON{3}", nlt, obj.ParentFullNameSafe, vbCrLf, nlt)
        If String.IsNullOrEmpty(obj.ColumnName) Then
            objName = objName + "<table1.column> = <table2.column>"
        Else
            objName = objName + String.Format("<table1.column> = [{0}]", obj.ColumnName)
        End If
        Return FlattenQuery(objName & vbCrLf, flat)
    End Function

    ''' <summary>
    ''' Column definitions use False for the first two GetFullName flags, and every other definition
    ''' uses True.
    ''' </summary>
    Private Function GetObjectSettingName(obj As SqlObjectDefinition) As String
        Dim forceSchema As Boolean = Not obj.IsColumn
        Return obj.GetFullName(forceSchema, forceSchema, True)
    End Function

    ''' <summary>
    ''' Columns are matched by ParentFullName across the whole _AllObjects list; includeIdentity
    ''' False drops entries flagged IsIdentity.
    ''' </summary>
    Private Function GetColumns(ByVal obj As SqlObjectDefinition, ByVal includeIdentity As Boolean) As String()
        Return (From sod In _AllObjects Where sod.ParentFullName = obj.ParentFullName AndAlso (includeIdentity OrElse Not sod.IsIdentity)
                Select sod.ColumnName).ToArray()
    End Function

    Private Function GetParamNames(ByVal Columns As String()) As String()
        ' ProperCase capitalises each word before ToAlphanumeric runs; "customer id" becomes
        ' "Customer Id" at that step, and the result gets an "@" prefix.
        Return (From cn In Columns Select "@" + StrConv(cn, VbStrConv.ProperCase).ToAlphanumeric("")).ToArray()
    End Function

    Private Function IsFlatQuery() As Boolean
        ' Queries are flattened to one line unless Shift is held when the command fires.
        Return If((ModifierKeys And Keys.Shift) = Keys.Shift, False, True)
    End Function

    Private Function IsInPlaceQuery() As Boolean
        ' This is False for an empty editor or when the selection covers the whole text, which are
        ' the cases where a generator replaces the script.
        Return If(String.IsNullOrEmpty(SyntaxTB.Text), False, Not Object.Equals(SyntaxTB.Text, SyntaxTB.SelectedText))
    End Function

    Private Function FlattenQuery(ByVal query As String, ByVal flatten As Boolean) As String
        If Not flatten Then Return query
        ' nlt must be replaced before vbCrLf; otherwise the tabs after each line break would
        ' remain in the one-line query.
        Return query.Replace(nlt, " ").Replace(vbCrLf, " ")
    End Function

    Private Sub BrowseParametersBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BrowseParametersBtn.Click
        Try
            Using dlg As New ParametersStoreConfigurationUF(_View.ParametersStore, True)
                ' Text is inserted only when the dialog returns OK and a parameter was chosen.
                If dlg.ShowDialog = Windows.Forms.DialogResult.OK AndAlso dlg.SelectedParameter IsNot Nothing Then
                    SyntaxTB.InsertText(SensParameter.AsSystemName(dlg.SelectedParameterPath), True)
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show("An error occured while browsing parameters." + vbCrLf + ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

    Private Sub SqlObjectsBrowserUF_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cancelling lets the worker's loop end, and its completed handler returns early once the
        ' form is disposed.
        If _TreeBuilder IsNot Nothing AndAlso _TreeBuilder.IsBusy Then
            _TreeBuilder.CancelAsync()
        End If
    End Sub

    Private Sub Me_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Opens the help topic mapped to this editor.
        HelpMap.HelpMe(Me, "SQLConfigurationAssistant.html#AssistantfortheReadQuery")
    End Sub

    ''' <summary>
    ''' This handler is empty; schema changes are handled by FiltersTbs_TextChanged, which also
    ''' handles this event.
    ''' </summary>
    Private Sub SchemaCB_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SchemaCB.SelectedIndexChanged
    End Sub
End Class
