' Hosts the project tree in a user control and turns tree events into actions on the
' DalbeTraController: right-click builds a context menu for the clicked node, and menu items add,
' edit, save, close, delete or activate projects, sources, views, layouts, boards and folders.
' SetController must run after construction; it wires the controller's change events, the
' loading-warning panel, the restoring-projects bindings and the empty-board tip. Most handlers
' read _SourceTree.ClickedNode as their target. Errors are shown in message boxes.
' WarningException marks a user cancel and is shown only when WARN_ON_CANCELLED is set. Tree key,
' double-click and drag-over events are raised again on the control itself, so its own KeyDown
' shortcuts also work while the tree has focus.
Imports System.ComponentModel
Imports System.IO
Imports System.Runtime.CompilerServices

Namespace DalbeTra.Api.Gui
Partial Public Class SourceManagerControl
    Implements INotifyPropertyChanged


    ''' <summary>
    ''' The tree is built and added to Controls before InitializeComponent runs, so it exists before
    ''' the designer code adds its own controls.
    ''' </summary>
    Public Sub New()
        InitializeSourceTree()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Creates and styles the tree and subscribes to licence changes. LicenceStateChanged reads
    ''' _Controller, which only SetController assigns.
    ''' </summary>
    Private Sub InitializeSourceTree()
        AddHandler LicenceHolder.Holder.LicenceStateChanged, AddressOf LicenceStateChanged
        _SourceTree = New DalbeTraTree With {.Dock = DockStyle.Fill,
                                            .AllowDrop = True,
                                            .ShowNodeToolTips = True,
                                            .ShowLines = False,
                                            .FullRowSelect = True,
                                            .ShowRootLines = True,
                                            .UseExplorerTheme = True,
                                            .BorderStyle = BorderStyle.None,
                                            .HotTracking = True
                                            }
        _SourceTree.BackColor = Color.FromArgb(235, 235, 235)
        _SourceTree.SelectionBackColor = Color.FromArgb(250, 250, 250)
        _SourceTree.HotBackColor = Color.WhiteSmoke
        _SourceTree.HighlightSelection = False
        _SourceTree.HighlightColor = Color.Teal
        _SourceTree.HighlightVerticalOffset = 0

        _SourceTree.HideSelection = True
        ' Only the size changes here; the tree keeps its current font family at 10 points, and the
        ' 35 pixel item height leaves room around that text.
        _SourceTree.Font = New Font(_SourceTree.Font.FontFamily, 10)
        _SourceTree.ItemHeight = 35
        Me.Controls.Add(_SourceTree)
    End Sub

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Stores value and raises PropertyChanged only when it differs by Object.Equals, and returns
    ''' whether it changed. For example, storage 5 and value 5 returns False and raises nothing.
    ''' CallerMemberName fills PropertyName with the calling property's name.
    ''' </summary>
    Protected Function SetProperty(Of T)(ByRef storage As T, ByVal value As T, <CallerMemberName> Optional ByVal PropertyName As String = Nothing) As Boolean
        If Object.Equals(storage, value) Then Return False
        storage = value
        OnPropertyChanged(PropertyName)
        Return True
    End Function

    Protected Overridable Sub OnPropertyChanged(<CallerMemberName> Optional ByVal PropertyName As String = Nothing)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(PropertyName))
    End Sub

#Region "Public Interface"
    ''' <summary>
    ''' Declared WithEvents, so each assignment moves the Handles _Controller handlers
    ''' (HasExtensionsLoadingException tracking and the dispatcher-list tip refresh) from the old
    ''' controller to the new one.
    ''' </summary>
    Private WithEvents _Controller As DalbeTraController

    ''' <summary>
    ''' Hands the controller to the tree as well. Earlier bindings on the warning panel are cleared
    ''' and its visibility is set once from the current flag; Controller_HasFileErrorChanged keeps
    ''' it in step afterwards.
    ''' </summary>
    Public Sub SetController(ByVal controller As DalbeTraController)
        _Controller = controller
        _SourceTree.SetController(controller)

        Me.XmlWarningPnl.DataBindings.Clear()
        Me.XmlWarningPnl.Visible = _Controller.HasExtensionsLoadingException

        ' The loading label and the tree are both bound to IsRestoringProjects, the tree through
        ' Negate, with DataSourceUpdateMode.Never so the controls never write back to the
        ' controller.
        GuiUtils.Bind(Me.ProjectLoadingLbl, "Visible", Me._Controller, "IsRestoringProjects", DataSourceUpdateMode.Never, ControlUpdateMode.OnPropertyChanged)
        Negate(GuiUtils.Bind(Me._SourceTree, "Visible", Me._Controller, "IsRestoringProjects", DataSourceUpdateMode.Never, ControlUpdateMode.OnPropertyChanged))

        TryShowEmptyBoardHelp()
    End Sub

    ''' <summary>
    ''' Listens to every controller property change but acts only on HasExtensionsLoadingException,
    ''' which decides whether the XML warning panel shows.
    ''' </summary>
    Private Sub Controller_HasFileErrorChanged(ByVal sender As Object, ByVal e As PropertyChangedEventArgs) Handles _Controller.PropertyChanged
        If e.PropertyName = "HasExtensionsLoadingException" Then
            Me.XmlWarningPnl.Visible = _Controller.HasExtensionsLoadingException
        End If
    End Sub

    Private WithEvents _SourceTree As DalbeTraTree

    Public ReadOnly Property SelectedNode As DalbeTraTreeNode
        Get
            Return _SourceTree.SelectedNode
        End Get
    End Property

    Public ReadOnly Property ClickedNode As DalbeTraTreeNode
        Get
            Return _SourceTree.ClickedNode
        End Get
    End Property

    ''' <summary>
    ''' Passes straight through to the tree's SearchExpression; any filtering is done by the tree.
    ''' </summary>
    Public Property SearchText As String
        Get
            Return _SourceTree.SearchExpression
        End Get
        Set(value As String)
            _SourceTree.SearchExpression = value
        End Set
    End Property
#End Region

#Region "Source Treeview Events"

    ''' <summary>
    ''' Raises the tree's key press as this control's own KeyDown, which reaches
    ''' SourceManagerControl_KeyDown and the Alt shortcuts.
    ''' </summary>
    Private Sub OnSourceTreeKeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles _SourceTree.KeyDown
        MyBase.OnKeyDown(e)
    End Sub

    Private Sub OnSourceTreeMouseDoubleClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles _SourceTree.MouseDoubleClick
        MyBase.OnMouseDoubleClick(e)
    End Sub

    Private Sub OnSourceTreeDragOver(sender As System.Object, e As System.Windows.Forms.DragEventArgs) Handles _SourceTree.DragOver
        MyBase.OnDragOver(e)
    End Sub

#End Region

#Region "Menu Strip Events"
    ''' <summary>
    ''' Builds the context menu on each right-click. Every item is hidden first. The edit items are
    ''' then enabled only for a valid admin, and only the items that fit the clicked node's host
    ''' type and virtual state are shown again.
    ''' </summary>
    Private Sub SourceTree_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles _SourceTree.MouseDown
        If e.Button <> Windows.Forms.MouseButtons.Right Then Exit Sub

        For Each ctrl As ToolStripItem In SourcesManagerCM.Items
            ctrl.Visible = False
        Next

        Dim isAdm As Boolean = LicenceHolder.Holder.IsValidAdmin(False, True)
        AddNodeMI.Enabled = isAdm
        EditNodeMI.Enabled = isAdm
        SaveNodeAsMI.Enabled = isAdm
        AddSourceMI.Enabled = isAdm
        EditSourceMI.Enabled = isAdm
        SaveSourceAsMI.Enabled = isAdm
        DeleteSourceMI.Enabled = isAdm
        AddViewMI.Enabled = isAdm
        BookmarksMI.Enabled = isAdm
        EditViewMI.Enabled = isAdm
        SaveViewAsMI.Enabled = isAdm
        AddToBoardViewMI.Enabled = isAdm
        DeleteViewMI.Enabled = isAdm
        AddLayoutMI.Enabled = isAdm
        EditLayoutMI.Enabled = isAdm
        SaveLayoutAsMI.Enabled = isAdm
        AddToBoardLayoutMI.Enabled = isAdm
        DeleteLayoutMI.Enabled = isAdm
        EditBoardMI.Enabled = isAdm
        AddBoardMI.Enabled = isAdm
        DeleteBoardMI.Enabled = isAdm
        ToggleHideShowNodeMI.Enabled = isAdm

        Dim node = Me._SourceTree.ClickedNode

        ' Select Case True tests the cases in order, so the Nothing case comes first and the later
        ' cases can read node.HostType without a null check. With no node under the mouse, only
        ' Add Project and Add Source are shown.
        Select Case True
            Case node Is Nothing
                AddNodeMI.Visible = True
                AddSourceMI.Visible = True
            ' A non-virtual project node offers project edit, save and delete. A virtual one
            ' offers only hide/show; ToggleHideShowNodeMI_Click refuses non-virtual projects.
            Case node.HostType = NodeHostType.Dispatcher
                If Not node.IsVirtual Then
                    EditNodeMI.Visible = True
                    SaveNodeAsMI.Visible = True
                    DeleteNodeMI.Visible = True
                    SourceManagerNodeSep.Visible = True
                Else
                    ToggleHideShowNodeMI.Visible = True
                End If
                AddSourceMI.Visible = True
                BoardManagerSourceSep.Visible = True
                AddBoardMI.Visible = True
                ShowFolderMenuItems(True, isAdm)
            Case node.HostType = NodeHostType.DataSource
                If Not node.IsVirtual Then
                    RefreshSourceBtn.Visible = True
                    SourceManagerRefreshSep.Visible = True
                    AddSourceMI.Visible = True
                    EditSourceMI.Visible = True
                    SaveSourceAsMI.Visible = True
                    CloseSourceMI.Visible = True
                    ' Close is shown for any real source, but is enabled only while the source is
                    ' initialized.
                    CloseSourceMI.Enabled = node.Source.IsInitialized
                    DeleteSourceMI.Visible = True
                    SourceManagerSourceSep.Visible = True
                End If
                AddViewMI.Visible = True
                ToggleHideShowNodeMI.Visible = True
                ShowFolderMenuItems(True, isAdm)
            Case node.HostType = NodeHostType.View
                If Not node.IsVirtual Then
                    RefreshViewBtn.Visible = True
                    RefreshViewBtn.Text = "Refresh"
                    SourceManagerRefreshSep.Visible = True
                    AddViewMI.Visible = True
                    EditViewMI.Visible = True
                    BookmarksMI.Visible = True
                    SaveViewAsMI.Visible = True
                    CloseViewMI.Visible = True
                    CloseViewMI.Enabled = node.View.DataLoaded
                    AddToBoardViewMI.Visible = True
                    DeleteViewMI.Visible = True
                    SourceManagerViewSep.Visible = True
                End If
                AddLayoutMI.Visible = True
                ToggleHideShowNodeMI.Visible = True
                ShowFolderMenuItems(True, isAdm)

            ' Layout nodes are not split into virtual and real, and get no folder items. The view
            ' refresh button is relabelled because it refreshes the layout's parent view.
            Case node.HostType = NodeHostType.Layout
                RefreshViewBtn.Visible = True
                RefreshViewBtn.Text = "Refresh Parent View"
                SourceManagerRefreshSep.Visible = True
                AddLayoutMI.Visible = True
                EditLayoutMI.Visible = True
                SaveLayoutAsMI.Visible = True
                AddToBoardLayoutMI.Visible = True
                DeleteLayoutMI.Visible = True
                ToggleHideShowNodeMI.Visible = True

            Case node.HostType = NodeHostType.Board
                If Not node.IsVirtual Then
                    AddBoardMI.Visible = True
                    EditBoardMI.Visible = True
                    DeleteBoardMI.Visible = True
                End If
                ToggleHideShowNodeMI.Visible = True
                ShowFolderMenuItems(True, isAdm)
        End Select

        StructureSeparator.Visible = True
        TreeMI.Visible = True
        ' Focus needs a clicked node; Focus Active needs an active view.
        FocusMI.Enabled = (node IsNot Nothing)
        FocusActiveMI.Enabled = (_Controller.ActiveView IsNot Nothing)
        ' Control.MousePosition is in screen coordinates, which is what ContextMenuStrip.Show
        ' expects here.
        SourcesManagerCM.Show(Control.MousePosition)
    End Sub

    ''' <summary>
    ''' Once the menu closes, the tree forgets the node that was right-clicked.
    ''' </summary>
    Private Sub SourcesManagerCM_Closed(sender As Object, e As System.Windows.Forms.ToolStripDropDownClosedEventArgs) Handles SourcesManagerCM.Closed
        _SourceTree.ClearRightClickedNode()
    End Sub

    ''' <summary>
    ''' Delete Folder is offered only on virtual nodes, which are treated as folders. It reads
    ''' ClickedNode without a null check, so it is only called from branches where a node was
    ''' clicked.
    ''' </summary>
    Private Sub ShowFolderMenuItems(ByVal show As Boolean, ByVal enable As Boolean)
        NewFolderMI.Visible = show
        DeleteFolderMI.Visible = show AndAlso _SourceTree.ClickedNode.IsVirtual
        NewFolderMI.Enabled = enable
        DeleteFolderMI.Enabled = enable
    End Sub

    ''' <summary>
    ''' The TREE_SINGLE_CLICK_ACTIVATE setting picks single or double click, and the two handlers
    ''' test it oppositely, so exactly one of them activates. Clicks on the plus/minus glyph are
    ''' left to expand or collapse.
    ''' </summary>
    Private Sub SourceTree_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles _SourceTree.NodeMouseClick
        If e.Button = Windows.Forms.MouseButtons.Left AndAlso My.Settings.TREE_SINGLE_CLICK_ACTIVATE AndAlso
            Me._SourceTree.HitTest(e.Location).Location <> TreeViewHitTestLocations.PlusMinus Then
            ActivateClickedNode()
        End If
    End Sub

    Private Sub SourceTree_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles _SourceTree.NodeMouseDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left AndAlso Not My.Settings.TREE_SINGLE_CLICK_ACTIVATE AndAlso
            Me._SourceTree.HitTest(e.Location).Location <> TreeViewHitTestLocations.PlusMinus Then
            ActivateClickedNode()
        End If
    End Sub

    ''' <summary>
    ''' Makes the clicked node's view, layout or board active on the controller. Project and source
    ''' nodes change nothing. The wait cursor is reset in Finally, even when activation throws.
    ''' </summary>
    Private Sub ActivateClickedNode()
        Try
            Me.Cursor = Cursors.WaitCursor

            Select Case _SourceTree.ClickedNode.HostType
                Case NodeHostType.View
                    Dim view = _SourceTree.ClickedNode.View
                    ' Clicking the view that is already active drops its active layout, so the
                    ' view is shown without one.
                    If Not Object.Equals(_Controller.ActiveView, view) Then
                        _Controller.SetActiveView(view, RefreshReason.GuiRequest)
                    ElseIf _Controller.ActiveLayout IsNot Nothing Then
                        _Controller.SetActiveLayout(Nothing)
                    End If
                ' The layout's own view must be active first, because SetActiveLayout is applied
                ' to the active view.
                Case NodeHostType.Layout
                    Dim view = _SourceTree.ClickedNode.View
                    If Not Object.Equals(_Controller.ActiveView, view) Then
                        _Controller.SetActiveView(view, RefreshReason.GuiRequest)
                    End If
                    ' layout can be nothing if virtual (unavailable) layouts are saved to xml.
                    If _Controller.ActiveView IsNot Nothing Then
                        Dim lay = _SourceTree.ClickedNode.Layout
                        If Not Object.Equals(_Controller.ActiveLayout, lay) Then
                            _Controller.SetActiveLayout(lay)
                        End If
                    End If
                Case NodeHostType.Board
                    Dim lay = _SourceTree.ClickedNode.Board
                    If Not Object.Equals(_Controller.ActiveBoard, lay) Then
                        _Controller.SetActiveBoard(lay, RefreshReason.GuiRequest)
                    End If
            End Select
        Catch ex As Exception
            MessageBox.Show("View or Layout cannot be activated: " + ex.Message,
                            "DalbeTra Exception",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub AddNodeMI_Click(sender As Object, e As System.EventArgs) Handles AddNodeMI.Click
        TryConfigureNewProject(_Controller)
    End Sub

    ''' <summary>
    ''' With a source node clicked, the user may duplicate it: Yes clones it, No goes on to pick a
    ''' new source type, and Cancel or closing the box aborts.
    ''' </summary>
    Private Sub AddSourceMI_Click(sender As Object, e As System.EventArgs) Handles AddSourceMI.Click
        Try
            Dim source As SensDataSource = Nothing
            Dim srcNode = Me._SourceTree.ClickedNode
            If srcNode IsNot Nothing AndAlso srcNode.HostType = NodeHostType.DataSource Then
                Dim viewSrc = srcNode.Source
                Select Case MessageBox.Show("Do you want to duplicate the selected Source?", "DalbeTra", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    Case DialogResult.Yes
                        ' The clone gets the same parent and a derived name, for example "Pump"
                        ' becomes "Pump-Copy".
                        source = CType(viewSrc.Clone(), SensDataSource)
                        source.SetParent(viewSrc.Parent)
                        source.Name = viewSrc.Name & "-Copy"

                        'ask for info if necessary
                        If TypeOf (source) Is IUserConfigurable Then
                            Using uf As New DataSourceConfigurationUF(source)
                                If uf.ShowDialog = DialogResult.OK Then
                                Else
                                    ' A non-OK result from the configuration dialog aborts through
                                    ' WarningException, so the clone is never added.
                                    Throw New WarningException("Operation cancelled.")
                                End If
                            End Using
                        End If
                    Case DialogResult.No
                    Case Else
                        Throw New WarningException("Operation cancelled.")
                End Select
            End If

            ' If no duplication ask user to choose datasource type
            If source Is Nothing Then source = PickNewSourceAndConfigure(SensDataSourcesProvider.Provider)

            ' assign path / dispatcher
            Dim dispatcher As SensDispatcher = Nothing
            ' A clicked node supplies the project and folder path. With no node, dispatcher stays
            ' Nothing for AddSource.
            If (srcNode IsNot Nothing) Then
                dispatcher = srcNode.Dispatcher
                source.VirtualPath = srcNode.VirtualSite
            End If

            _Controller.AddSource(source, True, dispatcher)

        Catch wEx As WarningException
            If My.Settings.WARN_ON_CANCELLED Then
                MessageBox.Show(wEx.Message,
                               "DalbeTra",
                               MessageBoxButtons.OK,
                               MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            MessageBox.Show("Source creation error: " + ex.Message,
                           "DalbeTra Exception",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a view under the clicked node's source. On a view node the user may duplicate that view
    ''' first. The view is added to the source's DataViews and then made active.
    ''' </summary>
    Private Sub AddViewMI_Click(sender As Object, e As System.EventArgs) Handles AddViewMI.Click
        Try
            Dim n = Me._SourceTree.ClickedNode
            If n Is Nothing Then Exit Sub

            Dim src = n.Source
            Dim view As SensDataView = Nothing

            ' check if in view context
            If n.HostType = NodeHostType.View Then
                Dim viewSrc = n.View

                Select Case MessageBox.Show("Do you want to duplicate the selected View?", "DalbeTra", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    Case DialogResult.Yes
                        view = CType(viewSrc.Clone(), SensDataView)
                        view.SetParent(viewSrc.Parent)
                        view.Name = viewSrc.Name & "-Copy"
                    Case DialogResult.No
                    Case Else
                        Throw New WarningException("Operation cancelled.")
                End Select
            End If

            If view Is Nothing Then
                view = src.NewView()
            End If

            'ask for info if necessary
            If TypeOf (view) Is IUserConfigurable Then
                Using uf As New DataViewConfigurationUF(view)
                    If uf.ShowDialog = DialogResult.OK Then
                    Else
                        Throw New WarningException("Operation cancelled.")
                    End If
                End Using
            End If

            ' The folder path comes from the clicked node, so a view created from inside a folder
            ' is placed in that folder.
            view.VirtualPath = n.VirtualSite
            src.DataViews.Add(view)
            _Controller.SetActiveView(view, RefreshReason.GuiRequest)

        Catch wEx As WarningException
            If My.Settings.WARN_ON_CANCELLED Then
                MessageBox.Show(wEx.Message,
                               "DalbeTra",
                               MessageBoxButtons.OK,
                               MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            MessageBox.Show("View creation error: " + ex.Message,
                           "DalbeTra Exception",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a layout to the clicked node's view. On a layout node the user may duplicate it first.
    ''' Unlike views, the layout dialog is always shown, and cancelling it adds nothing.
    ''' </summary>
    Private Sub AddLayoutMI_Click(sender As Object, e As System.EventArgs) Handles AddLayoutMI.Click
        Try
            Dim n = Me._SourceTree.ClickedNode
            If n Is Nothing Then Exit Sub

            Dim view = n.View
            Dim lay As SensLayout = Nothing

            ' check if in layout context
            If n.HostType = NodeHostType.Layout Then
                Dim srcLay = _SourceTree.ClickedNode.Layout
                Select Case MessageBox.Show("Do you want to duplicate the selected Layout?", "DalbeTra", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    Case DialogResult.Yes
                        lay = CType(srcLay.Clone(), SensLayout)
                        lay.SetParent(srcLay.Parent)
                        lay.Name = srcLay.Name & "-Copy"
                    Case DialogResult.No
                    Case Else
                        Throw New WarningException("Operation cancelled.")
                End Select
            End If

            'if not layout duplication, create new layout
            If lay Is Nothing Then lay = view.NewLayout("")

            ''ask for info
            Using uf As New LayoutConfigurationUF(lay)
                If uf.ShowDialog = DialogResult.OK Then
                Else
                    Throw New WarningException("Operation cancelled.")
                End If
            End Using

            'virtual path
            lay.VirtualPath = n.VirtualSite

            view.Layouts.Add(lay)
            ' The new layout is activated only when its view is the active one; otherwise it is
            ' just added to the view.
            If _Controller.IsActiveView(view) Then _Controller.SetActiveLayout(lay)

        Catch wEx As WarningException
            If My.Settings.WARN_ON_CANCELLED Then
                MessageBox.Show(wEx.Message,
                               "DalbeTra",
                               MessageBoxButtons.OK,
                               MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            MessageBox.Show("Layout creation error: " + ex.Message,
                           "DalbeTra Exception",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Also handles the empty-board tip link, where no node was clicked. It then falls back to the
    ''' tree node of the controller's active or first project.
    ''' </summary>
    Private Sub AddBoardMI_Click(sender As Object, e As System.EventArgs) Handles AddBoardMI.Click, AddBoardLlbl.Click
        Try
            Dim newBoard As SensBoard = Nothing
            Dim srcNode = Me._SourceTree.ClickedNode
            If srcNode Is Nothing Then srcNode = Me._SourceTree.GetHostNode(_Controller.GetActiveOrFirstDispatcher)
            ' Only a board node offers duplication. Any other node yields a fresh empty SensBoard.
            If srcNode.HostType = NodeHostType.Board Then
                Dim viewSrc = srcNode.Board
                Select Case MessageBox.Show("Do you want to duplicate the selected Board?", "DalbeTra", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    Case DialogResult.Yes
                        newBoard = CType(viewSrc.Clone(), SensBoard)
                        newBoard.SetParent(viewSrc.Parent)
                        newBoard.Name = viewSrc.Name & "-Copy"
                    Case DialogResult.No
                    Case Else
                        Throw New WarningException("Operation cancelled.")
                End Select
            End If

            ' duplicate or create
            If newBoard Is Nothing Then
                newBoard = New SensBoard()
            End If

            ' set path
            newBoard.VirtualPath = srcNode.VirtualSite

            ' add board
            srcNode.Dispatcher.DataNode.Boards.Add(newBoard)
            ' The new board is made active and opened in edit mode. The empty-board tip is then
            ' hidden, because at least one board now exists.
            _Controller.SetActiveBoard(newBoard, RefreshReason.GuiRequest)

            'Open the board edit
            Me.OnBoardEditToggle(New BoardEditToggleEventArgs(newBoard, True))

            EmptyBoardHelpPnlContainer.Visible = False

        Catch wEx As WarningException
            If My.Settings.WARN_ON_CANCELLED Then
                MessageBox.Show(wEx.Message,
                               "DalbeTra",
                               MessageBoxButtons.OK,
                               MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            MessageBox.Show("Board creation error: " + ex.Message,
                           "DalbeTra Exception",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub RenameLinkMI_Click(sender As Object, e As System.EventArgs)
        Try
            Me._SourceTree.LabelEdit = True
            Me._SourceTree.ClickedNode.BeginEdit()
        Catch ex As Exception
            MessageBox.Show("Renaming error: " + ex.Message,
                           "DalbeTra Exception",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the project configuration dialog for the clicked node's dispatcher. The dialog result
    ''' is ignored.
    ''' </summary>
    Private Sub EditLinkMI_Click(sender As Object, e As System.EventArgs) Handles EditNodeMI.Click
        Try
            Dim selDispatcher = Me._SourceTree.ClickedNode.Dispatcher

            Using uf As New DataNodeConfigurationUF(selDispatcher)
                uf.ShowDialog()
            End Using
        Catch ex As Exception
            MessageBox.Show("Configuration error: " + ex.Message,
                           "DalbeTra Exception",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' After the dialog closes, with any result, the source is refreshed only if it is the active
    ''' one, so its views pick up the new settings.
    ''' </summary>
    Private Sub EditSourceMI_Click(sender As Object, e As System.EventArgs) Handles EditSourceMI.Click
        Try
            Dim src = Me._SourceTree.ClickedNode.Source
            Using uf As New DataSourceConfigurationUF(src)
                uf.ShowDialog()
            End Using

            If _Controller.IsActiveSource(src) Then
                Cursor = Cursors.WaitCursor
                _Controller.RefreshSource(_Controller.ActiveSource, RefreshReason.GuiRequest)
            End If
        Catch ex As Exception
            MessageBox.Show("Configuration error: " + ex.Message,
                           "DalbeTra Exception",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' An active view is refreshed with RefreshReason.ViewProperty rather than GuiRequest.
    ''' </summary>
    Private Sub EditViewMI_Click(sender As Object, e As System.EventArgs) Handles EditViewMI.Click
        Dim view = Me._SourceTree.ClickedNode.View
        Try
            Using uf As New DataViewConfigurationUF(view)
                uf.ShowDialog()
            End Using

            If _Controller.IsActiveView(view) Then
                Cursor = Cursors.WaitCursor
                _Controller.ActiveView.Refresh(RefreshReason.ViewProperty)
            End If
        Catch ex As Exception
            MessageBox.Show("Configuration error: " + ex.Message,
                           "DalbeTra Exception",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub EditLayoutMI_Click(sender As Object, e As System.EventArgs) Handles EditLayoutMI.Click
        Try
            Dim lay = Me._SourceTree.ClickedNode.Layout
            Using uf As New LayoutConfigurationUF(lay)
                uf.ShowDialog()
            End Using

            ' Setting the already active layout again applies its edited settings to the display.
            If _Controller.IsActiveLayout(lay) Then
                Cursor = Cursors.WaitCursor
                _Controller.SetActiveLayout(lay)
            End If
        Catch ex As Exception
            MessageBox.Show("Configuration error: " + ex.Message,
                           "DalbeTra Exception",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Raises BoardEditToggle for the clicked board with False; the add-board paths raise it with
    ''' True.
    ''' </summary>
    Private Sub EditBoardMI_Click(sender As Object, e As EventArgs) Handles EditBoardMI.Click
        Me.OnBoardEditToggle(New BoardEditToggleEventArgs(ClickedNode.Board, False))
    End Sub

    ''' <summary>
    ''' Lets the hosting form react to requests to edit a board; this control only raises it.
    ''' </summary>
    Public Event BoardEditToggle(sender As Object, e As BoardEditToggleEventArgs)

    Protected Overridable Sub OnBoardEditToggle(e As BoardEditToggleEventArgs)
        RaiseEvent BoardEditToggle(Me, e)
    End Sub

    Private Sub SaveNodeMI_Click(sender As Object, e As System.EventArgs) Handles SaveNodeMI.Click
        Try
            Dim dis = Me._SourceTree.ClickedNode.Dispatcher
            dis.Save()
        Catch ex As Exception
            MessageBox.Show("The Project cannot be saved." & vbCrLf & ex.Message,
                           "DalbeTra Exception",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Passes the project and its current name to SaveAsWithPrompt. The source, view and layout
    ''' handlers below do the same for their own objects.
    ''' </summary>
    Private Sub SaveNodeAsMI_Click(sender As Object, e As System.EventArgs) Handles SaveNodeAsMI.Click
        Try
            Dim dis = Me._SourceTree.ClickedNode.Dispatcher
            SaveAsWithPrompt(dis, dis.Name)
        Catch ex As Exception
            MessageBox.Show("The Project cannot be saved." & vbCrLf & ex.Message,
                           "DalbeTra Exception",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SaveSourceMI_Click(sender As Object, e As System.EventArgs) Handles SaveSourceAsMI.Click
        Try
            Dim src = Me._SourceTree.ClickedNode.Source
            SaveAsWithPrompt(src, src.Name)
        Catch ex As Exception
            MessageBox.Show("The Source cannot be saved." & vbCrLf & ex.Message,
                           "DalbeTra Exception",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SaveViewMI_Click(sender As Object, e As System.EventArgs) Handles SaveViewAsMI.Click
        Try
            Dim view = Me._SourceTree.ClickedNode.View
            SaveAsWithPrompt(view, view.Name)
        Catch ex As Exception
            MessageBox.Show("The View cannot be saved." & vbCrLf & ex.Message,
                           "DalbeTra Exception",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SaveLayoutMI_Click(sender As Object, e As System.EventArgs) Handles SaveLayoutAsMI.Click
        Try
            Dim lay = Me._SourceTree.ClickedNode.Layout
            SaveAsWithPrompt(lay, lay.Name)
        Catch ex As Exception
            MessageBox.Show("The Layout cannot be saved." & vbCrLf & ex.Message,
                           "DalbeTra Exception",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs only on a source node and only after the user answers Yes; No and Cancel both exit
    ''' without change.
    ''' </summary>
    Private Sub CloseSourceMI_Click(sender As Object, e As System.EventArgs) Handles CloseSourceMI.Click
        Dim n = Me._SourceTree.ClickedNode
        If n.HostType <> NodeHostType.DataSource Then Exit Sub

        Try
            Dim src = n.Source
            If MessageBox.Show("Close the connection to the Source and all its Views?",
                               "DalbeTra: Close Connection",
                               MessageBoxButtons.YesNoCancel,
                               MessageBoxIcon.Warning) <> DialogResult.Yes Then Exit Sub

            src.Terminate()
        Catch ex As Exception
            MessageBox.Show("Source connection closing encountered an error: " + ex.Message,
                           "DalbeTra Exception",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Closes only the view's data connection after a Yes; the view stays in the tree.
    ''' </summary>
    Private Sub CloseViewMI_Click(sender As Object, e As EventArgs) Handles CloseViewMI.Click
        Dim n = Me._SourceTree.ClickedNode
        If n.HostType <> NodeHostType.View Then Exit Sub

        Try
            Dim view = n.View
            If MessageBox.Show("Close the connection to this View?",
                               "DalbeTra: Close Connection",
                               MessageBoxButtons.YesNoCancel,
                               MessageBoxIcon.Warning) <> DialogResult.Yes Then Exit Sub

            view.Close()
        Catch ex As Exception
            MessageBox.Show("View connection closing encountered an error: " + ex.Message,
                           "DalbeTra Exception",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' src is set only after the guard passes, so it is assigned before RefreshSource runs.
    ''' </summary>
    Private Sub RefreshSourceBtn_Click(sender As Object, e As EventArgs) Handles RefreshSourceBtn.Click
        Dim src As SensDataSource = Nothing
        Try
            If IsNothing(Me._SourceTree.ClickedNode) OrElse Me._SourceTree.ClickedNode.HostType <> NodeHostType.DataSource Then Exit Sub
            Cursor = Cursors.WaitCursor
            src = Me._SourceTree.ClickedNode.Source
            Me._Controller.RefreshSource(src, RefreshReason.GuiRequest)
        Catch ex As Exception
            MessageBox.Show("Error Refreshing Source " & src.Name & ":" & ex.Message,
                            "DalbeTra Exception",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Serves both view and layout nodes. A layout node's View is its parent view, which matches
    ''' the "Refresh Parent View" caption set in the menu.
    ''' </summary>
    Private Sub RefreshViewBtn_Click(sender As Object, e As EventArgs) Handles RefreshViewBtn.Click
        Dim dv As SensDataView = Nothing
        Try
            If IsNothing(Me._SourceTree.ClickedNode) OrElse IsNothing(Me._SourceTree.ClickedNode.View) Then Exit Sub
            Cursor = Cursors.WaitCursor
            dv = Me._SourceTree.ClickedNode.View
            dv.Refresh(RefreshReason.GuiRequest)
        Catch ex As Exception
            MessageBox.Show("View '" & dv.Name & "' cannot be refreshed." & vbCrLf & ex.Message,
                            "DalbeTra Exception",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Visibility is stored per ProjectPath on the project's DataNode, and each click flips the
    ''' current value.
    ''' </summary>
    Private Sub ToggleHideShowNodeMI_Click(sender As Object, e As EventArgs) Handles ToggleHideShowNodeMI.Click
        Try
            Dim n = Me._SourceTree.ClickedNode
            If n.HostType = NodeHostType.Dispatcher AndAlso n.IsVirtual = False Then Exit Sub 'Project can't be hidden unless it is virtual
            Dim currentVisibility = n.Dispatcher.DataNode.IsVisiblePath(n.ProjectPath)
            n.Dispatcher.DataNode.SetPathVisible(n.ProjectPath, Not currentVisibility)
        Catch ex As Exception
            MessageBox.Show("The node visibility state cannot be changed." & vbCrLf & ex.Message,
                           "DalbeTra Exception",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The folder is only a tree node carrying the parent's project, source and view. It starts
    ''' named "New Folder" and opens for renaming straight away.
    ''' </summary>
    Private Sub NewFolderMI_Click(sender As Object, e As EventArgs) Handles NewFolderMI.Click
        Try
            Dim parent = _SourceTree.ClickedNode
            If parent Is Nothing Then
                Exit Sub
            End If
            Dim newNode = New DalbeTraTreeNode("New Folder", parent.Dispatcher, parent.Source, parent.View) With {.ImageKey = "Folder", .SelectedImageKey = "Folder"}
            parent.Nodes.Add(newNode)
            parent.Expand()
            newNode.BeginEdit()
        Catch ex As Exception
            MessageBox.Show("The Folder cannot be added." & vbCrLf & ex.Message,
                           "DalbeTra Exception",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by the view and layout menus. On a view node ClickedNode.Layout is what the node
    ''' provides, and AddViewObjectToBoard treats Nothing as "no layout".
    ''' </summary>
    Private Sub AddToBoardViewMI_Click(sender As Object, e As EventArgs) Handles AddToBoardViewMI.Click, AddToBoardLayoutMI.Click
        Try
            AddViewObjectToBoard(ClickedNode.View, ClickedNode.Layout)
        Catch ex As Exception
            MessageBox.Show($"Board could not be created.{vbCrLf}{ex.Message}",
                           "DalbeTra Exception",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new board holding one element that shows the view, adds it to the clicked node's
    ''' project, makes it active and opens it for editing. A Nothing view, or no element chosen in
    ''' GetUserBoardElement, adds nothing.
    ''' </summary>
    Private Sub AddViewObjectToBoard(view As SensDataView, Optional layout As SensLayout = Nothing)
        If view Is Nothing Then
            Exit Sub
        End If

        'Get the element type to add to the board
        Dim newElement = GetUserBoardElement(True, True)
        If newElement Is Nothing Then
            Exit Sub
        End If

        'set properties
        newElement.SubTitleStyle.Visible = False
        newElement.InformationStyle.Visible = False
        ' The element starts at the board origin with size 30 by 24, with subtitle and information
        ' hidden.
        newElement.Position = New Point(0, 0)
        newElement.Size = New Size(30, 24)

        Dim layoutNameEnder As String = ""

        'if the element is an IDataElement, set its IDataElement properties
        If newElement.IsDataElement Then
            newElement.AsDataElement.View = view
            If Not layout Is Nothing Then
                newElement.AsDataElement.Layout = layout
                layoutNameEnder = $" > {layout.Name}"
            End If
        End If

        'Create a new board with the element in it
        Dim newBoard = New SensBoard With {
            .Name = $"Board - {view.Name}{layoutNameEnder}"
        }
        newBoard.Elements.Add(newElement)

        'Add it to the current node dispatcher list of boards.
        ClickedNode.Dispatcher.DataNode.Boards.Add(newBoard)

        'and make it active
        _Controller.SetActiveBoard(newBoard, RefreshReason.GuiRequest)
        EmptyBoardHelpPnlContainer.Visible = False

        'Set Board edit widget on
        OnBoardEditToggle(New BoardEditToggleEventArgs(newBoard, True))
    End Sub

    ''' <summary>
    ''' One handler serves every delete item, and sender tells them apart. Only the project item
    ''' gets the unsaved-changes prompt; every other item asks for plain confirmation.
    ''' </summary>
    Private Sub DeleteNodeMI_Click(sender As Object, e As System.EventArgs) Handles DeleteNodeMI.Click, _
                                                                                    DeleteSourceMI.Click, _
                                                                                    DeleteViewMI.Click, _
                                                                                    DeleteLayoutMI.Click, _
                                                                                    DeleteBoardMI.Click, _
                                                                                    DeleteFolderMI.Click
        Try
            Dim clicked = _SourceTree.ClickedNode
            If clicked Is Nothing Then Exit Sub

            If sender Is DeleteNodeMI Then
                Dim dis = clicked.Dispatcher

                'Save edits if applicable
                If LicenceHolder.Holder.IsValidAdmin(False, True) AndAlso CType(dis, XmlSerializable).HasUnsavedEdit Then
                    Select Case MessageBox.Show("Do you want to save changes to the project?", "DalbeTra: Unsaved changes", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                        Case DialogResult.Yes
                            dis.Save()
                        Case DialogResult.No
                        Case DialogResult.Cancel
                            Exit Sub
                    End Select
                End If

                clicked.Delete()
            Else

                ' Only Yes deletes; No and Cancel both leave the item in place.
                If MessageBox.Show("Are you sure you want to delete the selected item and all its content?",
                                    "DalbeTra: Confirm Deletion",
                                    MessageBoxButtons.YesNoCancel,
                                    MessageBoxIcon.Warning) <> DialogResult.Yes Then Exit Sub

                clicked.Delete()
            End If
        Catch ex As Exception
            MessageBox.Show("The item cannot be deleted." & vbCrLf & ex.Message,
                           "DalbeTra Exception",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub BookmarksMI_Click(sender As Object, e As EventArgs) Handles BookmarksMI.Click
        Try
            Dim view = Me._SourceTree.ClickedNode.View
            ' Opens the bookmark dialog for the clicked view, passing Nothing as the second
            ' argument.
            Using uf As New BookmarkConfigurationUF(view, Nothing)
                uf.ShowDialog()
            End Using
        Catch ex As Exception
            MessageBox.Show("Cannot edit bookmarks." & vbCrLf & ex.Message,
                           "DalbeTra Exception",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Drag Drop"
    ''' <summary>
    ''' Drag handling is left to the controller's DropManager; this control only supplies the event
    ''' and, on drop, the target project.
    ''' </summary>
    Private Sub Manager_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles _SourceTree.DragEnter
        _Controller.DropManager.HandleDragEnter(e)
    End Sub

    Private Sub Manager_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles _SourceTree.DragDrop
        Dim receiver As SensDispatcher = Nothing
        ' DragEventArgs X and Y are screen coordinates, so they are converted to tree client
        ' coordinates before the hit test.
        Dim node = _SourceTree.GetNodeAt(_SourceTree.PointToClient(New Point(e.X, e.Y)))
        ' GetNodeAt returns a plain TreeNode. Only a DalbeTraTreeNode supplies a receiving
        ' project, and a drop off any node passes Nothing.
        If node IsNot Nothing AndAlso TypeOf (node) Is DalbeTraTreeNode Then
            receiver = CType(node, DalbeTraTreeNode).Dispatcher
        End If
        _Controller.DropManager.HandleDragDrop(e, receiver)
    End Sub

#End Region

#Region "Warning on exception (file encoding)"

    ''' <summary>
    ''' Licence changes can arrive on another thread, so the call is sent to the UI thread with
    ''' Invoke before any control or controller is touched.
    ''' </summary>
    Private Sub LicenceStateChanged(sender As Object, e As LicenceStateChangedEventArgs)
        If InvokeRequired Then
            Me.Invoke(Sub() LicenceStateChanged(sender, e))
        Else
            ' A reload is tried only when extensions failed to load earlier and a valid licence is
            ' now present.
            If (Me._Controller.HasExtensionsLoadingException AndAlso LicenceHolder.Holder.HasValidLicence(False)) Then
                RetryTreeLoad()
            End If
        End If

    End Sub

    Private Sub XmlErrorRetryLlbl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles XmlErrorRetryLlbl.LinkClicked
        RetryTreeLoad()
    End Sub

    ''' <summary>
    ''' Reloads source libraries, then element libraries, then the last open files, so restored
    ''' projects can find their types. Any failure is shown as information and not rethrown.
    ''' </summary>
    Private Sub RetryTreeLoad()
        Try
            _Controller.ReloadSourcesLibraries(True)
            _Controller.ReloadElementLibraries(False)
            _Controller.RestoreLastOpenFiles(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub XmlErrorDetailsLbl_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles XmlErrorDetailsLbl.LinkClicked
        If Me._Controller.HasExtensionsLoadingException Then
            ' Each loading exception gives one line; for example, two failed extensions show two
            ' messages separated by CrLf.
            Dim joinedMessages As String = String.Join(vbCrLf, Me._Controller.ExtensionsLoadingExceptions.[Select](Function(ex) ex.Message).ToArray())
            MessageBox.Show(joinedMessages, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ' Clicking details after the error has cleared just hides the stale panel.
            XmlWarningPnl.Visible = False
        End If
    End Sub

    Private Sub DismissXmlErrorLbl_LinkClicked(ByVal sender As Object, ByVal e As EventArgs) Handles DismissXmlErrorBtn.Click
        XmlWarningPnl.Visible = False
    End Sub

    Private Sub XmlErrorHelpLbl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles XmlErrorHelpLbl.LinkClicked
        HelpMap.HelpMe(Me, "")
    End Sub

#End Region

#Region "Message help for board creation"
    Private Sub CloseEmptyBoardHelpBtn_Click(sender As Object, e As EventArgs) Handles CloseEmptyBoardHelpBtn.Click
        EmptyBoardHelpPnlContainer.Visible = False
    End Sub

    Private Sub DispatcherList_Changed(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles _Controller.DispatchersListChanged
        TryShowEmptyBoardHelp()
    End Sub

    ''' <summary>
    ''' Shows the board tip only when tips are on, some project has a view, no project has a board,
    ''' and the user is a valid admin. For example, one project with views and zero boards shows it.
    ''' AndAlso stops at the first False, and any exception is swallowed and leaves the panel as it
    ''' was.
    ''' </summary>
    Private Sub TryShowEmptyBoardHelp()
        Try
            EmptyBoardHelpPnlContainer.Visible = My.Settings.SHOW_TIPS AndAlso
                                                 _Controller.Dispatchers.Any(Function(d) d.HasView(False)) AndAlso
                                                 Not _Controller.Dispatchers.Any(Function(d) d.DataNode.Boards.Count > 0) AndAlso
                                                 LicenceHolder.Holder.IsValidAdmin(False, True)
        Catch
        End Try
    End Sub

    Private Sub HelpWithBoardsLlbl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles HelpWithBoardsLlbl.LinkClicked
        HelpMap.HelpMe(Me, "MashupinBoards.html")
    End Sub
#End Region

#Region "Show Hide expand Collapse"
    Private Sub TreeControl_HelpRequested(sender As Object, helpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        HelpMap.HelpMe(Me, "SourcesManagerTree.html")
    End Sub


    Private Sub FocusMI_Click(sender As Object, e As EventArgs) Handles FocusMI.Click
        TryFocusNode()
    End Sub

    ''' <summary>
    ''' Collapses the whole tree and then uses EnsureVisible to expand only the clicked node's
    ''' ancestors. BeginUpdate and EndUpdate stop the tree from repainting at each step, and
    ''' EndUpdate sits in Finally.
    ''' </summary>
    Private Sub TryFocusNode()
        Try
            If _SourceTree.ClickedNode Is Nothing Then Exit Sub
            _SourceTree.BeginUpdate()
            _SourceTree.CollapseAll()
            _SourceTree.ClickedNode.EnsureVisible()
            _SourceTree.SelectedNode = _SourceTree.ClickedNode
        Catch ex As Exception
            MessageBox.Show("Tree expansion failed." & vbCrLf & ex.Message,
                            "DalbeTra Exception",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        Finally
            _SourceTree.EndUpdate()
        End Try
    End Sub

    Private Sub FocusActiveMI_Click(sender As Object, e As EventArgs) Handles FocusActiveMI.Click
        TryFocusActiveNode()
    End Sub

    ''' <summary>
    ''' Finds the tree node for the active layout, else the active view, else the active board. It
    ''' then collapses everything else and selects that node. A node not found in the tree leaves
    ''' the tree collapsed.
    ''' </summary>
    Private Sub TryFocusActiveNode()
        Try
            If _Controller.ActiveView Is Nothing AndAlso _Controller.ActiveBoard Is Nothing Then Exit Sub
            _SourceTree.BeginUpdate()
            _SourceTree.CollapseAll()
            Dim node As TreeNode = Nothing
            If _Controller.ActiveView IsNot Nothing Then
                If _Controller.ActiveLayout IsNot Nothing Then
                    node = _SourceTree.GetHostNode(_Controller.ActiveLayout)
                Else
                    node = _SourceTree.GetHostNode(_Controller.ActiveView)
                End If
            Else
                node = _SourceTree.GetHostNode(_Controller.ActiveBoard)
            End If

            If node IsNot Nothing Then
                node.EnsureVisible()
                _SourceTree.SelectedNode = node
            End If
        Catch ex As Exception
            MessageBox.Show("Tree expansion failed." & vbCrLf & ex.Message,
                            "DalbeTra Exception",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        Finally
            _SourceTree.EndUpdate()
        End Try
    End Sub

    Private Sub ExpandAllMI_Click(sender As Object, e As EventArgs) Handles ExpandAllMI.Click
        TryExpandNode()
    End Sub

    ''' <summary>
    ''' Expands the whole tree when no node was clicked, otherwise only the clicked node's subtree.
    ''' </summary>
    Private Sub TryExpandNode()
        Try
            _SourceTree.BeginUpdate()
            If _SourceTree.ClickedNode Is Nothing Then
                _SourceTree.ExpandAll()
            Else
                _SourceTree.ClickedNode.ExpandAll()
            End If
        Catch ex As Exception
            MessageBox.Show("Tree expansion failed." & vbCrLf & ex.Message,
                            "DalbeTra Exception",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        Finally
            _SourceTree.EndUpdate()
        End Try
    End Sub

    Private Sub CollapseAllMI_Click(sender As Object, e As EventArgs) Handles CollapseAllMI.Click
        TryCollapseNode()
    End Sub

    ''' <summary>
    ''' Collapses the children, not the clicked node or the roots. Collapse(False) also collapses
    ''' all their descendants, so the next expand shows one level.
    ''' </summary>
    Private Sub TryCollapseNode()
        Try
            _SourceTree.BeginUpdate()
            If _SourceTree.ClickedNode Is Nothing Then
                For Each n As TreeNode In _SourceTree.Nodes
                    n.Collapse(False)
                Next
            Else
                For Each n As TreeNode In _SourceTree.ClickedNode.Nodes
                    n.Collapse(False)
                Next
            End If
        Catch ex As Exception
            MessageBox.Show("Tree expansion failed." & vbCrLf & ex.Message,
                            "DalbeTra Exception",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        Finally
            _SourceTree.EndUpdate()
        End Try
    End Sub

    Private Sub ShowViewsMI_Click(sender As Object, e As EventArgs) Handles ShowViewsMI.Click
        TryFocusNodeType(NodeHostType.View)
    End Sub

    Private Sub ShowSourcesMI_Click(sender As Object, e As EventArgs) Handles ShowSourcesMI.Click
        TryFocusNodeType(NodeHostType.DataSource)
    End Sub

    ''' <summary>
    ''' Each root node is cast to DalbeTraTreeNode by the For Each, so a root of another node type
    ''' throws and is reported as a failed expansion.
    ''' </summary>
    Private Sub TryFocusNodeType(Type As NodeHostType)
        Try
            _SourceTree.BeginUpdate()
            For Each n As DalbeTraTreeNode In _SourceTree.Nodes
                FocusNodeType(n, Type)
            Next
        Catch ex As Exception
            MessageBox.Show("Tree expansion failed." & vbCrLf & ex.Message,
                            "DalbeTra Exception",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        Finally
            _SourceTree.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Relies on the order of NodeHostType values. A node whose type sorts before the target is
    ''' expanded, so the path down to nodes of that type opens. A virtual folder of the target type
    ''' is also expanded. All other nodes, including real nodes of the target type, are collapsed.
    ''' The walk then recurses into every child.
    ''' </summary>
    Private Sub FocusNodeType(n As DalbeTraTreeNode, type As NodeHostType)
        If n.HostType < type OrElse (n.HostType = type AndAlso n.IsVirtual) Then
            n.Expand()
        Else
            n.Collapse()
        End If

        For Each currN As TreeNode In n.Nodes
            ' Every child must be a DalbeTraTreeNode. Any other node type throws, and the caller
            ' reports the exception as a failed expansion.
            FocusNodeType(CType(currN, DalbeTraTreeNode), type)
        Next
    End Sub

#End Region

#Region "Keyboard Input For Document Treview"
    ''' <summary>
    ''' Alt plus E, C, F, A, V or S runs the matching tree command and swallows the key. Modifiers
    ''' must be exactly Alt, so Alt+Shift falls through. Any other Alt key exits unsuppressed and
    ''' keeps its normal effect.
    ''' </summary>
    Private Sub SourceManagerControl_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.Modifiers = Keys.Alt Then
            Select Case e.KeyCode
                Case Keys.E
                    TryExpandNode()
                Case Keys.C
                    TryCollapseNode()
                Case Keys.F
                    TryFocusNode()
                Case Keys.A
                    TryFocusActiveNode()
                Case Keys.V
                    TryFocusNodeType(NodeHostType.View)
                Case Keys.S
                    TryFocusNodeType(NodeHostType.DataSource)
                Case Else
                    Exit Sub
            End Select
            e.SuppressKeyPress = True
        ElseIf e.KeyCode = Keys.Escape Then
            _SourceTree.ClearSelection()
            e.SuppressKeyPress = True
        End If
    End Sub
#End Region

End Class
End Namespace
