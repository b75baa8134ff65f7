' Drives the control's reframe-mode context menu, the Home menu with its recent-projects list and
' open/save commands, drag-and-drop forwarding, and an update panel that tracks a version check
' and download. The recent list is rebuilt from the controller's pinned and recent files each time
' the menu opens, capped at RECENT_FILES_COUNT, in the order pinned entries, _PinSeparator,
' unpinned entries, a plain separator, then the two clear items. While an entry is being removed,
' _IsRemovingFile keeps the dropdown open until FileRemoved, a click on Home or a click on the
' recent menu clears it. _VersionInfo raises check and download events, and each handler redraws
' the label, details, buttons and picture through a SetUpdateState method. _IsManualVersionCheck
' decides whether an up-to-date result also shows a message box.
Option Strict On
Option Explicit On

Imports DalbeTra.Api
Imports DalbeTra.Api.Codify
Imports DalbeTra.Api.Aop.Serialisation
Imports DalbeTra.Api.Digital

Namespace DalbeTra.Api.Gui
Partial Public Class DalbeTraControl
    Inherits UserControl

    ''' <summary>
    ''' On a right-click the menu is placed in screen coordinates, centred on the cursor
    ''' horizontally with its bottom edge at the cursor; e.g. a 120-pixel-wide menu with the mouse
    ''' at X 500 opens with its left edge at 440.
    ''' </summary>
    Private Sub Trig_3D_ReframeCbx_Click(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Trig_3D_ReframeCbx.MouseUp
        If e.Button = MouseButtons.Right Then
            ReframeCM.Show(New Point(CInt(MousePosition.X - ReframeCM.Width / 2), MousePosition.Y - ReframeCM.Height))
        End If
    End Sub

    ''' <summary>
    ''' The clicked item's caption is parsed as a ReframeMode, so captions must match the enum's
    ''' member names. If parsing throws, the setting and the check marks are left as they were,
    ''' because both are changed only after the parse.
    ''' </summary>
    Private Sub TriggerModeItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim ClickedMI = DirectCast(sender, ToolStripMenuItem)
            My.Settings.TRIG_REFRAME_MODE = ConvertUtils.EnumFromString(Of ReframeMode)(ClickedMI.Text)
            ' Every checked item is cleared before the clicked one is checked, so only one mode
            ' shows as checked.
            ReframeCM.Items.OfType(Of ToolStripMenuItem)().Where(Function(MI) MI.Checked).ToList().ForEach(Sub(MI) MI.Checked = False)
            ClickedMI.Checked = True
        Catch ex As Exception
            MessageBox.Show("Reframe mode cannot be activated." & vbCrLf & ex.ExtendedMessage(), "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ReframeSettingsCM_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ReframeSettingsCM.Click
        Try
            ' The Using block disposes the options dialog once it closes, and the dialog opens on
            ' the MatchAndTriggers tab.
            Using OptionsUF As New OptionsUF(_Controller)
                OptionsUF.ShowDialog(OptionTabs.MatchAndTriggers)
            End Using
        Catch ex As Exception
            MessageBox.Show("Settings failed to load." & vbCrLf & ex.ExtendedMessage(), "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region " file menu "
    ''' <summary>
    ''' Handles the opening of both the Home menu and the recent menu, so the list is rebuilt
    ''' whichever one opens. The Finally block restores the cursor even when the rebuild fails.
    ''' </summary>
    Private Sub RecentProjectsMI_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs) Handles RecentProjectsMI.DropDownOpening, HomeMI.DropDownOpening
        Try
            Cursor = Cursors.WaitCursor

            SyncRecentFilesList()
        Catch ex As Exception
            MessageBox.Show("The recent files list cannot be updated." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' While a removal is in progress, closing is cancelled so the dropdown stays open after the
    ''' user removes an entry.
    ''' </summary>
    Private Sub RecentProjectsMI_DropDownItemClosing(ByVal sender As Object, ByVal e As ToolStripDropDownClosingEventArgs)
        e.Cancel = _IsRemovingFile
    End Sub

    ''' <summary>
    ''' Both clear items are kept as fields and added again after every rebuild; WithEvents lets the
    ''' Handles clauses of RemoveMissing and RemoveAll attach to them.
    ''' </summary>
    Private WithEvents ClearMissingMI As ToolStripMenuItem
    Private WithEvents ClearAllMI As ToolStripMenuItem

    ''' <summary>
    ''' Pinned files are added first, then recent files, until RECENT_FILES_COUNT entries exist. For
    ''' example, with a cap of 5, 2 pinned files and 6 recent files, the menu gets 2 pinned and 3
    ''' recent entries, and the pin separator goes in at index 2.
    ''' </summary>
    Private Sub SyncRecentFilesList()

        ' Empties the whole collection, separators and clear items included, which is why they are
        ' added again below.
        ClearRecentFileMenuItems()
        Dim MenuItemAddedCount = 0, PinnedItemCount As Integer

        For Each PinnedFile In _Controller.GetPinnedFiles()
            AddRecentFileMenuItem(PinnedFile, True)
            MenuItemAddedCount += 1

            If MenuItemAddedCount >= My.Settings.RECENT_FILES_COUNT Then Exit For
        Next

        ' Counts only pinned entries, and this is the index where the pin separator is inserted.
        PinnedItemCount = MenuItemAddedCount

        If MenuItemAddedCount < My.Settings.RECENT_FILES_COUNT Then
            For Each RecentFile In _Controller.GetRecentFiles()
                AddRecentFileMenuItem(RecentFile, False)
                MenuItemAddedCount += 1
                If MenuItemAddedCount >= My.Settings.RECENT_FILES_COUNT Then Exit For
            Next
        End If

        ' With no files, no separators or clear items are added and the menu is disabled.
        If MenuItemAddedCount > 0 Then

            ' With zero pinned entries the separator lands at index 0; ShowPinSeparator hides it
            ' unless both kinds of entry are present.
            RecentProjectsMI.DropDownItems.Insert(PinnedItemCount, _PinSeparator)
            RecentProjectsMI.DropDownItems.Add(New ToolStripSeparator())
            RecentProjectsMI.DropDownItems.Add(ClearMissingMI)
            RecentProjectsMI.DropDownItems.Add(ClearAllMI)
        End If

        RecentProjectsMI.Enabled = MenuItemAddedCount > 0
        ShowPinSeparator()

    End Sub

    ''' <summary>
    ''' BottomPositionOffset counts positions back from the end of the list. RemovingFile passes 3
    ''' to insert above the plain separator and the two clear items; e.g. with 8 items, offset 3
    ''' inserts at index 5.
    ''' </summary>
    Private Function AddRecentFileMenuItem(ByVal Filepath As String, ByVal Pinned As Boolean, Optional ByVal BottomPositionOffset As Integer = 0) As FileMenuItem
        Dim NewMI = CreateRecentFileMenuItem(Filepath, Pinned)

        If BottomPositionOffset > 0 Then
            RecentProjectsMI.DropDownItems.Insert(RecentProjectsMI.DropDownItems.Count - BottomPositionOffset, NewMI)
        Else
            RecentProjectsMI.DropDownItems.Add(NewMI)
        End If

        Return NewMI

    End Function

    Private Function CreateRecentFileMenuItem(ByVal Filepath As String, ByVal Pinned As Boolean) As FileMenuItem

        ' An entry is marked open when any dispatcher's Name equals its path.
        Dim IsOpen = _Controller.Dispatchers.Any(Function(S) S.Name = Filepath)
        Dim RecentFile As New FileMenuItem(Filepath) With {.IsFileOpen = IsOpen, .IsPinned = Pinned}

        ' The same four handlers are detached in ClearRecentFileMenuItems, so any event added here
        ' must also be detached there.
        AddHandler RecentFile.OpenFile, AddressOf FileControl_OpenFile
        AddHandler RecentFile.RemovingFile, AddressOf RemovingFile
        AddHandler RecentFile.FileRemoved, AddressOf FileRemoved
        AddHandler RecentFile.PinningChanged, AddressOf PinningChanged

        Return RecentFile

    End Function

    Private Sub ClearRecentFileMenuItems()
        ' A snapshot array is enumerated so that disposing items cannot disturb the loop. Only
        ' FileMenuItem entries are disposed; the separators and clear items survive to be reused.
        For Each FileMenuItem In RecentProjectsMI.DropDownItems.OfType(Of FileMenuItem)().ToArray()

            RemoveHandler FileMenuItem.OpenFile, AddressOf FileControl_OpenFile
            RemoveHandler FileMenuItem.RemovingFile, AddressOf RemovingFile
            RemoveHandler FileMenuItem.FileRemoved, AddressOf FileRemoved
            RemoveHandler FileMenuItem.PinningChanged, AddressOf PinningChanged

            FileMenuItem.Dispose()
        Next

        RecentProjectsMI.DropDownItems.Clear()
    End Sub

    Private Sub ShowPinSeparator()
        ' The separator shows only when at least one pinned and at least one unpinned entry are
        ' present.
        _PinSeparator.Visible = RecentProjectsMI.DropDownItems.OfType(Of FileMenuItem)().Any(Function(S) S.IsPinned) AndAlso RecentProjectsMI.DropDownItems.OfType(Of FileMenuItem)().Any(Function(S) S.IsPinned = False)
    End Sub

    ''' <summary>
    ''' Removes the entry from the controller and the menu, then refills the freed slot. The refill
    ''' takes the entry at zero-based position RECENT_FILES_COUNT - 1 of the full list; e.g. with a
    ''' cap of 5, the fifth remaining file is added just above the bottom separator. It is marked
    ''' pinned only when the pinned files alone reach the cap.
    ''' </summary>
    Private Sub RemovingFile(ByVal sender As Object, ByVal e As EventArgs)
        Try
            _IsRemovingFile = True

            Dim FileMenuItem = DirectCast(sender, FileMenuItem), Filepath = FileMenuItem.FilePath

            If String.IsNullOrEmpty(Filepath) Then Return

            _Controller.RemoveRecentFile(Filepath)

            RecentProjectsMI.DropDownItems.Remove(FileMenuItem)

            Dim AllRecentList = _Controller.GetAllRecentFiles()

            ' The refill happens only when the full list still holds at least as many files as the
            ' cap.
            If Not AllRecentList.IsNullOrEmpty() AndAlso AllRecentList.Count >= My.Settings.RECENT_FILES_COUNT Then

                Dim ValidFile = AllRecentList(My.Settings.RECENT_FILES_COUNT - 1)
                Dim AtMax = _Controller.GetPinnedFiles().Count >= My.Settings.RECENT_FILES_COUNT
                AddRecentFileMenuItem(ValidFile, AtMax, 3)

            End If

            ' The flag is cleared before ClearRecentFileMenu runs; otherwise the closing handler
            ' would cancel the close that method requests.
            If RecentProjectsMI.DropDownItems.OfType(Of FileMenuItem)().Count() = 0 Then
                _IsRemovingFile = False
                ClearRecentFileMenu()
            Else
                ShowPinSeparator()
            End If

        Catch ex As Exception
            MessageBox.Show("File cannot be removed." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Runs once the entry has finished removing itself, and lets the dropdown close again.
    ''' </summary>
    Private Sub FileRemoved(ByVal sender As Object, ByVal e As EventArgs)
        _IsRemovingFile = False
    End Sub

    Private Sub HomeMI_Click(ByVal sender As Object, e As EventArgs) Handles HomeMI.Click
        _IsRemovingFile = False

        RecentProjectsMI.DropDown.Close()
    End Sub

    ''' <summary>
    ''' If a removal has left the dropdown held open, clicking the recent menu clears the flag and
    ''' closes it.
    ''' </summary>
    Private Sub RecentProjectsMI_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RecentProjectsMI.Click
        If _IsRemovingFile AndAlso RecentProjectsMI.DropDown.Visible Then
            _IsRemovingFile = False
            RecentProjectsMI.DropDown.Close()
        End If
    End Sub

    ''' <summary>
    ''' The new pin state is sent to the controller, then the item is moved. A pinned item goes to
    ''' index 0; an unpinned one goes just after _PinSeparator, or to index 0 when the separator is
    ''' absent, since IndexOf then returns -1.
    ''' </summary>
    Private Sub PinningChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim FileMenuItem = DirectCast(sender, FileMenuItem)
            _Controller.SetRecentFilePin(FileMenuItem.FilePath, FileMenuItem.IsPinned)

            RecentProjectsMI.DropDownItems.Remove(FileMenuItem)

            If FileMenuItem.IsPinned Then
                RecentProjectsMI.DropDownItems.Insert(0, FileMenuItem)
            Else
                RecentProjectsMI.DropDownItems.Insert(RecentProjectsMI.DropDownItems.IndexOf(_PinSeparator) + 1, FileMenuItem)
            End If

            ShowPinSeparator()
        Catch ex As Exception
            MessageBox.Show("Recent file sync failed." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Once the controller drops its invalid entries, the whole menu is rebuilt so that the cap and
    ''' the separators are worked out again.
    ''' </summary>
    Private Sub RemoveMissing(ByVal sender As Object, ByVal e As EventArgs) Handles ClearMissingMI.Click
        Try
            _Controller.RemoveInvalidRecentFiles()
            SyncRecentFilesList()
        Catch ex As Exception
            MessageBox.Show("File(s) cannot be removed." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' After all recent files are removed, the menu is emptied and disabled instead of being
    ''' rebuilt.
    ''' </summary>
    Private Sub RemoveAll(ByVal sender As Object, ByVal e As EventArgs) Handles ClearAllMI.Click
        Try
            _Controller.RemoveRecentFiles()
            ClearRecentFileMenu()
        Catch ex As Exception
            MessageBox.Show("File(s) cannot be removed." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Empties the dropdown, closes it and disables the recent menu. HomeMI_DropDownOpening enables
    ''' it again when the controller still lists recent files.
    ''' </summary>
    Private Sub ClearRecentFileMenu()
        RecentProjectsMI.DropDownItems.Clear()
        RecentProjectsMI.DropDown.Close()
        RecentProjectsMI.Enabled = False
    End Sub

    Private Sub FileControl_OpenFile(ByVal sender As Object, ByVal e As EventArgs)
        ' Holding Ctrl keeps the projects already open and adds this one beside them; without
        ' Ctrl, the open projects are replaced.
        Dim ClearSession = (Control.ModifierKeys And Keys.Control) = Keys.None
        TryPickProjectFile(ClearSession, filename:=DirectCast(sender, FileMenuItem).FilePath)
    End Sub

    Private Sub OpenProjectMI_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OpenProjectMI.Click
        Dim ClearSession = (Control.ModifierKeys And Keys.Control) = Keys.None
        TryPickProjectFile(ClearSession)
    End Sub

    Private Sub OpenUrlProjectMI_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OpenUrlProject.Click
        Dim ClearSession = (Control.ModifierKeys And Keys.Control) = Keys.None
        TryPickProjectFile(ClearSession, True)
    End Sub

    Private Sub NewProjectMI_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NewProjectMI.Click
        TryConfigureNewProject(_Controller)
    End Sub

    ''' <summary>
    ''' When replacing projects that are open, and the licence check passes, unsaved projects are
    ''' saved first. Then a file is asked for if none usable was given, and the project is loaded
    ''' through AddProjectFromFile. Any exception is shown in a single message box.
    ''' </summary>
    Private Sub TryPickProjectFile(ByVal clear As Boolean, Optional ByVal web As Boolean = False, Optional ByVal filename As String = Nothing)
        Try
            If clear AndAlso _Controller.Dispatchers.Count > 0 AndAlso LicenceHolder.Holder.IsValidAdmin(False, True) Then
                Dim IsFirst = True
                For Each Disp In _Controller.Dispatchers
                    If Disp.HasUnsavedEdit() Then
                        If IsFirst Then
                            ' The question is asked only for the first unsaved project. Yes sets
                            ' IsFirst to False, so every later unsaved project is saved without
                            ' asking; No skips all saving; Cancel abandons the open.
                            Select Case MessageBox.Show("Save modifications to open Project(s)?", "DalbeTra", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation)
                                Case DialogResult.Cancel
                                    Return
                                Case DialogResult.No
                                    Exit For
                                Case DialogResult.Yes
                                    IsFirst = False
                            End Select
                        End If

                        ' A project with a valid path is saved in place; otherwise the user is
                        ' asked for a location.
                        If Disp.IsValidSerializationPath Then Disp.Save() Else SaveAsWithPrompt(Disp, Disp.Name)
                    End If
                Next
            End If

            ' A URL skips the file-existence check. A local path that no longer exists falls
            ' through to the picker instead of failing.
            If String.IsNullOrEmpty(filename) OrElse (Not XmlSerializable.IsSerializationUrl(filename) AndAlso Not IO.File.Exists(filename)) Then
                If web Then
                    Using UrlDialog As New OpenUrlDialog()
                        If UrlDialog.ShowDialog() = DialogResult.OK Then
                            filename = UrlDialog.FileName
                        Else
                            Return
                        End If
                    End Using
                Else
                    Dim userfile = GetUserFile("Select a Project file", "Project Files|*.bsxp|All Files|*.*", False)
                    ' An empty result means the user cancelled, so nothing is opened.
                    If Not String.IsNullOrEmpty(userfile) Then filename = userfile Else Return
                End If
            End If
            AddProjectFromFile(filename, clear)

        Catch ex As Exception
            MessageBox.Show("Can Not open project." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing when the file is already open, even if clear is set. The dispatcher is built
    ''' before the list is cleared, so a file that fails to load leaves the open projects intact. On
    ''' failure the new dispatcher is disposed and the exception is rethrown to the caller's message
    ''' box.
    ''' </summary>
    Private Sub AddProjectFromFile(ByVal filename As String, ByVal clear As Boolean)
        If _Controller.IsProjectOpen(filename) Then Return

        Dim Disp As SensDispatcher = Nothing
        Try
            Disp = New SensDispatcher(_Controller.Viewer, filename)
            If clear Then _Controller.Dispatchers.Clear()
            _Controller.Dispatchers.Add(Disp)
        Catch ex As Exception
            If Disp IsNot Nothing Then Disp.Dispose()
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Save and new-project commands need a valid licence, and no command is enabled while projects
    ''' are being restored. The save items also need an active project, whose name appears in their
    ''' tooltips.
    ''' </summary>
    Private Sub HomeMI_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs) Handles HomeMI.DropDownOpening
        Dim IsValidLicense = LicenceHolder.Holder.IsValidAdmin(False, True)
        Dim Restored = Not _Controller.IsRestoringProjects

        NewProjectMI.Enabled = IsValidLicense AndAlso Restored
        SaveAllNodesMI.Enabled = IsValidLicense AndAlso Restored AndAlso _Controller.Dispatchers.Count > 0

        If _Controller.ActiveDispatcher IsNot Nothing Then
            SaveActiveProjectMI.Enabled = IsValidLicense AndAlso Restored
            SaveActiveProjectMI.ToolTipText = String.Format("Save '{0}'", _Controller.ActiveDispatcher.Name)
            SaveAsMI.Enabled = IsValidLicense AndAlso Restored
            SaveAsMI.ToolTipText = String.Format("Save a copy of '{0}'", _Controller.ActiveDispatcher.Name)
        Else
            SaveActiveProjectMI.Enabled = False
            SaveActiveProjectMI.ToolTipText = ""
            SaveAsMI.Enabled = False
            SaveAsMI.ToolTipText = ""
        End If


        OpenProjectMI.Enabled = Restored
        OpenUrlProject.Enabled = Restored
        ' The recent menu is enabled only when the controller reports at least one recent file.
        RecentProjectsMI.Enabled = Restored AndAlso Not _Controller.GetAllRecentFiles().IsNullOrEmpty()
    End Sub

    Private Sub SaveAllNodesMI_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveAllNodesMI.Click
        Try
            For Each Disp In _Controller.Dispatchers
                ' The Else belongs to the inner If, so saved projects are skipped, and unsaved
                ' ones without a valid path get a save-as prompt. The first exception ends the
                ' loop, so later projects stay unsaved.
                If Disp.HasUnsavedEdit() Then If Disp.IsValidSerializationPath Then Disp.Save() Else SaveAsWithPrompt(Disp, Disp.Name)
            Next
        Catch ex As Exception
            MessageBox.Show("Some Project(s) could not be saved." & mnl(2) & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SaveAsMI_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveAsMI.Click
        TrySaveActiveDispatcher(ForceNew:=True)
    End Sub

    Private Sub SaveActiveProjectMI_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveActiveProjectMI.Click
        TrySaveActiveDispatcher(ForceNew:=False)
    End Sub
    ''' <summary>
    ''' ForceNew always asks for a new location. Otherwise the project is saved in place when its
    ''' path is valid, or through the prompt when it is not.
    ''' </summary>
    Private Sub TrySaveActiveDispatcher(ByVal ForceNew As Boolean)
        Try
            Dim ActiveDispatcher = _Controller.ActiveDispatcher
            If ActiveDispatcher IsNot Nothing Then
                If Not ForceNew AndAlso ActiveDispatcher.IsValidSerializationPath Then _Controller.ActiveDispatcher.Save() Else SaveAsWithPrompt(ActiveDispatcher, ActiveDispatcher.Name)
            End If
        Catch ex As Exception
            MessageBox.Show("The Project cannot be saved." & mnl(2) & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Canvas hot tracking is turned off while the Home menu is open and back on by FileMI_Closed.
    ''' </summary>
    Private Sub FileMI_Opened(sender As Object, e As EventArgs) Handles HomeMI.DropDownOpened
        'Do not Activate MouseHighlight
        MainCanvas.MouseHotTracking = False
    End Sub

    Private Sub FileMI_Closed(sender As Object, e As EventArgs) Handles HomeMI.DropDownClosed
        MainCanvas.MouseHotTracking = True
    End Sub
#End Region

    ''' <summary>
    ''' Both drag handlers only forward the event arguments to the controller's DropManager.
    ''' </summary>
    Private Sub Manager_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs)
        _Controller.DropManager.HandleDragEnter(e)
    End Sub

    Private Sub Manager_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs)
        _Controller.DropManager.HandleDragDrop(e, Nothing)
    End Sub

#Region " version status "

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below receive its check and download events.
    ''' </summary>
    Private WithEvents _VersionInfo As New VersionInfo

    ''' <summary>
    ''' True when the user asked to ignore the latest version.
    ''' </summary>
    Private Function IsUserIgnored(info As VersionInfo) As Boolean
        ' Compares the stored ignored version with LatestVersion as text; when no latest version
        ' is known, nothing counts as ignored.
        Return info.LatestVersion IsNot Nothing AndAlso My.Settings.AUTO_UPDATE_IGNORE_VERSION = info.LatestVersion.ToString
    End Function

    ''' <summary>
    ''' The automatic check on load runs only when AUTO_UPDATE_CHECK is set, and is marked as not
    ''' manual, so an up-to-date result shows no message box.
    ''' </summary>
    Private Sub Me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If My.Settings.AUTO_UPDATE_CHECK Then
            _IsManualVersionCheck = False
            _VersionInfo.StartCheckVersionInfo()
        End If
    End Sub

    ''' <summary>
    ''' A manual check, from the button or the retry link, clears the ignored version so that
    ''' release is reported again.
    ''' </summary>
    Private Sub CheckUpdateBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckUpdateBtn.Click, UpdateRetryCheckLlbl.LinkClicked
        _IsManualVersionCheck = True
        My.Settings.AUTO_UPDATE_IGNORE_VERSION = Nothing
        _VersionInfo.StartCheckVersionInfo()
    End Sub

#Region " check version "
    Private Sub VersionCheck_Started(sender As Object, e As EventArgs) Handles _VersionInfo.VersionCheckStarted
        SetUpdateStateVersionCheckStarted()
    End Sub

    Private Sub SetUpdateStateVersionCheckStarted()
        UpdateStatusLbl.Text = BTN_TXT_CHECKING_VERSION
        CheckUpdateBtn.Text = BTN_TXT_CHECKING_VERSION
        SetUpdateDetails("")
        SetUpdateButtonsNone()
        setUpdatePictureNone()
    End Sub

    ''' <summary>
    ''' Any status other than Uptodate means a newer version. It is downloaded straight away when
    ''' auto-download is on and the version is not ignored, and the panel then follows the download
    ''' events; otherwise only the new-version state is shown.
    ''' </summary>
    Private Sub Version_Checked(sender As Object, e As VersionCheckEventArgs) Handles _VersionInfo.VersionChecked
        _PendingInstall = False
        CheckUpdateBtn.Text = BTN_TXT_CHECK_VERSION

        If _VersionInfo.UserVersionStatus = VersionStatus.Uptodate Then
            SetUpdateStateUpToDate()
        Else
            If My.Settings.AUTO_UPDATE_DOWNLOAD AndAlso Not IsUserIgnored(_VersionInfo) Then
                _VersionInfo.StartDownload(Nothing)
            Else
                SetUpdateStateNewVersionAvailable()
            End If
        End If
    End Sub

    Private Sub SetUpdateStateUpToDate()
        NewVersionPnlContainer.Visible = False
        UpdateStatusLbl.Text = BTN_TXT_UPTODATE
        SetUpdateDetails("")
        SetUpdateButtonsNone()
        setUpdatePictureNone()
        If _IsManualVersionCheck Then MessageBox.Show(String.Format("You already have the latest version: {0}", _VersionInfo.UserVersion), "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' An ignored version hides the panel completely instead of announcing the release.
    ''' </summary>
    Private Sub SetUpdateStateNewVersionAvailable()
        If IsUserIgnored(_VersionInfo) Then
            NewVersionPnlContainer.Visible = False
        Else
            NewVersionPnlContainer.Visible = True
            UpdateStatusLbl.Text = String.Format(BTN_TXT_NEWVERSION, _VersionInfo.LatestVersion.ToString)
            SetUpdateDetails(_VersionInfo.NewFeatures)
            SetUpdateButtonsNewVersionAvailable()
            SetUpdatePictureHappy()
        End If
    End Sub

    Private Sub Version_CheckFailed(ByVal sender As Object, ByVal e As VersionCheckErrorEventArgs) Handles _VersionInfo.VersionCheckFailed
        SetUpdateStateVersionCheckfailed(e.exception.Message)
    End Sub

    ''' <summary>
    ''' A failed check shows the panel with the exception text as details, the sad picture and the
    ''' retry buttons, and restores the check button's caption.
    ''' </summary>
    Private Sub SetUpdateStateVersionCheckfailed(ByVal [message] As String)
        NewVersionPnlContainer.Visible = True
        CheckUpdateBtn.Text = BTN_TXT_CHECK_VERSION
        UpdateStatusLbl.Text = BTN_TXT_CHECK_FAILED
        SetUpdateDetails([message])
        SetUpdateButtonsVersionCheckFailed()
        SetUpdatePictureSad()
    End Sub
#End Region

#Region " download version "
    ''' <summary>
    ''' The download link and the retry link both start the same download.
    ''' </summary>
    Private Sub UpdateDownloadBgLlbl_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles UpdateDownloadBgLlbl.LinkClicked, UpdateRetryDownloadLlbl.LinkClicked
        _VersionInfo.StartDownload(Nothing)
    End Sub

    Private Sub Download_Started(ByVal sender As Object, ByVal e As DownloadEventArgs) Handles _VersionInfo.DownloadStarted
        SetUpdateStateDownloadStarted()
    End Sub

    Private Sub SetUpdateStateDownloadStarted()

        UpdateStatusLbl.Text = String.Format(BTN_TXT_DOWNLOADING, _VersionInfo.LatestVersion.ToString)
        SetUpdateDetails("")
        SetUpdateButtonsNone()
        SetUpdatePictureHappy()
    End Sub

    ''' <summary>
    ''' Only a CompatibleUpdate reaches an install state, automatic or manual depending on
    ''' AUTO_UPDATE_INSTALL.
    ''' </summary>
    Private Sub Download_Completed(ByVal sender As Object, ByVal e As DownloadEventArgs) Handles _VersionInfo.DownloadCompleted
        If _VersionInfo.UserVersionStatus = VersionStatus.CompatibleUpdate Then
            If My.Settings.AUTO_UPDATE_INSTALL Then
                SetUpdateStateAutoInstallPending()
            Else
                SetUpdateStateManualInstallReady()
            End If
        Else
            'you could be a dev with a not patch or minor new version than your own... you should not install
            SetUpdateStateNonCompatibleInstallReady()
        End If
    End Sub


    ''' <summary>
    ''' Sets _PendingInstall; the manual-install state and every finished check set it back to
    ''' False.
    ''' </summary>
    Private Sub SetUpdateStateAutoInstallPending()
        _PendingInstall = True
        NewVersionPnlContainer.Visible = True
        UpdateStatusLbl.Text = String.Format(BTN_TXT_UPDATE_READY, _VersionInfo.LatestVersion.ToString)
        SetUpdateDetails("Sweet! The update will automatically install when you close your session.")
        SetUpdateButtonsAutoInstallPending()
        SetUpdatePictureHappy()

    End Sub

    Private Sub SetUpdateStateManualInstallReady()
        _PendingInstall = False
        NewVersionPnlContainer.Visible = True
        UpdateStatusLbl.Text = String.Format(BTN_TXT_UPDATE_READY, _VersionInfo.LatestVersion.ToString)
        SetUpdateDetails("Since you haven't activated automatic install, you'll need to install it manually.")
        SetUpdateButtonsManualInstallReady()
        SetUpdatePictureHappy()

    End Sub

#End Region

#End Region

End Class

End Namespace
