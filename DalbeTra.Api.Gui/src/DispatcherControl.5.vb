' Wires the control's toolbar, menus and update panel to the controller: quick search and orphan
' filters feed ActiveRowFilterBuilder, and grid and 3D viewer selections are synced both ways. The
' shared flag _IsSyncingSelections is raised around each programmatic selection change so the
' event it causes on the other side is ignored instead of echoing back. Project menus load, append
' or save SensDispatcher instances in _Controller.Dispatchers. Version-check and download events
' from _VersionInfo move the update panel through its states: checking, up to date, new version,
' downloading, install ready, or failed.
Imports System.IO
Imports System.Text.RegularExpressions

Namespace DalbeTra.Api.Gui
Partial Public Class DispatcherControl
    Inherits UserControl

#Region "Tool Bar"
#Region "Search"

    ''' <summary>
    ''' Runs on every edit, including edits made by CleanSearchValue itself. Cleaning comes first so
    ''' the grid's SearchValue and the filter both see the corrected text. When auto search is off,
    ''' the filter waits for the search button.
    ''' </summary>
    Private Sub QuickSearchTB_TextChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles QuickSearchTB.TextChanged
        Try
            ' If this rewrites QuickSearchTB.Text, the handler runs again with the new text. That
            ' nested pass finds no inner wildcard, so the recursion stops there.
            CleanSearchValue()
            MainDGV.SearchValue = QuickSearchTB.Text
            If _AutoSearch Then
                ApplySearchFilter()
            End If
        Catch ex As Exception
            MessageBox.Show("Quick search computation failed: " & ex.Message, "DalbeTra Error", MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Explicit search path for when _AutoSearch is off. It applies whatever text is in the box at
    ''' that moment.
    ''' </summary>
    Private Sub QuickSearchBtn_ButtonClick(ByVal sender As Object, ByVal e As EventArgs) _
        Handles QuickSearchBtn.ButtonClick
        Try
            ApplySearchFilter()
        Catch ex As Exception
            MessageBox.Show("Search cannot be performed: " & ex.Message, "DalbeTra Error", MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enter applies the active row filter as a whole, separate from the per-keystroke search
    ''' filter.
    ''' </summary>
    Private Sub QuickSearchTB_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) _
        Handles QuickSearchTB.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then
                ApplyActiveRowFilter()
            End If
        Catch ex As Exception
            MessageBox.Show("Filter cannot be applied." & vbCrLf & ex.Message, "DalbeTra Error", MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clearing the text raises TextChanged. With auto search on, that already resets the filter,
    ''' so the reset is only called directly when auto search is off.
    ''' </summary>
    Private Sub ClearSearchMI_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ClearSearchMI.Click
        Try
            QuickSearchTB.Text = ""
            If Not _AutoSearch Then
                ApplySearchFilter()
            End If
        Catch ex As Exception
            MessageBox.Show("Search Activation Error: " & ex.Message, "DalbeTra Error", MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Allows a wildcard only at the start or end of the search text. '%' is first treated as '*'.
    ''' The text box is rewritten only when a '*' sits between two characters. Example: "*a%b*"
    ''' becomes "*a*b*", the match on "a*b" triggers, and the box is set to "*ab*". "%ab" is not
    ''' rewritten because no character precedes the wildcard.
    ''' </summary>
    Private Sub CleanSearchValue()
        If QuickSearchTB.Text = "" Then
            Return
        End If
        Dim s = Replace(QuickSearchTB.Text, "%", "*")
        ' Matches a '*' that has any character on both sides, which counts as a wildcard in the
        ' middle.
        Dim anyChar As New Regex(".\*.")
        If anyChar.Match(s).Success Then
            MessageBox.Show("Wildcards % And * are Not allowed in the middle of the string.", "DalbeTra",
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Records any leading and trailing '*' before all asterisks are stripped, so only the
            ' edge wildcards are put back.
            Dim start_ = CStr(IIf(s.StartsWith("*"), "*", ""))
            Dim end_ = CStr(IIf(s.EndsWith("*"), "*", ""))
            s = Replace(s, "*", "")
            QuickSearchTB.Text = start_ & s & end_
        End If
    End Sub

    ''' <summary>
    ''' An empty box removes the search filter entirely instead of filtering on an empty string.
    ''' Otherwise the text is matched against the active view's columns.
    ''' </summary>
    Private Sub ApplySearchFilter()
        If QuickSearchTB.Text = "" Then
            Me.ActiveRowFilterBuilder.ResetSearchRowFilter()
        Else
            Me.ActiveRowFilterBuilder.SetSearchRowFilter(_Controller.ActiveView.Columns, QuickSearchTB.Text)
        End If
    End Sub

#End Region

#Region "Filter Orphans"

    ''' <summary>
    ''' Builds a row filter from every record of the active view, the active id match and the
    ''' ancestor-check setting. It installs that filter as the viewer row filter, which replaces any
    ''' 3D-selection filter already stored there.
    ''' </summary>
    Private Sub FilterOrphansBtn_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles FilterOrphansBtn.Click
        Try
            Dim recs = _Controller.ActiveView.AllRecords
            Dim viewer As DalbeTraMatchViewer = _Controller.Viewer
            Dim match = _Controller.GetActiveIdMatch
            Dim rowFilterText = viewer.GetOrphansRowFilter(recs, My.Settings.ID_CHECK_ANCESTORS, match)
            Me.ActiveRowFilterBuilder.ViewerRowFilter = rowFilterText
        Catch ex As Exception
            MessageBox.Show("Select Unmatched Error: " & ex.Message, "DalbeTra Error", MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Reset Filter"

    ''' <summary>
    ''' Returns "" when there is no active match or it is inactive, so callers can assign the result
    ''' straight to ViewerRowFilter and clear it. Otherwise the viewer turns its current selection
    ''' into a row filter, honouring the ancestor and descendant settings.
    ''' </summary>
    Private Function Get3DFilter() As String
        Dim viewer As DalbeTraMatchViewer = _Controller.Viewer
        Dim match = _Controller.GetActiveIdMatch
        If match Is Nothing OrElse match.IsInactive Then
            Return ""
        End If

        Return viewer.GetViewerSelectionRowFilter(match,
                                                  My.Settings.ID_CHECK_ANCESTORS,
                                                  My.Settings.ID_CHECK_DESCENDANTS)
    End Function

    Private Sub ResetFilters_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FilterStatusBtn.Click
        Try
            ResetFilters()
        Catch ex As Exception
            MessageBox.Show("Cannot reset filters: " & ex.Message, "DalbeTra Error", MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clears all builder filters first, then empties the search box. The resulting TextChanged
    ''' event cannot bring back a search filter from empty text.
    ''' </summary>
    Private Sub ResetFilters()
        ActiveRowFilterBuilder.ResetAll()
        QuickSearchTB.Text = ""
    End Sub

#End Region

#Region "Grid Trigger"

    ''' <summary>
    ''' Also runs on EnabledChanged, so disabling the grid trigger greys out the reframe option even
    ''' while the grid trigger is still checked.
    ''' </summary>
    Private Sub TriggerGridCbx_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles TriggerGridCbx.CheckedChanged, TriggerGridCbx.EnabledChanged
        EnableReframeTrigger()
    End Sub

    ''' <summary>
    ''' May be reached from a non-UI thread. In that case it re-enters itself on the control's
    ''' thread through Invoke and returns, so the checkbox is only touched on the UI thread.
    ''' </summary>
    Private Sub EnableReframeTrigger()
        If InvokeRequired Then
            Invoke(New MethodInvoker(AddressOf EnableReframeTrigger))
            Return
        End If
        TriggerReframeCbx.Enabled = TriggerGridCbx.Checked AndAlso TriggerGridCbx.Enabled
    End Sub

    ''' <summary>
    ''' Viewer to grid direction: a 3D selection change narrows the grid to the matching rows. It
    ''' does nothing while a grid to viewer sync is in progress, which GridFilteringNeeded detects.
    ''' </summary>
    Private Sub Trigger_ViewerSelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
        If Not GridFilteringNeeded() Then
            Return
        End If
        Try
            ' Raised before ClearSelection so the grid's SelectionChanged, handled by
            ' Trigger_GridSelectionChanged, sees the flag and does not push an empty selection
            ' back to the viewer.
            _IsSyncingSelections = True
            Dim viewer As DalbeTraMatchViewer = _Controller.Viewer
            If Not viewer.IsMatching Then
                ' This early exit still passes through Finally, so the flag is always lowered.
                Return
            End If
            ActiveRowFilterBuilder.ViewerRowFilter = Get3DFilter()
            ' Leaves the filtered rows unselected, so the grid does not keep a stale highlight
            ' after the filter changes.
            MainDGV.ClearSelection()
        Catch ex As Exception
            ShowTriggerErrorWarning("3D Selection trigger error: " & ex.Message & Chr(13) & Chr(10) &
                                    String.Format(
                                        "To stop this notification deactivate the triggers at the bottom right of the {0} grid",
                                        "DalbeTra"))
        Finally
            _IsSyncingSelections = False
        End Try
    End Sub

    ''' <summary>
    ''' Each check short-circuits in order. Grid filtering needs no sync in progress, the filter
    ''' trigger enabled in settings, and an active view that holds data.
    ''' </summary>
    Private Function GridFilteringNeeded() As Boolean
        If _IsSyncingSelections Then
            Return False
        End If

        If Not My.Settings.TRIG_FILTER_GRID Then
            Return False
        End If

        If _Controller.ActiveView Is Nothing Then
            Return False
        End If

        If Not _Controller.ActiveView.HasData Then
            Return False
        End If

        Return True
    End Function


    ''' <summary>
    ''' Grid to viewer direction: selected grid rows are selected in 3D. Depending on settings, the
    ''' viewer is then reframed on the selection or everything unselected is hidden.
    ''' </summary>
    Private Sub Trigger_GridSelectionChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles MainDGV.SelectionChanged
        If Not Selection3DSyncNeeded() Then
            Return
        End If
        Try
            ' Each selected grid row is mapped to its bound DataRow through the DataRowView. The
            ' query is deferred and only runs when Select3DMatches enumerates it.
            Dim rows = (From r As DataGridViewRow In MainDGV.SelectedRows
                        Select DirectCast(r.DataBoundItem, DataRowView).Row)
            Select3DMatches(rows)
            If My.Settings.TRIG_REFRAME_3D AndAlso _Controller.IsReframeViewer Then
                _Controller.ReframeViewer.ReframeOnSelection(My.Settings.TRIG_REFRAME_MODE,
                                                             My.Settings.TRIG_AUTO_FIT_RATIO)
            End If
            If My.Settings.TRIG_ISOLATE_SELECTION AndAlso _Controller.IsAppearancesViewer Then
                _Controller.AppearanceViewer.HideUnselected(True)
            End If
        Catch ex As Exception
            ShowTriggerErrorWarning("Selection trigger error: " & ex.Message & Chr(13) & Chr(10) &
                                    String.Format(
                                        "To stop this notification deactivate the triggers at the bottom right of the {0} grid",
                                        "DalbeTra"))
        End Try
    End Sub

    ''' <summary>
    ''' Sync is skipped during either direction of programmatic sync, while the view is being
    ''' filtered, while the grid's data source is changing, when the parent form cannot take focus,
    ''' or when the 3D selection trigger is off in settings.
    ''' </summary>
    Private Function Selection3DSyncNeeded() As Boolean
        If _IsSyncingSelections Then
            Return False
        End If
        If _IsViewFiltering Then
            Return False
        End If

        If MainDGV.IsDataSourceChanging Then
            Return False
        End If
        If Not ParentForm.CanFocus Then
            Return False
        End If
        If Not My.Settings.TRIG_SELECT_3D Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Uses every row currently in the grid, which is only what the active filters let through, not
    ''' just the selected rows.
    ''' </summary>
    Private Sub Select3D_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Select3DBtn.Click

        Try
            Dim rows = (From r As DataGridViewRow In MainDGV.Rows
                        Select DirectCast(r.DataBoundItem, DataRowView).Row)
            Select3DMatches(rows)
        Catch ex As Exception
            MessageBox.Show("Grid match selection failed: " & ex.Message, "DalbeTra Error", MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing unless the viewer is a match viewer and an active match exists. The flag is
    ''' raised around SelectMatches so the viewer's resulting selection event does not re-filter the
    ''' grid. Finally lowers it even if SelectMatches throws.
    ''' </summary>
    Private Sub Select3DMatches(ByVal rows As IEnumerable(Of DataRow))
        If Not _Controller.IsMatchViewer Then
            Return
        End If
        Dim match = _Controller.GetActiveIdMatch
        If match Is Nothing OrElse match.IsInactive Then
            Return
        End If
        Try
            _IsSyncingSelections = True
            Dim viewer As DalbeTraMatchViewer = _Controller.Viewer
            viewer.SelectMatches(rows, match)
        Finally
            _IsSyncingSelections = False
        End Try
    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Rebuilds the recent-files list each time the menu opens, so open and missing states are
    ''' current. The wait cursor is restored in Finally even if the rebuild fails.
    ''' </summary>
    Private Sub RecentProjectsMI_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs) _
        Handles RecentProjectsMI.DropDownOpening
        Try
            Cursor = Cursors.WaitCursor
            SyncRecentFilesList()
        Catch ex As Exception
            MessageBox.Show("The recent files list cannot be updated." & Chr(13) & Chr(10) & ex.Message, "DalbeTra Error",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the recent-files drop-down open while _CancelRecentMenuClosing is set, that is, while
    ''' the remove context menu is being shown from one of its items.
    ''' </summary>
    Private Sub RecentProjectsMI_DropDownItemClosing(sender As Object, e As ToolStripDropDownClosingEventArgs)
        e.Cancel = _CancelRecentMenuClosing
    End Sub

    ''' <summary>
    ''' Shows at most RECENT_FILES_COUNT entries. With 12 recent files and a setting of 8, indices 0
    ''' to 7 are listed. Each item stores its full path in Tag for the click handlers. An item is
    ''' bold when an open dispatcher has that exact path, and grey when the file no longer exists.
    ''' </summary>
    Private Sub SyncRecentFilesList()
        RecentProjectsMI.DropDown.Items.Clear()

        Dim disps = _Controller.Dispatchers
        ' Paths of all currently open dispatchers, compared to each recent path by exact string
        ' equality.
        Dim cFile = (From d As SensDispatcher In disps
                     Select d.SerializedFilePath).ToArray

        Dim files = _Controller.GetRecentFiles
        For index As Integer = 0 To Math.Min(files.Count, My.Settings.RECENT_FILES_COUNT) - 1
            Dim filename = files(index)
            Dim mi = RecentProjectsMI.DropDown.Items.Add(Path.GetFileNameWithoutExtension(filename))
            mi.Tag = filename
            If System.IO.File.Exists(filename) Then
                If cFile.Contains(filename) Then
                    mi.Font = New Font(mi.Font, FontStyle.Bold)
                    mi.ToolTipText = "(Opened) " & filename
                Else
                    mi.ToolTipText = filename
                End If
            Else
                mi.ForeColor = SystemColors.GrayText
                mi.ToolTipText = "(Not Found) " & filename
            End If
            ' Items are recreated on each opening, so each new item gets its own handler.
            AddHandler mi.MouseUp, AddressOf RecentFileMI_MouseUp
        Next
    End Sub


    ''' <summary>
    ''' Stores the clicked path for RemoveFileMI_Click before branching. A right click, or any click
    ''' on a disabled item, shows the remove menu. A left click opens the file and replaces open
    ''' projects, unless Ctrl is held, in which case it is appended.
    ''' </summary>
    Private Sub RecentFileMI_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)

        Dim item = DirectCast(sender, ToolStripItem)
        _ClickedRecentFile = CStr(item.Tag)
        If e.Button = Windows.Forms.MouseButtons.Right OrElse Not item.Enabled Then

            ' Set only around the Show call, so the parent drop-down is not closed when the
            ' context menu takes over.
            _CancelRecentMenuClosing = True
            DeleteRecentFileCM.Show(MousePosition)
            _CancelRecentMenuClosing = False
        ElseIf e.Button = MouseButtons.Left Then
            Dim append = (ModifierKeys And Keys.Control) <> 0
            TryPickProjectFile(Not append, _ClickedRecentFile)
        End If
    End Sub

    Private Sub RemoveFileMI_Click(sender As Object, e As EventArgs) Handles RemoveFileMI.Click
        Try

            ' No path is stored until a recent item has been clicked, so there is nothing to
            ' remove.
            If String.IsNullOrEmpty(_ClickedRecentFile) Then
                Return
            End If

            _Controller.RemoveRecentFile(_ClickedRecentFile)
        Catch ex As Exception
            MessageBox.Show("File cannot be removed." & Chr(13) & Chr(10) & ex.Message, "DalbeTra Error",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub RemoveAllMissingFilesMI_Click(sender As Object, e As EventArgs) Handles RemoveAllMissingFilesMI.Click
        Try
            _Controller.RemoveInvalidRecentFiles()
        Catch ex As Exception
            MessageBox.Show("File cannot be removed." & Chr(13) & Chr(10) & ex.Message, "DalbeTra Error",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the enabled state of the save and add items each time the menu opens. Saving all
    ''' and adding a project need at least one open dispatcher, and saving the active project needs
    ''' an active one.
    ''' </summary>
    Private Sub SaveActiveProjectMI_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs) _
        Handles ImportExportMI.DropDownOpening
        SaveAllNodesMI.Enabled = _Controller.Dispatchers.Count > 0
        SaveActiveProjectMI.Enabled = _Controller.ActiveDispatcher IsNot Nothing
        AddProjectMI.Enabled = _Controller.Dispatchers.Count > 0
    End Sub

    Private Sub AddProjectMI_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AddProjectMI.Click
        TryPickProjectFile(False)
    End Sub

    Private Sub OpenProjectMI_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OpenProjectMI.Click
        TryPickProjectFile(True)
    End Sub

    Private Sub NewProjectMI_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NewProjectMI.Click
        Utils.TryConfigureNewProject(_Controller)
    End Sub


    ''' <summary>
    ''' Shared by Open (clear) and Add (append) and by recent-file clicks. With clear set and
    ''' projects open, only a Yes answer continues, so No and Cancel both abort. A missing or empty
    ''' filename falls back to a file dialog. Exceptions from loading, including those rethrown by
    ''' AddProjectFile, end here with a generic message.
    ''' </summary>
    Private Sub TryPickProjectFile(ByVal clear As Boolean, Optional ByVal filename As String = Nothing)

        Try
            If clear AndAlso _Controller.Dispatchers.Count > 0 AndAlso
               MessageBox.Show("Do you want to close the currently open Project(s)?", "DalbeTra",
                               MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation) <> DialogResult.Yes Then
                Return
            End If

            If String.IsNullOrEmpty(filename) OrElse Not File.Exists(filename) Then
                Dim ofd = New OpenFileDialog _
                          With {.Filter = "Project Files|*.bsxp|All Files|*.*", .CheckFileExists = True, _
                                .Title = "Select a Project file"}
                If ofd.ShowDialog <> DialogResult.OK Then
                    Return
                End If
                filename = ofd.FileName
            End If

            AddProjectFile(clear, filename)
        Catch ex As Exception
            MessageBox.Show("Can Not open project.", "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The dispatcher is built before anything is cleared. If loading the file throws, disp is
    ''' still Nothing and the open projects stay untouched. If Clear or Add fails after a successful
    ''' load, the new dispatcher is disposed and the exception is rethrown to the caller.
    ''' </summary>
    Private Sub AddProjectFile(ByVal clear As Boolean, ByVal filename As String)
        Dim disp As SensDispatcher = Nothing
        Try
            disp = New SensDispatcher(_Controller.Viewer, filename)
            If clear Then
                _Controller.Dispatchers.Clear()
            End If
            _Controller.Dispatchers.Add(disp)
        Catch
            If disp IsNot Nothing Then
                disp.Dispose()
            End If
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Dispatchers with a known path are serialized in place. The others go through a Save As
    ''' prompt. The first exception ends the loop, so later dispatchers are not attempted, and one
    ''' message is shown.
    ''' </summary>
    Private Sub SaveAllNodesMI_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveAllNodesMI.Click
        Try
            For Each disp In _Controller.Dispatchers
                If disp.HasSerializedPath Then
                    disp.Serialize()
                    Continue For
                End If
                Utils.SaveAsWithPrompt(disp, disp.Name)
            Next
        Catch ex As Exception
            MessageBox.Show("Some Project(s) could Not be saved." & mnl(2) & ex.Message, "DalbeTra Error",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Same save rule as saving all, applied to the active dispatcher only. Nothing happens when
    ''' none is active.
    ''' </summary>
    Private Sub SaveActiveProjectMI_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles SaveActiveProjectMI.Click

        Try
            Dim disp = _Controller.ActiveDispatcher
            If disp IsNot Nothing Then
                If disp.HasSerializedPath Then
                    _Controller.ActiveDispatcher.Serialize()
                Else
                    Utils.SaveAsWithPrompt(disp, disp.Name)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("The Project could Not be saved." & mnl(2) & ex.Message, "DalbeTra Error",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Drag and drop onto the grid is handled entirely by the controller's DropManager.
    ''' </summary>
    Private Sub Manager_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
        Handles MainDGV.DragEnter
        _Controller.DropManager.DragEnterHandler(sender, e)
    End Sub

    Private Sub Manager_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
        Handles MainDGV.DragDrop
        _Controller.DropManager.DragDropHandler(sender, e)
    End Sub

#Region "Version Check"

#Region "DispatcherControl.VersionCheck"

    ''' <summary>
    ''' Clears the manual flag for the automatic check at load, so an up-to-date result stays silent
    ''' instead of showing a message box.
    ''' </summary>
    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If My.Settings.AUTO_UPDATE_CHECK Then
            _IsManualVersionCheck = False
            _VersionInfo.StartCheckVersionInfo()
        End If
    End Sub

    ''' <summary>
    ''' Both the button and the retry link mark the check as manual, so the user is told when no
    ''' update exists.
    ''' </summary>
    Private Sub CheckUpdateBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CheckUpdateBtn.Click, _
        UpdateRetryCheckLlbl.LinkClicked
        _IsManualVersionCheck = True
        _VersionInfo.StartCheckVersionInfo()
    End Sub

    Private Sub VersionCheck_Started(ByVal sender As Object, ByVal e As EventArgs) _
        Handles _VersionInfo.VersionCheckStarted
        SetUpdateStateVersionCheckStarted()
    End Sub

    Private Sub SetUpdateStateVersionCheckStarted()
        UpdateStatusLbl.Text = BTN_TXT_CHECKING_VERSION
        SetUpdateDetails("")
        SetUpdateButtonsNone()
        setUpdatePictureNone()
    End Sub

    ''' <summary>
    ''' Clears any pending install first. The same version ends at the up-to-date state. Any other
    ''' status either downloads at once, when auto download is on, or just shows that a new version
    ''' is available.
    ''' </summary>
    Private Sub Version_Checked(ByVal sender As Object, ByVal e As VersionCheckEventArgs) _
        Handles _VersionInfo.VersionChecked
        _PendingInstall = False
        If _VersionInfo.UserVersionStatus = VersionStatus.Same Then
            SetUpdateStateUpToDate()
            Return
        End If

        If My.Settings.AUTO_UPDATE_DOWNLOAD Then
            _VersionInfo.StartDownload(Nothing)
            Return
        End If
        SetUpdateStateNewVersionAvailable()
    End Sub

    Private Sub SetUpdateStateUpToDate()
        NewVersionTlyt.Visible = False
        UpdateStatusLbl.Text = BTN_TXT_UPTODATE
        SetUpdateDetails("")
        SetUpdateButtonsNone()
        setUpdatePictureNone()
        If _IsManualVersionCheck Then
            MessageBox.Show(String.Format("You already have the latest version: {0}", _VersionInfo.UserVersion),
                            "DalbeTra",
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Shows the latest version number in the status label and offers the download buttons.
    ''' </summary>
    Private Sub SetUpdateStateNewVersionAvailable()
        NewVersionTlyt.Visible = True
        UpdateStatusLbl.Text = String.Format(BTN_TXT_NEWVERSION, _VersionInfo.LatestVersion.ToString)
        SetUpdateDetails("")
        SetUpdateButtonsNewVersionAvailable()
        SetUpdatePictureHappy()
    End Sub

    Private Sub Version_CheckFailed(ByVal sender As Object, ByVal e As VersionCheckErrorEventArgs) _
        Handles _VersionInfo.VersionCheckFailed
        SetUpdateStateVersionCheckfailed(e.exception.Message)
    End Sub

    ''' <summary>
    ''' Shows the exception message in the details area next to the retry controls.
    ''' </summary>
    Private Sub SetUpdateStateVersionCheckfailed(ByVal message As String)
        NewVersionTlyt.Visible = True
        UpdateStatusLbl.Text = BTN_TXT_CHECK_FAILED
        SetUpdateDetails(message)
        SetUpdateButtonsVersionCheckFailed()
        SetUpdatePictureSad()
    End Sub

    ''' <summary>
    ''' Starts a download either from the first offer or from a retry after a failed download.
    ''' </summary>
    Private Sub UpdateDownloadBgLlbl_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) _
        Handles UpdateDownloadBgLlbl.LinkClicked, UpdateRetryDownloadLlbl.LinkClicked
        _VersionInfo.StartDownload(Nothing)
    End Sub

    Private Sub Download_Started(ByVal sender As Object, ByVal e As DownloadEventArgs) _
        Handles _VersionInfo.DownloadStarted
        SetUpdateStateDownloadStarted()
    End Sub

    Private Sub SetUpdateStateDownloadStarted()
        UpdateStatusLbl.Text = String.Format(BTN_TXT_DOWNLOADING, _VersionInfo.LatestVersion.ToString)
        SetUpdateDetails("")
        SetUpdateButtonsNone()
        SetUpdatePictureHappy()
    End Sub

    ''' <summary>
    ''' A downloaded update whose version status is not Greater always lands in the
    ''' compatibility-warning state, whatever the auto-install setting. Only Greater updates reach
    ''' the auto-install-pending or manual-install state.
    ''' </summary>
    Private Sub Download_Completed(ByVal sender As Object, ByVal e As DownloadEventArgs) _
        Handles _VersionInfo.DownloadCompleted
        If _VersionInfo.UserVersionStatus <> VersionStatus.Greater Then
            SetUpdateStateNonCompatibleInstallReady()
            Return
        End If

        If My.Settings.AUTO_UPDATE_INSTALL Then
            SetUpdateStateAutoInstallPending()
            Return
        End If
        SetUpdateStateManualInstallReady()
    End Sub

    ''' <summary>
    ''' The only state that sets _PendingInstall to True. Every other checked or download state
    ''' clears it.
    ''' </summary>
    Private Sub SetUpdateStateAutoInstallPending()
        _PendingInstall = True
        NewVersionTlyt.Visible = True
        UpdateStatusLbl.Text = String.Format(BTN_TXT_UPDATE_READY, _VersionInfo.LatestVersion.ToString)
        SetUpdateDetails("Sweet! The update will automatically install when you close your session.")
        SetUpdateButtonsAutoInstallPending()
        SetUpdatePictureHappy()
    End Sub

    Private Sub SetUpdateStateManualInstallReady()
        _PendingInstall = False
        NewVersionTlyt.Visible = True
        UpdateStatusLbl.Text = String.Format(BTN_TXT_UPDATE_READY, _VersionInfo.LatestVersion.ToString)
        SetUpdateDetails("Since you haven't activated automatic install, you'll need to install it manually.")
        SetUpdateButtonsManualInstallReady()
        SetUpdatePictureHappy()
    End Sub

    ''' <summary>
    ''' Same ready state as a manual install, but with a backup warning in the details and its own
    ''' set of buttons.
    ''' </summary>
    Private Sub SetUpdateStateNonCompatibleInstallReady()
        _PendingInstall = False
        NewVersionTlyt.Visible = True
        UpdateStatusLbl.Text = String.Format(BTN_TXT_UPDATE_READY, _VersionInfo.LatestVersion.ToString)
        SetUpdateDetails("This update is not fully compatible with you current version." & vbCrLf &
                         "Backup your files before install as you could lose some of your configuration.")
        SetUpdateButtonsNonCompatibleInstallReady()
        SetUpdatePictureHappy()
    End Sub

    Private Sub Download_Failed(ByVal sender As Object, ByVal e As DownloadErrorEventArgs) _
        Handles _VersionInfo.DownloadFailed
        SetUpdateStateDownloadfailed(e.exception.Message)
    End Sub

    ''' <summary>
    ''' Shows the download error message and offers a retry. Any pending install is cancelled.
    ''' </summary>
    Private Sub SetUpdateStateDownloadfailed(ByVal message As String)
        _PendingInstall = False
        NewVersionTlyt.Visible = True
        UpdateStatusLbl.Text = BTN_TXT_DOWNLOAD_FAILED
        SetUpdateDetails(message)
        SetUpdateButtonsDownloadfailed()
        SetUpdatePictureSad()
    End Sub

#End Region

#End Region
End Class
End Namespace
