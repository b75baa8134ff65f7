' Displays the controller's dispatchers as a tree of data sources, data views, layouts and boards,
' and keeps that tree in step with the controller, the licence state and a text search. Each
' rebuild clears the nodes and recreates them from the controller's model, skipping paths that
' ShowPath rejects. It then restores expansion by full path, and DecorateTree sets fonts, colours
' and icon keys from the controller's active items. FilterNodes runs its own rebuild and prunes it
' against SearchExpression, which reaches it through a debouncer; OnDrawNode then paints
' active-item and search-match highlights over each drawn node. Drag-and-drop only reorders
' siblings under one real parent, writes the new order back into the model's collections and ends
' with a rebuild.
Imports System.ComponentModel
Imports System.Drawing.Imaging

Namespace DalbeTra.Api.Gui
'''<summary>
''' An extended class of TreeView suitable for displaying DalbeTra dispatchers and related data
''' </summary>
<ToolboxItem(False)>
Public Class DalbeTraTree
    Inherits TreeViewMultiDragDrop


#Region "Fields and properties"

    ''' <summary>
    ''' Declared WithEvents so every Handles _Controller clause below is detached from the old
    ''' controller and attached to the new one whenever this field is assigned.
    ''' </summary>
    Private WithEvents _Controller As DalbeTraController
    Public ReadOnly Property Controller As DalbeTraController
        Get
            Return _Controller
        End Get
    End Property

    ''' <summary>
    ''' A new controller makes every existing node stale, so the whole tree is rebuilt and filtered
    ''' at once with redraw suspended.
    ''' </summary>
    Public Sub SetController(ByVal controller As DalbeTraController)
        _Controller = controller
        RebuildTree(True)
    End Sub

    ''' <summary>
    ''' Sets whether the control should be refreshed while optimizing the layout
    ''' </summary>
    Private Sub RebuildTree(SuspendLayout As Boolean)
        ' The base build runs with the caller's redraw choice; FilterNodes then runs its own base
        ' build inside BeginUpdate and prunes it, so the visible result always reflects the
        ' current SearchExpression.
        _RebuildTreeBase(SuspendLayout)
        FilterNodes()
    End Sub

    ''' <summary>
    ''' Sets whether the control should be refreshed while optimizing the layout
    ''' </summary>
    Private Sub _RebuildTreeBase(SuspendLayout As Boolean)

        ' A rebuild requested while OnNodesMoved writes the new order back is dropped;
        ' OnNodesMoved rebuilds once itself after clearing the flag, so the tree is never
        ' recreated from a half-reordered model.
        If _IsMovingNodes Then Return

        ' Node collections may only be touched on the control's UI thread, so calls from other
        ' threads are re-run there synchronously with the same argument.
        If Me.InvokeRequired Then
            Me.Invoke(Sub() _RebuildTreeBase(SuspendLayout))
            Exit Sub
        End If

        Try
            ' The matching EndUpdate in the Finally block runs only when this call began the
            ' update, keeping the control's update count balanced even if the build throws.
            If SuspendLayout Then Me.BeginUpdate()

            'Save tree before reconstructing
            SaveExpansionStates()

            ' Expansion was captured by full path just before this, because clearing discards
            ' every node together with its state.
            Me.Nodes.Clear()
            'Add Nodes
            For Each _dispatcher In _Controller.Dispatchers
                ' Dispatcher nodes are the roots; the three Nothing arguments give a node with no
                ' source, view or layout.
                Dim pnode As New DalbeTraTreeNode(_dispatcher, Nothing, Nothing, Nothing)
                Me.Nodes.Add(pnode)
                MonitorNodeListChanged(pnode)
                For Each _datasource In _dispatcher.DataNode.DataSources
                    ' Paths accumulate down the hierarchy: a view's path is its source's site
                    ' followed by its own, and a layout's path appends its site to that, so each
                    ' visibility check is made on the full path.
                    Dim dsPath As String = VirtualiseStructure.VirtualSite(_datasource)
                    ' A rejected source is skipped together with all its views and layouts, since
                    ' the inner loops never run for it.
                    If Not ShowPath(_dispatcher.DataNode, dsPath) Then Continue For

                    Dim snode As New DalbeTraTreeNode(_dispatcher, _datasource, Nothing, Nothing)
                    ' The new node is added under whatever node Child returns for the source's
                    ' virtual path, not necessarily directly under the dispatcher node.
                    Dim searchNode As DalbeTraTreeNode = pnode.Child(_datasource.VirtualPath)
                    searchNode.Nodes.Add(snode)
                    MonitorNodeListChanged(snode)


                    For Each _dataview In _datasource.DataViews
                        Dim dVPath As String = dsPath & VirtualiseStructure.VirtualSite(_dataview)
                        If Not ShowPath(_dispatcher.DataNode, dVPath) Then Continue For
                        Dim vnode As New DalbeTraTreeNode(_dispatcher, _datasource, _dataview, Nothing)
                        ' Views are placed relative to their source node and layouts relative to
                        ' their view node, each through the same Child lookup on the item's own
                        ' virtual path.
                        searchNode = snode.Child(_dataview.VirtualPath)
                        searchNode.Nodes.Add(vnode)
                        MonitorNodeListChanged(vnode)

                        'Add layouts
                        For Each _layout In _dataview.Layouts
                            Dim lPath As String = dVPath & VirtualiseStructure.VirtualSite(_layout)
                            If Not ShowPath(_dispatcher.DataNode, lPath) Then Continue For
                            Dim lnode As New DalbeTraTreeNode(_dispatcher, _datasource, _dataview, _layout)
                            searchNode = vnode.Child(_layout.VirtualPath)
                            searchNode.Nodes.Add(lnode)
                            MonitorNodeListChanged(lnode)
                        Next
                    Next
                Next

                'Add board nodes
                For Each _board In _dispatcher.DataNode.Boards
                    ' Board paths start at the dispatcher level, so a board's visibility is judged
                    ' on its own site alone rather than below a source.
                    Dim bsPath As String = VirtualiseStructure.VirtualSite(_board)
                    If Not ShowPath(_dispatcher.DataNode, bsPath) Then Continue For
                    ' Board nodes use the two-argument constructor and, unlike the other node
                    ' kinds, are not passed to MonitorNodeListChanged.
                    Dim bnode As New DalbeTraTreeNode(_dispatcher, _board)
                    Dim searchNode As DalbeTraTreeNode = pnode.Child(_board.VirtualPath)
                    searchNode.Nodes.Add(bnode)
                Next
            Next

            'Restore previous state
            RestoreExpansionStates()

        Finally
            'Finalize
            DecorateTree()
            ' DecorateTree runs in the Finally block before EndUpdate, so even a partly built tree
            ' gets its fonts and icons and is repainted only once.
            If SuspendLayout Then
                Me.EndUpdate()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' An administrator sees every path regardless of the data node's own visibility settings;
    ''' because OrElse short-circuits, IsValidAdmin is only asked when IsVisiblePath rejects the
    ''' path.
    ''' </summary>
    Private Function ShowPath(DataNode As SensDataNode, Path As String) As Boolean
        Return DataNode.IsVisiblePath(Path) OrElse LicenceHolder.Holder.IsValidAdmin(False, True)
    End Function

#Region "Searching and filtering nodes"

    ''' <summary>
    ''' The debouncer below is created with this value as declared, 250, while SearchExpression
    ''' passes the current value on every change.
    ''' </summary>
    Public Property SearchDelayMilliseconds As Integer = 250

    ''' <summary>
    ''' Runs FilterNodes on the debouncer's schedule after SearchExpression changes; it is disposed
    ''' in Dispose.
    ''' </summary>
    Private WithEvents _SearchDebouncer As New Debouncer(AddressOf FilterNodes, SearchDelayMilliseconds)
    ''' <summary>
    ''' Holds the last applied search; OnDrawNode reads it to mark matching text, so it must stay in
    ''' step with the tree that FilterNodes produced.
    ''' </summary>
    Private _FilteredSearch As New TextSearch

    Private Sub FilterNodes()
        If Me.InvokeRequired Then
            Me.Invoke(Sub() FilterNodes())
            Exit Sub
        End If

        Try
            ' This BeginUpdate also covers the base build, which is why _RebuildTreeBase is called
            ' with False instead of starting its own update.
            Me.BeginUpdate()
            'Start by building the standard tree
            _RebuildTreeBase(False)
            ' Replaced on every pass so OnDrawNode highlights the current terms; when it is empty
            ' the full tree stays and the Finally block still ends the update.
            _FilteredSearch = New TextSearch(SearchExpression)
            If _FilteredSearch.IsEmpty Then Return 'Nothing to filter here

            'Recursively remove all nodes that don't satisfy the search condition
            For i As Integer = Me.Nodes.Count - 1 To 0 Step -1
                Dim node As TreeNode = Me.Nodes(i)
                FilterNode(node, _FilteredSearch)
            Next
        Finally
            Me.EndUpdate()
        End Try


    End Sub

    ''' <summary>
    ''' Returns whether Node stays in the tree. A node whose own full path matches is kept with all
    ''' its descendants untouched; otherwise each child is filtered and the node survives only if
    ''' some child survived. Example: with separator "\" and path "P\Src\View", the search gets the
    ''' parts P, Src and View; if only one layout below View matches, View and its ancestors stay
    ''' while its other layouts are removed.
    ''' </summary>
    Private Function FilterNode(Node As TreeNode, Search As TextSearch) As Boolean

        'First check if this node satisfies the search condition by itself
        Dim parts As String() = Node.FullPath.Split(New Char() {Me.PathSeparator})
        If Search.Match(parts) Then Return True

        Dim childMatches As Boolean = False

        'Then check if any of the child nodes should be retained
        For i As Integer = Node.Nodes.Count - 1 To 0 Step -1
            Dim m As TreeNode = Node.Nodes(i)
            ' Or rather than OrElse, so every child is filtered and pruned even after an earlier
            ' one has matched.
            childMatches = childMatches Or FilterNode(m, Search)
        Next

        'If none of the child nodes satisfy the search condition, remove them
        If Not childMatches Then Node.Remove()

        ' A node that was just removed reports False, so its parent may remove itself in turn.
        Return childMatches
    End Function

    ''' <summary>
    ''' Attached to every node built for a dispatcher, source, view or layout; since each rebuild
    ''' creates fresh nodes, the handlers live and die with those nodes.
    ''' </summary>
    Private Sub MonitorNodeListChanged(node As DalbeTraTreeNode)
        AddHandler node.HostListChanged, AddressOf Node_HostListChanged
        AddHandler node.HostConnectionChanged, AddressOf Node_HostConnectionChanged
    End Sub

#Region "Event refereshing images to follow data loading state"


    ''' <summary>
    ''' These controller handlers only redecorate the existing nodes, as decoration reads the active
    ''' and loaded state straight from the controller and the tree structure is unchanged.
    ''' </summary>
    Private Sub Controller_ViewRefreshed(sender As Object, e As EventArgs) Handles _Controller.ActiveViewRefreshed
        DecorateTree()
    End Sub

    Private Sub Controller_ViewActivated(sender As Object, e As SensDataViewEventArgs) Handles _Controller.ViewActivated
        DecorateTree()
    End Sub

    Private Sub Controller_LayoutActivated(sender As Object, e As EventArgs) Handles _Controller.LayoutActivated
        DecorateTree()
    End Sub

    Private Sub Controller_BoardActrivated(sender As Object, e As EventArgs) Handles _Controller.BoardActivated
        DecorateTree()

        'Year this is strong coupling of the tree to the designer but just change the selection
        If _Controller.ActiveBoard IsNot Nothing AndAlso (Me.SelectedNode Is Nothing OrElse Not Object.Equals(CType(Me.SelectedNode, DalbeTraTreeNode).Board, _Controller.ActiveBoard)) Then
            ' Selects the node of the newly active board when the selection holds another board or
            ' nothing; GetHostNode returns Nothing when that board's node is not in the tree, for
            ' instance after filtering, and assigning Nothing clears the selection.
            Me.SelectedNode = Me.GetHostNode(_Controller.ActiveBoard)
        End If
    End Sub

    Private Sub Controller_BrandingChanged(sender As Object, e As EventArgs) Handles _Controller.DispatcherBrandingChanged
        DecorateTree()
    End Sub

    ''' <summary>
    ''' Handles both the controller's dispatcher list and, through MonitorNodeListChanged, each
    ''' node's host list; only changes for which StructureChanged returns True lead to a full
    ''' rebuild.
    ''' </summary>
    Private Sub Node_HostListChanged(sender As Object, e As ListChangedEventArgs) Handles _Controller.DispatchersListChanged
        If e.ListChangedType.StructureChanged(True) Then
            RebuildTree(True)
        End If
    End Sub

    Private Sub Node_HostConnectionChanged(sender As Object, e As EventArgs)
        DecorateTree()
    End Sub


#End Region

#End Region

    ''' <summary>
    ''' Get node corresponding to a particular host, either dispatcher, datasource, dataview or layout
    ''' </summary>
    ''' <returns></returns>
    Public Function GetHostNode(ByVal host As IVirtualizeStructure) As DalbeTraTreeNode
        ' Searches from the roots and returns Nothing when no node hosts the item.
        Return GetHostNode(Me.Nodes, host)
    End Function

    ''' <summary>
    ''' Get node corresponding to a particular host, either dispatcher, datasource, dataview or layout
    ''' </summary>
    ''' <returns></returns>
    Private Function GetHostNode(ByVal nodes As TreeNodeCollection, ByVal host As IVirtualizeStructure) As DalbeTraTreeNode
        ' Every node in the tree must be a DalbeTraTreeNode, or this typed loop fails on the cast.
        For Each _node As DalbeTraTreeNode In nodes
            ' Compared with Object.Equals, so a match follows the item's own equality rather than
            ' reference identity alone.
            If Object.Equals(_node.Host(NodeHostType.None), host) Then
                Return CType(_node, DalbeTraTreeNode)
            End If
            If _node.IsHosting(host) Then
                ' Descends only into the first node that reports hosting the item and returns that
                ' branch's result, even Nothing, without trying later siblings.
                Return GetHostNode(_node.Nodes, host)
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Saves expansion state of nodes before repopulating the tree
    ''' </summary>
    Dim _ExpansionStates As New Dictionary(Of String, Boolean)

    ''' <summary>
    ''' Windows message number for a left-button double-click.
    ''' </summary>
    Private Const WM_LBUTTONDBLCLK = &H203

    ''' <summary>
    ''' The double-click message is kept from the native control's default procedure, so the native
    ''' handling of a double-click does not run; every other message passes through unchanged.
    ''' </summary>
    Protected Overrides Sub DefWndProc(ByRef m As System.Windows.Forms.Message)
        If m.Msg = WM_LBUTTONDBLCLK Then
            Return
        End If
        MyBase.DefWndProc(m)
    End Sub

    Private Sub SaveExpansionStates()
        ' Cleared each time so entries for nodes that no longer exist do not linger from earlier
        ' rebuilds.
        _ExpansionStates.Clear()
        For Each N As TreeNode In Me.Nodes
            FetchExpansionStates(N)
        Next
    End Sub

    Private Sub FetchExpansionStates(ByVal n As TreeNode)
        ' Keyed by FullPath, the node texts joined with PathSeparator, because rebuilt nodes are
        ' new objects and only their paths carry over; siblings with the same text share a key and
        ' the first one's state is kept.
        Dim key As String = n.FullPath
        If Not _ExpansionStates.ContainsKey(key) Then
            _ExpansionStates.Add(key, n.IsExpanded)
        End If

        For Each _n As TreeNode In n.Nodes
            FetchExpansionStates(_n)
        Next
    End Sub

    ''' <summary>
    ''' Restore tree towards previous state
    ''' </summary>
    Private Sub RestoreExpansionStates()
        For Each N As TreeNode In Me.Nodes
            RestoreExpansionStates(N)
        Next
    End Sub

    Private Sub RestoreExpansionStates(ByVal n As TreeNode)
        Dim key As String = n.FullPath
        ' A node is expanded if it was saved as expanded or if its path is not hidden, so every
        ' non-hidden node opens after a rebuild; a hidden-path node saved as collapsed, or with no
        ' saved entry, stays collapsed.
        If (_ExpansionStates.ContainsKey(key) AndAlso _ExpansionStates(key)) OrElse Not CType(n, DalbeTraTreeNode).IsHiddenPath Then
            n.Expand()
        Else
            n.Collapse()
        End If

        For Each _n As TreeNode In n.Nodes
            RestoreExpansionStates(_n)
        Next
    End Sub

    Public ReadOnly Property ClickedNode As DalbeTraTreeNode
        Get
            ' Retypes the base class's clicked node; the cast requires that node to be a
            ' DalbeTraTreeNode.
            Return CType(MyBase.ClickedNode, DalbeTraTreeNode)
        End Get
    End Property

    ''' <summary>
    ''' Raised after an accepted label edit, before the new text is copied into the node's name and
    ''' passed on through UpdateHostsInfo.
    ''' </summary>
    Public Event AfterTextEdit(sender As Object, e As EventArgs)

    Protected Overrides Sub OnAfterLabelEdit(e As NodeLabelEditEventArgs)
        MyBase.OnAfterLabelEdit(e)
        ' e.Label is Nothing when the text was left unchanged, and the VB string "=" treats
        ' Nothing as equal to "", so unchanged edits stop here along with cancelled and emptied
        ' ones.
        If e.CancelEdit OrElse e.Label = "" Then Return

        ' Deferred with BeginInvoke because the tree control applies the new label to Node.Text
        ' only after this event returns; when the delegate runs, Text already holds the edited
        ' value.
        Me.BeginInvoke(Sub() OnAfterTextEdit(e.Node))

    End Sub

    Private Sub OnAfterTextEdit(node As DalbeTraTreeNode)

        RaiseEvent AfterTextEdit(Me, EventArgs.Empty)

        'Update underlying element
        node.Name = node.Text
        ' Name is set from Text before UpdateHostsInfo runs, so that call sees the edited text.
        node.UpdateHostsInfo()

        'In case the text now indicates a move in the tree then rebuild tree
        If node.Name.Contains("\") Then
            ' A name containing a backslash triggers a full rebuild so the nodes are placed again
            ' from the model; other renames keep the current nodes.
            RebuildTree(True)
        End If
    End Sub


    'Image Indexes
    Public Const TREE_IMG_PROJECT As String = "Project"
    Public Const TREE_IMG_DATASOURCE As String = "Source"
    Public Const TREE_IMG_ICON_DATASOURCE_CONNECTED As String = "Source_Loaded"
    Public Const TREE_IMG_ICON_DATAVIEW As String = "View"
    Public Const TREE_IMG_ICON_DATAVIEW_LOADED As String = "View_Loaded"
    Public Const TREE_IMG_ICON_LAYOUT As String = "Layout"
    Public Const TREE_IMG_ICON_FOLDER As String = "Folder"
    Public Const TREE_IMG_ICON_BOARD As String = "Board"

    ''' <summary>
    ''' Add the images used for icons in the tree
    ''' </summary>
    Private Sub InitializeImageList()
        ' 32-bit depth keeps the icons' alpha channel, and every entry is shown at 21 by 21
        ' pixels.
        Dim list As New ImageList()
        list.ColorDepth = ColorDepth.Depth32Bit
        list.ImageSize = New Size(21, 21)
        ' Assigned before any image is added, because AddTreeImage adds through Me.ImageList.
        Me.ImageList = list

        ' Each key gets two entries, the plain icon and a copy under the key plus "_HIDDEN", so
        ' SetNodeIconsKey can switch between them by key alone.
        AddTreeImage(TREE_IMG_PROJECT, My.Resources.Resources.Tree_Project)
        AddTreeImage(TREE_IMG_DATASOURCE, My.Resources.Resources.Tree_Source)
        AddTreeImage(TREE_IMG_ICON_DATASOURCE_CONNECTED, My.Resources.Resources.Tree_Source_Loaded)
        AddTreeImage(TREE_IMG_ICON_DATAVIEW, My.Resources.Resources.Tree_View)
        AddTreeImage(TREE_IMG_ICON_DATAVIEW_LOADED, My.Resources.Resources.Tree_View_Loaded)
        AddTreeImage(TREE_IMG_ICON_LAYOUT, My.Resources.Resources.Tree_Layout)
        AddTreeImage(TREE_IMG_ICON_FOLDER, My.Resources.Resources.Tree_Folder)
        AddTreeImage(TREE_IMG_ICON_BOARD, My.Resources.Resources.Tree_Board)
    End Sub

    Private Sub AddTreeImage(ByVal Key As String, ByVal Image As Image)
        ' A key already present is left untouched, so an icon id seen again keeps the first image
        ' stored for it, and its hidden copy is never added twice.
        If Not Me.ImageList.Images.ContainsKey(Key) Then
            Me.ImageList.Images.Add(Key, Image)
            Me.ImageList.Images.Add(HiddenKey(Key), PaintHiddenOverlayIcon(Image))
        End If
    End Sub

    Private Function PaintHiddenOverlayIcon(Image As Bitmap) As Bitmap
        ' Draws on a copy so the resource image itself is not changed; the overlay is scaled into
        ' the 10 by 10 box at x 0, y 11, which on a 21 by 21 image is the lower-left corner, rows
        ' 11 to 20.
        Dim bitmap As New Bitmap(Image)
        Using g As Graphics = Graphics.FromImage(bitmap)
            g.DrawImage(My.Resources.Node_Hidden_Overlay, New Rectangle(0, 11, 10, 10))
        End Using
        Return bitmap
    End Function

#Region "Style"

    <Category("Search")>
    Public Property SearchMatchColor As Color = Color.BurlyWood


    ''' <summary>
    ''' Get color highlighting search terms
    ''' </summary>
    ''' <returns></returns>
    Private Function GetSearchHighlightColor() As Color
        ' Same colour as SearchMatchColor at alpha 64 of 255, about a quarter opacity, so the fill
        ' lets the text below show through.
        Return Color.FromArgb(64, SearchMatchColor.R, SearchMatchColor.G, SearchMatchColor.B)
    End Function

    <Browsable(False)>
    Private _SearchExpression As String = ""
    Public Property SearchExpression As String
        Get
            Return _SearchExpression
        End Get
        Set(ByVal value As String)
            ' Setting the same text again does nothing; a change stores the text and passes the
            ' current delay to the debouncer that runs FilterNodes.
            If Not Object.Equals(_SearchExpression, value) Then
                _SearchExpression = value
                _SearchDebouncer.DebounceAction(SearchDelayMilliseconds)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Pixel margins for the search box in OnDrawNode: it starts at least 2 pixels from the node's
    ''' left edge, loses 2 * 2 = 4 pixels at top and bottom, and 5 is taken off both measured
    ''' widths.
    ''' </summary>
    Private Const HIGHLIGHT_BOX_MARGIN As Integer = 2
    Private Const HIGHLIGHT_BOX_VERTICAL_MARGIN As Integer = 2
    Private Const HIGHLIGHT_RANDOM_TEXT_OFFSET As Integer = 5

    ''' <summary>
    ''' Shared by all nodes: active nodes get the control's bold font and the others a regular copy;
    ''' both are replaced whenever the control font changes.
    ''' </summary>
    Dim _ActiveFont As Font
    Dim _InactiveFont As Font

    Protected Overrides Sub OnFontChanged(e As EventArgs)
        MyBase.OnFontChanged(e)
        ' Setting Font inside InitializeAppearances re-enters this override once, after which the
        ' font is already bold and the chain stops.
        InitializeAppearances()
    End Sub

    ''' <summary>
    ''' Initialize appearances of tree and nodes
    ''' </summary>
    Private Sub InitializeAppearances()
        ' The control font is forced to bold and used for active nodes. Inactive nodes get a
        ' regular copy. Mono raises FontChanged for an equal new font, so a bold font is kept.
        If Not Me.Font.Bold Then Me.Font = New Font(Me.Font, FontStyle.Bold)
        _ActiveFont = Me.Font
        _InactiveFont = New Font(Me.Font, FontStyle.Regular)
    End Sub

    ''' <summary>
    ''' Background for the non-virtual node whose content is currently shown, applied by
    ''' SetNodeAppearance.
    ''' </summary>
    Public Property ShowingBackColor As Color = Color.White

#End Region

#Region "Decorate Tree - Appearance dependent of the controller state"

    ''' <summary>
    ''' Adjust appearance of all nodes within the tree depending on the state of the controller
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DecorateTree()
        ' Decoration changes node properties, so it runs on the UI thread; EndUpdate in the
        ' Finally block always resumes redrawing even if a node fails to decorate.
        If Me.InvokeRequired Then
            Me.Invoke(Sub() DecorateTree())
            Exit Sub
        End If

        Try
            Me.BeginUpdate()
            ' The typed loop casts every node the Descendants walk yields to DalbeTraTreeNode.
            For Each node As DalbeTraTreeNode In Descendants(Me.Nodes, False)
                DecorateNode(node)
            Next
        Finally
            Me.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Adjust appearance of node depending on the state of the controller
    ''' </summary>
    ''' <remarks></remarks>  
    Private Sub DecorateNode(node As DalbeTraTreeNode)
        Select Case node.HostType
            Case NodeHostType.Dispatcher
                ' A dispatcher is highlighted only when it is the active one and also contains the
                ' active view or board, so an active dispatcher with nothing shown stays plain.
                Dim highlight As Boolean = _Controller.IsActiveDispatcher(node.Dispatcher) AndAlso
                                                (node.IsHosting(_Controller.ActiveView) OrElse node.IsHosting(_Controller.ActiveBoard))
                SetNodeAppearance(node, highlight)
                SetNodeIcons(node)
            Case NodeHostType.DataSource
                ' A source is highlighted only when it is active and contains the active view; its
                ' icon switches to the connected one once the source is initialized.
                Dim highlight As Boolean = _Controller.IsActiveSource(node.Source) AndAlso node.IsHosting(_Controller.ActiveView)
                SetNodeAppearance(node, highlight)
                SetNodeIcons(node, node.Source.IsInitialized)
            Case NodeHostType.View
                ' A virtual view node is highlighted only when it contains the active layout.
                ' Example: with view V and its layout L both active, V turns bold but gets no
                ' showing background, and L's node gets it instead.
                Dim highlight As Boolean = _Controller.IsActiveView(node.View) AndAlso (Not node.IsVirtual OrElse node.IsHosting(_Controller.ActiveLayout))
                Dim displayLayout As Boolean = False
                If highlight Then
                    displayLayout = _Controller.ActiveLayout Is Nothing
                End If
                SetNodeAppearance(node, highlight, displayLayout) 'Mark as 'showing unless a layout is active
                SetNodeIcons(node, node.View.DataLoaded)
            Case NodeHostType.Layout
                Dim highlight As Boolean = _Controller.IsActiveLayout(node.Layout)
                ' Layouts and boards are marked as showing exactly when they are active.
                SetNodeAppearance(node, highlight, highlight) 'Mark as 'Showing'
                SetNodeIcons(node)
            Case NodeHostType.Board
                Dim highlight As Boolean = _Controller.IsActiveBoard(node.Board)
                SetNodeAppearance(node, highlight, highlight) 'Mark as 'Showing'
                SetNodeIcons(node)
        End Select

        'Trick to force refresh the node
        node.Text = node.Text
    End Sub

    ''' <summary>
    ''' Redecorates the nodes whose state the base class repaints, so font, colour and the
    ''' selection-dependent background are applied again straight after.
    ''' </summary>
    Protected Overrides Sub OnPaintNodeState(nodes As IEnumerable(Of TreeNode), selected As Boolean)
        MyBase.OnPaintNodeState(nodes, selected)
        For Each node As DalbeTraTreeNode In nodes
            DecorateNode(node)
        Next
    End Sub

    ''' <summary>
    ''' Active nodes get the bold font and a dark teal (0, 100, 100) text colour, inactive ones the
    ''' regular font and the control's ForeColor. Virtual nodes never receive the showing
    ''' background, and assigning Nothing gives Color.Empty, so the node falls back to the control's
    ''' background.
    ''' </summary>
    Private Sub SetNodeAppearance(node As DalbeTraTreeNode, Active As Boolean, Optional Showing As Boolean = False)
        If Active Then
            node.NodeFont = _ActiveFont
            node.ForeColor = Color.FromArgb(0, 100, 100)
        Else
            node.NodeFont = _InactiveFont
            node.ForeColor = ForeColor
        End If

        If Showing AndAlso Not node.IsVirtual Then
            node.BackColor = ShowingBackColor
        ElseIf Not IsSelectedNode(node) Then
            'Remove background color only if not selected node (this is to fix design issue)
            node.BackColor = Nothing
        End If
    End Sub
    
    Private Sub SetNodeIcons(node As DalbeTraTreeNode, Optional Loaded As Boolean = False)
        ' A virtual node always shows the folder icon whatever its host type, and its loaded state
        ' is ignored.
        If node.IsVirtual Then
            SetNodeIconsKey(node, TREE_IMG_ICON_FOLDER)
            Exit Sub
        End If

        Select Case node.HostType
            Case NodeHostType.Dispatcher
                ' Branding icons are added to the ImageList under the text of their id, with a
                ' hidden copy, the first time they are seen; a dispatcher with no branding image
                ' uses the project icon.
                Dim key As String = node.Dispatcher.DataNode.BrandingAppImageId.ToString
                Dim icon As Image = node.Dispatcher.DataNode.GetBrandingAppImage
                If icon IsNot Nothing Then
                    If Not ImageList.Images.ContainsKey(key) Then
                        AddTreeImage(key, icon)
                    End If
                    SetNodeIconsKey(node, key)
                Else
                    SetNodeIconsKey(node, TREE_IMG_PROJECT)
                End If
            Case NodeHostType.DataSource
                If Loaded Then
                    SetNodeIconsKey(node, TREE_IMG_ICON_DATASOURCE_CONNECTED)
                Else
                    SetNodeIconsKey(node, TREE_IMG_DATASOURCE)
                End If
            Case NodeHostType.View
                If Loaded Then
                    SetNodeIconsKey(node, TREE_IMG_ICON_DATAVIEW_LOADED)
                Else
                    SetNodeIconsKey(node, TREE_IMG_ICON_DATAVIEW)
                End If
            Case NodeHostType.Layout
                SetNodeIconsKey(node, TREE_IMG_ICON_LAYOUT)
            Case NodeHostType.Board
                ' Custom board icons follow the same rule: stored under the text of CustomIconId
                ' on first use, with the board icon as the fallback.
                Dim key As String = node.Board.CustomIconId.ToString
                Dim icon As Image = node.Board?.GetCustomIcon()
                If icon IsNot Nothing Then
                    If Not ImageList.Images.ContainsKey(key) Then
                        AddTreeImage(key, icon)
                    End If
                    SetNodeIconsKey(node, key)
                Else
                    SetNodeIconsKey(node, TREE_IMG_ICON_BOARD)
                End If
        End Select
    End Sub

    Private Sub SetNodeIconsKey(node As DalbeTraTreeNode, key As String)
        ' The hidden check asks the dispatcher's data node about this node's project path; the
        ' selected image is set to the same key so selecting a node never swaps its icon.
        If node.Dispatcher.DataNode.IsHiddenPath(node.ProjectPath) Then
            node.ImageKey = HiddenKey(key)
        Else
            node.ImageKey = key
        End If
        node.SelectedImageKey = node.ImageKey
    End Sub

    ''' <summary>
    ''' Example: "Source" becomes "Source_HIDDEN".
    ''' </summary>
    Private Function HiddenKey(Key As String) As String
        Return String.Format("{0}_HIDDEN", Key)
    End Function

#End Region

#Region "Painting"

    ''' <summary>
    ''' Handles overlapping of igllegally  Nodes.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnDrawNode(ByVal e As System.Windows.Forms.DrawTreeNodeEventArgs)
        ' The base drawing is done first, and this override then paints highlights and search
        ' marks over it.
        MyBase.OnDrawNode(e)
        Dim node As DalbeTraTreeNode = CType(e.Node, DalbeTraTreeNode)

        'Implement drawing
        Dim highlight As Boolean
        ' These rules match the showing background set in DecorateNode: an active board, an active
        ' view while no layout is active, or an active layout; virtual nodes are never filled.
        If node.HostType = NodeHostType.Board AndAlso _Controller.IsActiveBoard(node.Board) Then
            highlight = True
        ElseIf node.HostType = NodeHostType.View AndAlso _Controller.IsActiveView(node.View) AndAlso _Controller.ActiveLayout Is Nothing Then
            highlight = True
        ElseIf node.HostType = NodeHostType.Layout AndAlso _Controller.IsActiveLayout(node.Layout) Then
            highlight = True
        Else
            highlight = False
        End If

        If highlight AndAlso Not CType(e.Node, DalbeTraTreeNode).IsVirtual Then
            PaintHighlight(e, HighlightColor)
        End If

        'Highlight the portion of text that has been searched
        Dim text As String = e.Node.Text
        If Not _FilteredSearch.IsEmpty Then
            Dim hits As New List(Of CharacterRange)
            ' Every occurrence of every searched value is collected and filled in turn, so
            ' overlapping hits are blended twice and look darker at alpha 64.
            For Each searchValue In _FilteredSearch.GetSearchedValues
                hits.AddRange(IndexesOf(text, searchValue))
            Next
            For Each hit In hits
                Dim beforeMatch As String = text.Substring(0, hit.First)
                Dim match As String = text.Substring(hit.First, hit.Length)
                Dim sizeBefore As Size = TextRenderer.MeasureText(e.Graphics, beforeMatch, e.Node.NodeFont, e.Node.Bounds.Size)
                Dim sizeMatch As Size = TextRenderer.MeasureText(e.Graphics, match, e.Node.NodeFont, e.Node.Bounds.Size)
                Dim rect As New Rectangle(e.Node.Bounds.Location, e.Node.Bounds.Size)
                ' Example: a prefix measuring 40 px and a match measuring 30 px give a box
                ' starting at Left + 35 and 25 px wide; a prefix under 7 px wide is clamped to
                ' Left + 2. The Inflate below then removes 4 px at top and bottom, so a 20 px tall
                ' node gets a 12 px box.
                rect.X = e.Node.Bounds.Left + Math.Max(HIGHLIGHT_BOX_MARGIN, sizeBefore.Width - HIGHLIGHT_RANDOM_TEXT_OFFSET)
                rect.Width = sizeMatch.Width - HIGHLIGHT_RANDOM_TEXT_OFFSET
                rect.Inflate(0, -2 * HIGHLIGHT_BOX_VERTICAL_MARGIN)
                Using brush As New SolidBrush(GetSearchHighlightColor)
                    e.Graphics.FillRectangle(brush, rect)
                End Using
                ' When the match spans the whole text, the box also gets an outline in the full
                ' search colour.
                If match.Equals(text) Then
                    Using pen As New Pen(SearchMatchColor)
                        e.Graphics.DrawRectangle(pen, rect)
                    End Using
                End If
            Next
        End If
    End Sub

#End Region

#Region "Drag-and-drop and moving nodes"

    ''' <summary>
    ''' Only administrators can drop. A virtual target is replaced by its real parent, and each
    ''' dragged node's real parent must be that same object by reference, so a drop can only reorder
    ''' items within the container they already belong to.
    ''' </summary>
    Protected Overrides Function IsValidDrop(parentNode As TreeNode, draggednodes As System.Collections.Generic.List(Of TreeNode)) As Boolean
        If Not LicenceHolder.Holder.IsValidAdmin(False, True) Then
            Return False
        End If


        Dim parent As DalbeTraTreeNode = parentNode

        If parent Is Nothing Then
            Return False
        End If

        If parent.IsVirtual Then
            parent = parent.RealParent()
        End If

        If parent Is Nothing Then
            Return False
        End If

        For Each node As DalbeTraTreeNode In draggednodes
            Dim _parent As DalbeTraTreeNode = node.RealParent()
            If _parent Is Nothing Then Return False
            If _parent IsNot parent Then
                Return False
            End If
        Next

        Return True
    End Function

    Protected Overrides Function AcceptChildDrop(node As TreeNode, draggednodes As System.Collections.Generic.List(Of TreeNode)) As Boolean
        ' Dropping onto a node as a child follows the same rule as any other drop.
        Return IsValidDrop(node, draggednodes)
    End Function

    ''' <summary>
    ''' Move nodes order in the tree
    ''' </summary>
    ''' 
    Dim _IsMovingNodes As Boolean

    ''' <summary>
    ''' The first moved node decides which collection is reordered, which relies on IsValidDrop only
    ''' admitting drops whose nodes share one real parent. The Try block makes sure the flag is
    ''' cleared and the tree rebuilt from the model even if reordering throws.
    ''' </summary>
    Protected Overrides Sub OnNodesMoved(e As NodesMovedEventArgs)
        Try
            _IsMovingNodes = True
            MyBase.OnNodesMoved(e)

            'Reorder tree for this node parent
            Dim node As DalbeTraTreeNode = e.Nodes(0)
            Select Case node.ContainerType
                Case NodeHostType.Board
                    Dim dNode As SensDataNode = node.Dispatcher.DataNode
                    ' The real parent's hosts of this kind are read in their new tree order and
                    ' each is moved to its index in the model list; example: tree order B, A, C
                    ' gives Move(B, 0), Move(A, 1), Move(C, 2), leaving the list as B, A, C.
                    Dim boards As List(Of IVirtualizeStructure) = node.RealParent.GetHosts(NodeHostType.Board)
                    Dim i As Integer = 0
                    For Each _board As SensBoard In boards
                        dNode.Boards.Move(_board, i)
                        i += 1
                    Next

                    For Each n As DalbeTraTreeNode In e.Nodes
                        'Update order field for given node
                        n.UpdateHostsInfo()
                    Next

                Case NodeHostType.DataSource
                    Dim dNode As SensDataNode = node.Dispatcher.DataNode
                    Dim sourcesNode As List(Of IVirtualizeStructure) = node.RealParent.GetHosts(NodeHostType.DataSource)
                    Dim i As Integer = 0
                    For Each _datasource As SensDataSource In sourcesNode
                        dNode.DataSources.Move(_datasource, i)
                        i += 1
                    Next

                    For Each n As DalbeTraTreeNode In e.Nodes
                        'Update order field for given node
                        n.UpdateHostsInfo()
                    Next

                Case NodeHostType.View
                    ' Views are reordered in their source's list and layouts in their view's list,
                    ' both taken from the first moved node.
                    Dim dataSource As SensDataSource = node.Source
                    Dim viewsNode As List(Of IVirtualizeStructure) = node.RealParent.GetHosts(NodeHostType.View)
                    Dim i As Integer = 0
                    For Each _view As SensDataView In viewsNode
                        dataSource.DataViews.Move(_view, i)
                        i += 1
                    Next

                    For Each n As DalbeTraTreeNode In e.Nodes
                        'Update order field for given node
                        n.UpdateHostsInfo()
                    Next

                Case NodeHostType.Layout
                    Dim dataView As SensDataView = node.View
                    Dim layoutsNode As List(Of IVirtualizeStructure) = node.RealParent.GetHosts(NodeHostType.Layout)
                    Dim i As Integer = 0
                    For Each _layout As SensLayout In layoutsNode
                        dataView.Layouts.Move(_layout, i)
                        i += 1
                    Next

                    For Each n As DalbeTraTreeNode In e.Nodes
                        'Update order field for given node
                        n.UpdateHostsInfo()
                    Next
            End Select

        Finally
            _IsMovingNodes = False
            ' The rebuild comes after the flag is cleared, since _RebuildTreeBase ignores calls
            ' while it is set.
            RebuildTree(True)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Get dalbetra treenode below the given point
    ''' </summary>
    ''' <param name="pt">Point</param>
    Public Shadows Function GetNodeAt(pt As Point) As DalbeTraTreeNode
        ' Shadows the base method so callers get the typed node; when no node lies at the point,
        ' Nothing is returned.
        Return CType(MyBase.GetNodeAt(pt), DalbeTraTreeNode)
    End Function

#End Region

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then
            ' Removes the handler added in the constructor, so the licence holder no longer
            ' references this control or calls into it after disposal.
            RemoveHandler LicenceHolder.Holder.LicenceStateChanged, AddressOf LicenceHolder_LicenceStateChanged
            If _SearchDebouncer IsNot Nothing Then
                _SearchDebouncer.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub EnableLicensedControls()
        ' Label editing follows the same admin check that controls drops and full path visibility.
        Me.LabelEdit = LicenceHolder.Holder.IsValidAdmin(False, True)
    End Sub

    Public Sub New()
        Me.Indent = 15

        'Hide the default highlight when hovering the tree

        Me.DrawMode = TreeViewDrawMode.OwnerDrawAll
        Me.ShowNodeToolTips = True

        ' The image list and fonts are ready before any node exists, because decoration reads
        ' both; the licence handler added last is removed again in Dispose.
        InitializeImageList()
        InitializeAppearances()

        EnableLicensedControls()

        AddHandler LicenceHolder.Holder.LicenceStateChanged, AddressOf LicenceHolder_LicenceStateChanged

    End Sub

    Private Sub LicenceHolder_LicenceStateChanged(sender As Object, e As LicenceStateChangedEventArgs)
        If Me.InvokeRequired() Then
            Me.Invoke(Sub() LicenceHolder_LicenceStateChanged(sender, e))
        Else
            ' A licence change alters what ShowPath lets through and whether labels can be edited,
            ' so the tree is rebuilt and editing re-evaluated on the UI thread.
            RebuildTree(True)
            EnableLicensedControls()
        End If
    End Sub

End Class
End Namespace
