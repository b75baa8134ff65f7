' Drives the board, filter, search, Id Match and viewer parts of the control's user interface,
' mostly as event handlers that forward to `_Controller`, `MainCanvas`, the board editing panel
' `MainBEP` and the filter banner `MainFB`. Board activation flows through `BindBoard`, which
' shows or hides the canvas and then refreshes edit state, filter builders and dispatcher state in
' turn. Filter builders are cached in one long-lived list whose `FilterChanged` event keeps the
' filter status button and banner in step. The quick search box feeds a debouncer, and the viewer
' buttons cast the controller's viewer to the concrete viewer type they need. Handler failures are
' reported in message boxes rather than rethrown.
Option Strict On
Option Explicit On

Imports System.Drawing.Printing
Imports DalbeTra.Api.Gui.DalbeTraAppearancesViewer
Imports System.ComponentModel
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.TextBox

Namespace DalbeTra.Api.Gui
Partial Public Class DalbeTraControl
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Refreshes whatever is active: the active board first, then the active view, and with neither
    ''' active it activates the first view or, failing that, the first board. Nothing happens when
    ''' there are no dispatchers. The wait cursor is reset in `Finally`, so it is restored even when
    ''' a refresh throws.
    ''' </summary>
    Private Sub TryRefreshData()
        Try
            Cursor = Cursors.WaitCursor
            If Not _Controller.Dispatchers.IsNullOrEmpty Then
                If _Controller.ActiveBoard IsNot Nothing Then
                    _Controller.ActiveBoard.Refresh(RefreshReason.User, True)
                ElseIf _Controller.ActiveView IsNot Nothing Then
                    ' The view is captured before the refresh because refreshing can clear
                    ' `ActiveView`, and this reference is needed to restore it.
                    Dim OldView = _Controller.ActiveView
                    _Controller.ActiveView.Refresh(RefreshReason.User)

                    'When reloading a temporary node, the active View is reset 
                    If _Controller.ActiveView Is Nothing AndAlso OldView.DataLoaded Then
                        _Controller.SetActiveView(OldView, RefreshReason.User)
                    End If
                Else
                    ' Views are preferred over boards when nothing is active yet.
                    Dim NewView As SensDataView = _Controller.GetFirstView(True)
                    If NewView IsNot Nothing Then
                        _Controller.SetActiveView(NewView, RefreshReason.User)
                    Else
                        Dim NewBoard = _Controller.GetFirstBoard(True)
                        If NewBoard IsNot Nothing Then _Controller.SetActiveBoard(NewBoard, RefreshReason.User)
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing when no view control exists, because of the null-conditional call.
    ''' </summary>
    Private Sub Controller_LayoutActivated(sender As Object, e As EventArgs) Handles _Controller.LayoutActivated
        _ViewControl?.ApplyLayout(_Controller.ActiveLayout)
    End Sub

    ''' <summary>
    ''' Clearing `ActiveControl` takes focus away from whichever child control held it before the
    ''' board changed.
    ''' </summary>
    Private Sub Controller_BoardActivated(sender As Object, e As EventArgs) Handles _Controller.BoardActivated
        Try
            BindBoard(_Controller.ActiveBoard)
            ActiveControl = Nothing
        Catch ex As Exception
            MessageBox.Show("The board cannot be activated." & vbNewLine & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A `Nothing` board hides the canvas, but the warning, edit state, filter and dispatcher
    ''' updates still run so they reflect that no board is active.
    ''' </summary>
    Private Sub BindBoard(board As SensBoard)
        If board Is Nothing Then
            CanvasPnl.Hide()
        Else
            CanvasPnl.Show()
            CanvasPnl.Dock = DockStyle.Fill
            ' The canvas is maximized before the board is assigned, so the new board is laid out
            ' in the full-size canvas.
            MainCanvas.Maximize(Nothing)
            MainCanvas.SetBoard(board)
        End If
        ShowEmptyMatchWarning()
        SetBoardEditState()
        ' Filter builders are rebuilt here because they depend on the active board and the
        ' controller's state.
        BindFilterBuilders()

        SetDispatcherState()
    End Sub

    ''' <summary>
    ''' Returns `False` when no board is active, so the warning is only considered off for a board
    ''' that explicitly ignores Id match warnings.
    ''' </summary>
    Public Function IsBoardMatchWarningDeactivated() As Boolean
        Return _Controller.ActiveBoard IsNot Nothing AndAlso _Controller.ActiveBoard.IgnoreIdMatchWarnings
    End Function

    Private Sub Canvas_PropertyChanged(sender As Object, e As PropertyChangedEventArgs) Handles MainCanvas.PropertyChanged
        ' Only the `EditMode` property matters here. On leaving edit mode the active board is
        ' rebound, so the canvas, warnings and filters are rebuilt from the edited board.
        If e.PropertyName = "EditMode" Then
            SetBoardEditState()
            If Not MainCanvas.EditMode Then BindBoard(_Controller.ActiveBoard)
        End If
    End Sub

    Private Sub ToggleCanvasEditBtn_Click(sender As Object, e As EventArgs) Handles EditBoardBtn.Click,
        ToggleCanvasEditBtn.Click
        Try
            ToggleBoardEdit()
        Catch ex As Exception
            MessageBox.Show("An error occured when trying to edit the board." & vbNewLine & _
            ex.Message, String.Format("{0} - Board Editing", "DalbeTra Exception"), _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Selecting a different board from the tree activates it and forces edit mode on. For the same
    ''' board, or no board, edit mode toggles, unless `ForceEdit` keeps it on.
    ''' </summary>
    Private Sub SourceManagerTvw_BoardEditToggle(sender As Object, e As BoardEditToggleEventArgs) Handles SourceManagerTvw.BoardEditToggle
        Try
            If e.Board IsNot Nothing AndAlso Not Equals(_Controller.ActiveBoard, e.Board) Then
                _Controller.SetActiveBoard(e.Board, RefreshReason.User)
                MainCanvas.EditMode = True
            Else
                ' Example: with `EditMode` already `True` and `ForceEdit` `False`, this gives
                ' `False`; with `ForceEdit` `True`, it stays `True`.
                MainCanvas.EditMode = e.ForceEdit OrElse Not MainCanvas.EditMode
            End If
        Catch ex As Exception
            MessageBox.Show("An error occured when trying to edit the board." & vbNewLine & _
            ex.Message, String.Format("{0} - Board Editing", "DalbeTra Exception"), _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ToggleBoardEdit()
        MainCanvas.EditMode = Not MainCanvas.EditMode
    End Sub

    ''' <summary>
    ''' The edit pane (`Panel2`), the banner and `MainBEP` are shown only when the canvas is in edit
    ''' mode and a board is active. Otherwise they are collapsed and the editing panel is unbound.
    ''' </summary>
    Private Sub SetBoardEditState()
        ' With `_Controller` set to `Nothing`, the null-conditional gives `Nothing`, so `IsNot
        ' Nothing` is `False` and the non-edit branch runs.
        If MainCanvas.EditMode AndAlso _Controller?.ActiveBoard IsNot Nothing Then
            CanvasPnl.Panel2Collapsed = False
            CanvasEditBanner.Visible = True
            MainBEP.BindBoard(_Controller.ActiveBoard)
            ' The empty-board placeholder is hidden in edit mode; the empty-board help is shown in
            ' its place.
            EmptyBoardPnl.Visible = False
            HideEmptyMatchWarning()
            ShowEmptyBoardHelp()
            ShowCompatibilityModeWarning()
        Else
            CanvasPnl.Panel2Collapsed = True
            CanvasEditBanner.Visible = False
            MainBEP.BindBoard(Nothing)
            ' Outside edit mode, the placeholder appears only for an active board whose `IsEmpty`
            ' is `True`.
            EmptyBoardPnl.Visible = _Controller?.ActiveBoard IsNot Nothing AndAlso _Controller.ActiveBoard.IsEmpty
            ShowEmptyMatchWarning()
            HideCompatibilityModeWarning()
            HideEmptyBoardHelp()
        End If
    End Sub

    Private Sub ShowCompatibilityModeWarning()
        ' The warning only appears when the control reports `IsHosted`.
        CompatibilityWarningPnlContainer.Visible = Me.IsHosted
    End Sub

    ''' <summary>
    ''' Also handles the close button, so the user can dismiss the warning until edit state is set
    ''' again.
    ''' </summary>
    Private Sub HideCompatibilityModeWarning() Handles CloseCompatibilityBtn.Click
        CompatibilityWarningPnlContainer.Visible = False
    End Sub

    Private Sub BoardEditingPanel_ApplyGlobalElementStyle(ByVal sender As Object, ByVal e As ApplyGlobalElementStyleEventArgs) Handles MainBEP.ApplyGlobalElementStyle
        MainCanvas.ApplyGlobalElementStyle(e.Element)
    End Sub

    Private Sub EditRelationsBtn_Click(sender As Object, e As EventArgs) Handles EditRelationsBtn.Click
        Try
            ' Opens the relations manager modally on the active dispatcher's data node. `Using`
            ' disposes the form once the dialog closes.
            Using RelMng = New RelationsManagerUF(_Controller.ActiveDispatcher.DataNode)
                RelMng.ShowDialog
            End Using
        Catch ex As Exception
            MessageBox.Show("An error occured with the relations manager, changes may be lost." & vbNewLine & _
                          ex.Message, String.Format("{0} - Relations Manager", "DalbeTra Exception"), _
                          MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub OnCanvas_SelectedPanelChanged(sender As Object, e As EventArgs) Handles MainCanvas.SelectedPanelChanged
        Try
            ' Each canvas selection rebinds the editing panel to the newly selected panel.
            MainBEP.BindPanel(MainCanvas.SelectedPanel)
        Catch ex As Exception
            MessageBox.Show("Selected panel cannot be edited." & vbNewLine & ex.Message, _
                            "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub AddBoardContentBtn_Click(sender As Object, e As EventArgs) Handles AddElementBtn.Click
        Try
            ' A zero area means the canvas found no vacant slot, so the picker is not opened.
            Dim suggestedLocation = MainCanvas.GetPrimeLocation
            If suggestedLocation.Area = 0 Then
                MessageBox.Show("There is no space left to use on the board. Make some room and try again.",
                        "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            'Don't try picking location, too risky
            If suggestedLocation.ColumnSpan > suggestedLocation.RowSpan Then _
                suggestedLocation.Size = New CanvasSize(CInt(Math.Ceiling(suggestedLocation.ColumnSpan / 2)), suggestedLocation.Size.RowSpan) _
             Else suggestedLocation.Size = New CanvasSize(suggestedLocation.ColumnSpan, CInt(Math.Ceiling(suggestedLocation.RowSpan / 2)))

            'If the suggested location's area is non-zero then there is at least one vacant slot
            'Otherwise we'd have gotten an empty location whose area would be zero
            MainCanvas.ClearSelection()
            ' The picker opens at the screen position of the button's bottom-left corner. Example:
            ' a suggested 6×4 location becomes 3×4 after the halving above; a 3×5 location becomes
            ' 3×3, because 5/2 rounds up to 3.
            MainCanvas.ShowBoardElementPicker(AddElementBtn.PointToScreen(AddElementBtn.Bounds.BottomLeft), suggestedLocation)
        Catch ex As Exception
            MessageBox.Show(
                "Failed to add a control, you may try by drag and dropping from the tree or right clicking the spot to add one instead.",
                "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CloseEmptyBoardHelpBtn_Click(sender As Object, e As EventArgs) Handles CloseEmptyBoardHelpBtn.Click
        HideEmptyBoardHelp()
    End Sub

    Private Sub ShowEmptyBoardHelp()
        ' Shown only when a board is active and empty, whatever the caller's mode.
        EmptyBoardHelpPnlContainer.Visible = _Controller?.ActiveBoard IsNot Nothing AndAlso _Controller.ActiveBoard.IsEmpty
    End Sub

    Private Sub HideEmptyBoardHelp()
        EmptyBoardHelpPnlContainer.Visible = False
    End Sub

    Private Sub HelpWithBoardsLlbl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles HelpWithBoardsLlbl.LinkClicked
        HelpMap.HelpMe(Me, "MashupinBoards.html")
    End Sub


    ''' <summary>
    ''' Declared `WithEvents` so `FilterChanged` is handled below. `BindFilterBuilders` clears and
    ''' refills this same instance rather than replacing it, so the handler stays attached.
    ''' </summary>
    Private WithEvents _CachedFilterBuilders As New RowFilterBuilderList

    ''' <summary>
    ''' Lazily fills the cache on first use. While the controller yields no builders, every access
    ''' calls `BindFilterBuilders` again.
    ''' </summary>
    Private ReadOnly Property FilterBuilders As IEnumerable(Of RowFilterBuilder)
        Get
            If _CachedFilterBuilders.IsNullOrEmpty Then BindFilterBuilders()
            Return _CachedFilterBuilders
        End Get
    End Property

    Private Sub BindFilterBuilders()
        ' The cache is always cleared, so builders from a previously active board or view never
        ' linger.
        Dim builders = _Controller.GetFilterBuilders
        _CachedFilterBuilders.Clear
        If Not builders.IsNullOrEmpty Then
            _CachedFilterBuilders.AddRange(builders, True)
            CheckHasFilters()
        End If

        ' The banner setting decides whether `MainFB` shows the builders or is hidden and unbound.
        ' The status button in `CheckHasFilters` takes over when it is hidden.
        If My.Settings.FILTERS_SHOW_BANNER Then
            MainFB.Bind(_CachedFilterBuilders)
            CheckHasFilters()
        Else
            MainFBHost.Visible = False
            MainFB.Bind(Nothing)
        End If

        Dim sharedSearchValue = _CachedFilterBuilders.GetSharedSearchValue
        ' The text is only assigned when it differs, so an unchanged search does not raise
        ' `TextChanged` and trigger another cleaning and debounced search.
        If Not Equals(QuickSearchTB.Text, sharedSearchValue) Then QuickSearchTB.Text = sharedSearchValue
    End Sub

    Private Sub CachedFilterBuilders_FilterChanged(sender As Object, e As RowFilterChangeEventArgs) Handles _CachedFilterBuilders.FilterChanged
        ' `FilterChanged` can arrive off the UI thread, so the check is marshalled before touching
        ' controls.
        If InvokeRequired Then
            Invoke(Sub() CheckHasFilters())
        Else
            CheckHasFilters()
        End If
    End Sub

    ''' <summary>
    ''' With active filters and the banner setting on, the banner shows and the status button hides;
    ''' with the setting off, the status button is shown instead. Without filters, both are hidden.
    ''' </summary>
    Private Sub CheckHasFilters()
        Dim HasFilters As Boolean = Not _CachedFilterBuilders.IsNullOrEmpty AndAlso _
            _CachedFilterBuilders.Any(Function(f) f.HasFilter)
        If HasFilters Then
            FilterStatusBtn.Visible = Not My.Settings.FILTERS_SHOW_BANNER
            ShowBannerDelay(My.Settings.FILTERS_SHOW_BANNER)
        Else
            FilterStatusBtn.Visible = False
            ShowBannerDelay(False)
        End If
    End Sub



    ''' <summary>
    ''' A change is deferred while the left mouse button is down, so the banner does not appear or
    ''' vanish in the middle of a click or drag. The wanted state travels in the timer's `Tag`.
    ''' </summary>
    Private Sub ShowBannerDelay(Show As Boolean)
        If Not Show = MainFBHost.Visible Then
            ' Example: if the button is released within 100 ms, the first tick applies the state.
            ' If it is still held, the tick starts another timer, so the check repeats every 100
            ' ms until release.
            If MouseButtons = MouseButtons.Left Then
                With New Timer() With {
                    .Interval = 100
                }
                    AddHandler .Tick, AddressOf BannerDelayTimerTick
                    .Tag = Show
                    .Start()
                End With
            Else
                MainFBHost.Visible = Show
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each timer is stopped before re-evaluation and disposed in `Finally`, so each timer fires at
    ''' most once. The state applied is the one recorded when the timer was created.
    ''' </summary>
    Private Sub BannerDelayTimerTick(sender As Object, e As EventArgs)
        Dim tmr = DirectCast(sender, Timer)
        Try
            tmr.Stop
            ShowBannerDelay(CBool(tmr.Tag))
        Finally
            tmr.Dispose
        End Try
    End Sub

#Region "Search"


    Private Sub QuickSearchTB_TextChanged(sender As Object, e As EventArgs) Handles QuickSearchTB.TextChanged
        Try
            ' The text is cleaned before any search runs. The debounced search only fires on
            ' typing when `SEARCH_DYNAMIC` is on; otherwise Enter starts it.
            QuickSearchTB.Text = RowFilterBuilder.CleanSearchText(QuickSearchTB.Text, True)
            If My.Settings.SEARCH_DYNAMIC Then _SearchDebouncer.DebounceAction
        Catch ex As Exception
            MessageBox.Show("Search failed: " & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub QuickSearchTB_KeyDown(sender As Object, e As KeyEventArgs) _
    Handles QuickSearchTB.KeyDown
        Try
            ' Enter triggers the search whatever the dynamic setting. Setting `SuppressKeyPress`
            ' also stops a `KeyPress` from being raised for the Enter key.
            If e.KeyCode = Keys.Enter Then
                _SearchDebouncer.DebounceAction()
                e.Handled = True
                e.SuppressKeyPress = True
            End If
        Catch ex As Exception
            MessageBox.Show("Search failed:" & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' An empty box clears the shared search value and reactivates the data node's relations. Any
    ''' other text deactivates the relations first and then applies the search to every cached
    ''' builder.
    ''' </summary>
    Private Sub __SetSearchValue()
        If QuickSearchTB.Text = "" Then
            FilterBuilders.ClearSearchValue
            ' The null-conditional skips the relations call when no dispatcher is active.
            _Controller.ActiveDispatcher?.DataNode.Relations.Activate
        Else
            _Controller.ActiveDispatcher?.DataNode.Relations.Deactivate
            FilterBuilders.SetSearchValue(QuickSearchTB.Text)
        End If
    End Sub


#End Region

    Private Sub MainTS_Layout(sender As Object, e As EventArgs) Handles MainTS.Layout, MainTS.Resize,
        MainTS.LayoutCompleted
        CenterSearchBox()
    End Sub

    ''' <summary>
    ''' Centers the search box in the space left by the other visible items, keeping at least 25
    ''' pixels on each side of it.
    ''' </summary>
    Private Sub CenterSearchBox()
        If Not QuickSearchTB.Visible Then Exit Sub
        Const minPadding As Integer = 25

        Dim totalWidth = MainTS.Width

        Dim itemsWidth As Integer = (From i As ToolStripItem In MainTS.Items.Cast(Of ToolStripItem)
                                     Where i.Visible AndAlso i IsNot QuickSearchTB
                                     Select i.Width + i.Margin.Horizontal).Sum

        ' Example: toolbar 800, other items 400, box 150. Then 800 − 400 − 50 = 350, minus 150
        ' gives 200, so the left margin is 100 + 25 = 125 and the right margin is 25. A negative
        ' remainder is clamped to 0, leaving only the 25-pixel minimum.
        Dim remaining = totalWidth - itemsWidth - minPadding * 2
        remaining = Math.Max(remaining - QuickSearchTB.Width, 0)
        With QuickSearchTB
            .Margin = New Padding(CInt(remaining / 2 + minPadding), .Margin.Top, minPadding, .Margin.Bottom)
        End With

    End Sub

#Region "Filters"

    Private Sub ResetFilters_Click(sender As Object, e As EventArgs) Handles FilterStatusBtn.Click
        Try
            ResetFilters
        Catch ex As Exception
            MessageBox.Show("Cannot reset filters: " & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Resets every builder, then clears the search box. With dynamic search on, the resulting
    ''' `TextChanged` debounces a search that clears the shared search value.
    ''' </summary>
    Private Sub ResetFilters()
        FilterBuilders.ResetAll
        QuickSearchTB.Text = ""
    End Sub

    ''' <summary>
    ''' With an active view, only that view is bookmarked. With an active board, the bookmark goes
    ''' to the board's filtered views: none gives a notice, one is used directly, and several open a
    ''' picker where cancelling bookmarks nothing.
    ''' </summary>
    Private Sub MainFB_BookMark(sender As Object, e As EventArgs) Handles MainFB.BookMark
        Try
            If _Controller Is Nothing Then Exit Sub
            If _Controller.ActiveView IsNot Nothing Then
                If Not _Controller.ActiveView.HasFilter Then
                    MessageBox.Show("The active View does not have any filter.", "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    BookmarkView(_Controller.ActiveView)
                End If
            ElseIf _Controller.ActiveBoard IsNot Nothing Then
                Dim Views = _Controller.ActiveBoard.GetViews(True).Where(Function(v) v.HasFilter).ToArray
                If Views.IsNullOrEmpty Then
                    MessageBox.Show("No active filter on any of the Views.", "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf Views.Count = 1 Then
                    BookmarkView(Views.First)
                Else
                    Dim PickedView = ItemPickerUF.Pick(Views, "Select the view to Bookmark", "Name", False, Nothing)
                    If PickedView IsNot Nothing Then BookmarkView(PickedView)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show($"Bookmark exception: {ex.Message}", "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Captures the base view's current `RowFilter` in a bookmark shown in toolbar menus. The
    ''' bookmark is added before the configuration dialog opens, so the dialog edits a bookmark that
    ''' is already in the collection.
    ''' </summary>
    Private Shared Sub BookmarkView(View As SensDataView)
        Dim bm As New RowFilterBookmark With {
            .RowFilter = View.BaseView.RowFilter,
            .Locations = BookmarkLocations.ToolbarMenus
        }
        View.Bookmarks.Add(bm)
        Using BC As New BookmarkConfigurationUF(View, bm)
            BC.ShowDialog
        End Using
    End Sub

    ''' <summary>
    ''' `MainFB` resets the filters itself; this only clears the quick search box so it matches the
    ''' reset.
    ''' </summary>
    Private Sub MainFB_FiltersReset(sender As Object, e As EventArgs) Handles MainFB.FiltersReset
        Try
            If _Controller Is Nothing Then Exit Sub
            QuickSearchTB.Text = ""
        Catch ex As Exception
            MessageBox.Show($"Filter reset exception: {ex.Message}", "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "IDMatch"

    Private Sub IdMatchBtn_Click(sender As Object, e As EventArgs) _
    Handles IdMatchBtn.Click, IdMatchRulesLbl.LinkClicked, MatchConfigureMI.Click
        ' `Nothing` opens the configuration without selecting a specific tab.
        TryShowIdMatchConfig(Nothing)
    End Sub

    ''' <summary>
    ''' Uses the views of the active dispatcher or, failing that, the first one. Without a
    ''' dispatcher, the null-conditional yields `Nothing`, which `IsNullOrEmpty` treats as empty, so
    ''' the argument error is reported.
    ''' </summary>
    Private Sub TryShowIdMatchConfig(Optional ByVal Tab As String = Nothing)
        Try
            Dim Views = _Controller.GetActiveOrFirstDispatcher?.DataNode.GetViews(True)
            If Views.IsNullOrEmpty Then Throw New ArgumentException("At least one View is needed to setup an IdMatch.")
            ' The preselected view is the active one, else the first view of the active board, and
            ' it may remain `Nothing`.
            Dim View = _Controller.ActiveView
            If View Is Nothing AndAlso _Controller.ActiveBoard IsNot Nothing Then _
                View = _Controller.ActiveBoard.GetViews(True).FirstOrDefault
            ' DirectCast throws if the viewer is not a DalbeTraMatchViewer. That error is shown by
            ' the handler below.
            GuiUtilities.ConfigureIdMatch(DirectCast(_Controller.Viewer, DalbeTraMatchViewer), Views, View, Tab)
            ' Re-evaluated because the configuration may have changed the match setup that the
            ' warning depends on.
            ShowEmptyMatchWarning
        Catch ex As Exception
            MessageBox.Show("Id Match cannot be setup: " & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the context menu with its bottom-right corner at the cursor. Example: a 200×100 menu
    ''' with the cursor at (500, 400) opens at (300, 300).
    ''' </summary>
    Private Sub IdMatchBtn_MouseUp(sender As Object, e As MouseEventArgs) Handles IdMatchBtn.MouseUp
        If e.Button = MouseButtons.Right Then _
            IndexCM.Show(New Point(MousePosition.X - IndexCM.Width, MousePosition.Y - IndexCM.Height))
    End Sub

    Private Sub IndexStatsMI_Click(sender As Object, e As EventArgs) Handles IndexStatsMI.Click
        ' Same dialog as the Id Match button, but opened on the `IndexTP` tab.
        TryShowIdMatchConfig("IndexTP")
    End Sub

    Private Sub MatchResetMI_Click(sender As Object, e As EventArgs) Handles MatchResetMI.Click
        Try
            ' Does nothing unless the controller's viewer is a match viewer.
            If Not _Controller.IsMatchViewer Then Return
            ' An active view resets only its own Id match; otherwise every view of the active
            ' board with an Id match is reset. Views without one are skipped.
            If _Controller.ActiveView IsNot Nothing Then
                Dim idm = _Controller.GetActiveIdMatch
                If idm IsNot Nothing Then _Controller.MatchViewer.ResetIndex(idm)
            ElseIf _Controller.ActiveBoard IsNot Nothing Then
                For Each v In _Controller.ActiveBoard.GetViews(True)
                    Dim idm = _Controller.MatchViewer.GetIdMatch(v)
                    If idm IsNot Nothing Then _Controller.MatchViewer.ResetIndex(idm)
                Next
            End If
        Catch ex As Exception
            MessageBox.Show("Id Match reset failed: " & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

#End Region

#Region "Viewer"

    ''' <summary>
    ''' Marshals itself onto the UI thread before showing the key. Errors from showing the key are
    ''' caught and ignored, so the color filter's application is not interrupted.
    ''' </summary>
    Private Sub Viewer_ColorFilterApplied(sender As Object, e As ColorFilterAppliedEventArgs)
        If InvokeRequired Then
            Invoke(Sub() Viewer_ColorFilterApplied(sender, e))
        Else
            If My.Settings.AUTO_SHOW_KEY Then
                Try
                    ColorFilterKeyUF.ShowKey(e.ColorFilter, _Controller.Viewer)
                Catch
                End Try
            End If
        End If
    End Sub

    Private Sub IsolateBtn_Click(sender As Object, e As EventArgs) Handles IsolateBtn.Click
        Try
            ' CType throws if the viewer is not a DalbeTraAppearancesViewer, and the message box
            ' reports it. The same applies to the other viewer buttons.
            CType(_Controller.Viewer, DalbeTraAppearancesViewer).HideUnselected(My.Settings.RESET_APPEARANCE_ON_ISOLATE)
        Catch ex As Exception
            MessageBox.Show("Cannot isolate: " & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub FadeUnselectedBtn_Click(sender As Object, e As EventArgs) Handles FadeUnselectedBtn.Click
        Try
            ' Unselected items are recoloured with the `FADE_OUT_COLOR` setting rather than
            ' hidden.
            CType(_Controller.Viewer, DalbeTraAppearancesViewer).ColorizeUnselected(My.Settings.FADE_OUT_COLOR)
        Catch ex As Exception
            MessageBox.Show("Can not fade out: " & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ShowAllBtn_Click(sender As Object, e As EventArgs) Handles UnhideAllBtn.Click
        Try
            CType(_Controller.Viewer, DalbeTraAppearancesViewer).UnhideAll()
        Catch ex As Exception
            MessageBox.Show("Can not restore visibility: " & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ResetAppearancesBtn_Click(sender As Object, e As EventArgs) Handles ResetAppearancesBtn.Click
        Try
            CType(_Controller.Viewer, DalbeTraAppearancesViewer).UncolorizeAll()
        Catch ex As Exception
            MessageBox.Show("Can not restore appearances: " & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "SecendaryViewer"

    ''' <summary>
    ''' `EnabledChanged` is handled too, so disabling the select check box also disables the options
    ''' that depend on it.
    ''' </summary>
    Private Sub Trigger3Dbx_CheckedChanged(sender As Object, e As EventArgs) Handles Trig_3D_SelectCbx.CheckedChanged,
        Trig_3D_SelectCbx.EnabledChanged
        EnableSecondaryViewerTriggers
    End Sub

    ''' <summary>
    ''' The reframe and isolate options are enabled only when the 3D select box is both checked and
    ''' enabled. Calls from other threads are marshalled to the UI thread first.
    ''' </summary>
    Private Sub EnableSecondaryViewerTriggers()
        If InvokeRequired Then
            Invoke(Sub() EnableSecondaryViewerTriggers)
        Else
            Trig_3D_ReframeCbx.Enabled = Trig_3D_SelectCbx.Checked AndAlso Trig_3D_SelectCbx.Enabled
            Trig_3D_IsolateCbx.Enabled = Trig_3D_SelectCbx.Checked AndAlso Trig_3D_SelectCbx.Enabled
        End If
    End Sub

    Private Sub TriggerGridCbx_CheckedChanged(sender As Object, e As EventArgs) Handles Trig_Grid_FilterCBx.CheckedChanged,
        Trig_Grid_FilterCBx.EnabledChanged
        EnableSecondaryGridTrigger
    End Sub

    ''' <summary>
    ''' The grid select option follows the grid filter box's checked and enabled state in the same
    ''' way as the 3D options.
    ''' </summary>
    Private Sub EnableSecondaryGridTrigger()
        If InvokeRequired Then
            Invoke(Sub() EnableSecondaryGridTrigger)
        Else
            Trig_Grid_SelectCbx.Enabled = Trig_Grid_FilterCBx.Checked AndAlso Trig_Grid_FilterCBx.Enabled
        End If
    End Sub
#End Region

End Class
End Namespace
