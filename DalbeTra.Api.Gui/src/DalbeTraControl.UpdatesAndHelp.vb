' Drives the control's update notification panel. Download-failure and link handlers switch its
' labels, link buttons and picture through the SetUpdate helpers. The _PendingInstall flag is
' shared between them: link clicks set or clear it, and Me_Disposed reads it to decide whether a
' downloaded update gets Install(True) when the control goes away. The remaining handlers open
' help topics that depend on what is visible or focused, show the options and about dialogs, run
' the tree search box, paint over the splitter strip and publish the active board. The options
' handler suspends auto refresh for as long as its dialog is open.
Imports IxleRel.Api
Imports DalbeTra.Api.Data
Imports FastColoredTextBoxNS
Imports IxleRel.Api.Licensing

Namespace DalbeTra.Api.Gui
Partial Public Class DalbeTraControl
    Inherits System.Windows.Forms.UserControl

#Region "Enums & Members"

#End Region 'Enums

#Region " UI Stuff "

    ''' <summary>
    ''' The flag is cleared so that disposal does not install this update on its own. The user must
    ''' pick Install now or Install later.
    ''' </summary>
    Private Sub SetUpdateStateNonCompatibleInstallReady()
        _PendingInstall = False
        NewVersionPnlContainer.Visible = True
        ' LatestVersion's text is the format argument for BTN_TXT_UPDATE_READY.
        UpdateStatusLbl.Text = String.Format(BTN_TXT_UPDATE_READY, _VersionInfo.LatestVersion.ToString)
        SetUpdateDetails("This update is not fully compatible with you current version." + vbCrLf +
                         "Backup your files before install as you could lose some of your configuration.")
        SetUpdateButtonsNonCompatibleInstallReady()
        SetUpdatePictureHappy()
    End Sub

    ''' <summary>
    ''' Raised by the WithEvents _VersionInfo field. Only the exception's Message reaches the panel.
    ''' </summary>
    Private Sub Download_Failed(ByVal sender As Object, ByVal e As DownloadErrorEventArgs) Handles _VersionInfo.DownloadFailed
        SetUpdateStateDownloadfailed(e.exception.Message)
    End Sub

    ''' <summary>
    ''' Clearing the flag keeps Me_Disposed from installing after a failed download. The panel
    ''' offers retry download and ignore, and shows the error picture.
    ''' </summary>
    Private Sub SetUpdateStateDownloadfailed(ByVal message As String)
        _PendingInstall = False
        NewVersionPnlContainer.Visible = True
        UpdateStatusLbl.Text = BTN_TXT_DOWNLOAD_FAILED
        SetUpdateDetails(message)
        SetUpdateButtonsDownloadfailed()
        SetUpdatePictureSad()
    End Sub

    ''' <summary>
    ''' The flag is set before Install runs. If Install throws, the error box appears but the flag
    ''' stays True, so disposal will still call Install(True) while the update is downloaded.
    ''' </summary>
    Private Sub UpdateInstallNowLlbl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles UpdateInstallNowLlbl.LinkClicked
        Try
            _PendingInstall = True
            NewVersionPnlContainer.Visible = False
            _VersionInfo.Install(False)
        Catch ex As Exception
            MessageBox.Show("The installation cannot start." + vbCrLf + ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The panel is only hidden here. Setting the flag defers the install to Me_Disposed.
    ''' </summary>
    Private Sub UpdateInstallLaterLlbl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles UpdateInstallLaterLlbl.LinkClicked
        _PendingInstall = True
        NewVersionPnlContainer.Visible = False
    End Sub

    ''' <summary>
    ''' Opens the options dialog on its update tab. Using disposes the dialog once it closes.
    ''' </summary>
    Private Sub UpdateAutoInstallSetupLlbl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles UpdateAutoInstallSetupLlbl.LinkClicked
        Try
            Using options = New OptionsUF(_Controller)
                options.ShowDialog(OptionTabs.Update)
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Three guards run in order: no version info, nothing downloaded, no pending request.
    ''' Install(True) is reached only when all three pass.
    ''' </summary>
    Private Sub Me_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        If _VersionInfo Is Nothing Then Return
        If Not _VersionInfo.Downloaded Then
            Return
        End If
        If _PendingInstall Then
            _VersionInfo.Install(True)
        End If
    End Sub

    ''' <summary>
    ''' One handler serves three controls, and the panel hides for each of them. Only the
    ''' ignore-this-version link asks for confirmation. _PendingInstall is left as it was, unlike in
    ''' the cancel handler.
    ''' </summary>
    Private Sub NewVersionCloseBtn_Click(sender As Object, e As EventArgs) Handles IgnoreThisVersionLlbl.LinkClicked, NewVersionCloseBtn.Click, UpdateIgnoreLlbl.LinkClicked
        NewVersionPnlContainer.Visible = False
        If sender Is IgnoreThisVersionLlbl Then
            If MessageBox.Show(String.Format("Ignore future notifications about version {0}, ", _VersionInfo.LatestVersion.ToString) +
                               "and keep using your old, deprecated, feature poor version instead?", "Old fashion",
                               MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' Stores the version text, not a Version object, and only when the user answers
                ' Yes.
                My.Settings.AUTO_UPDATE_IGNORE_VERSION = _VersionInfo.LatestVersion.ToString
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clearing the flag cancels any deferred install, so disposal does nothing.
    ''' </summary>
    Private Sub UpdateCancelLlbl_Click(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles UpdateCancelLlbl.LinkClicked
        _PendingInstall = False
        NewVersionPnlContainer.Visible = False
    End Sub

    Private Sub SetUpdateDetails(ByVal text As String)
        ' Nothing or an empty string hides the details label. The text is still assigned either
        ' way.
        UpdateDetailsLbl.Visible = Not String.IsNullOrEmpty(text)
        UpdateDetailsLbl.Text = text
    End Sub

    ''' <summary>
    ''' Every SetUpdateButtons method assigns all twelve panel controls explicitly. That way,
    ''' switching states never leaves a link from the previous state visible.
    ''' </summary>
    Private Sub SetUpdateButtonsNone()
        WhatsNewLlbl.Visible = False
        UpdateDownloadBgLlbl.Visible = False
        UpdateInstallNowLlbl.Visible = False
        UpdateRetryCheckLlbl.Visible = False
        UpdateRetryDownloadLlbl.Visible = False
        UpdateSeparatorLbl.Visible = False
        UpdateInstallLaterLlbl.Visible = False
        UpdateAutoInstallSetupLlbl.Visible = False
        UpdateIgnoreLlbl.Visible = False
        UpdateCancelLlbl.Visible = False
        UpdateSeparatorLbl2.Visible = False
        IgnoreThisVersionLlbl.Visible = False
    End Sub

    ''' <summary>
    ''' Before download: what's new, background download, auto-install setup and ignore this
    ''' version.
    ''' </summary>
    Private Sub SetUpdateButtonsNewVersionAvailable()
        WhatsNewLlbl.Visible = True
        UpdateDownloadBgLlbl.Visible = True
        UpdateInstallNowLlbl.Visible = False
        UpdateRetryCheckLlbl.Visible = False
        UpdateRetryDownloadLlbl.Visible = False
        UpdateSeparatorLbl.Visible = True
        UpdateInstallLaterLlbl.Visible = False
        UpdateAutoInstallSetupLlbl.Visible = True
        UpdateIgnoreLlbl.Visible = False
        UpdateCancelLlbl.Visible = False
        UpdateSeparatorLbl2.Visible = True
        IgnoreThisVersionLlbl.Visible = True
    End Sub

    Private Sub SetUpdateButtonsVersionCheckFailed()
        WhatsNewLlbl.Visible = False
        UpdateDownloadBgLlbl.Visible = False
        UpdateInstallNowLlbl.Visible = False
        UpdateRetryCheckLlbl.Visible = True
        UpdateRetryDownloadLlbl.Visible = False
        UpdateSeparatorLbl.Visible = True
        UpdateInstallLaterLlbl.Visible = False
        UpdateAutoInstallSetupLlbl.Visible = False
        UpdateIgnoreLlbl.Visible = True
        UpdateCancelLlbl.Visible = False
        UpdateSeparatorLbl2.Visible = False
        IgnoreThisVersionLlbl.Visible = False
    End Sub

    ''' <summary>
    ''' Offers Install now and Cancel. Cancel clears the flag that would otherwise install on
    ''' disposal.
    ''' </summary>
    Private Sub SetUpdateButtonsAutoInstallPending()
        WhatsNewLlbl.Visible = True
        UpdateDownloadBgLlbl.Visible = False
        UpdateInstallNowLlbl.Visible = True
        UpdateRetryCheckLlbl.Visible = False
        UpdateRetryDownloadLlbl.Visible = False
        UpdateSeparatorLbl.Visible = True
        UpdateInstallLaterLlbl.Visible = False
        UpdateAutoInstallSetupLlbl.Visible = False
        UpdateIgnoreLlbl.Visible = False
        UpdateCancelLlbl.Visible = True
        UpdateSeparatorLbl2.Visible = False
        IgnoreThisVersionLlbl.Visible = False
    End Sub

    ''' <summary>
    ''' Offers Install now and Install later, together with ignore this version.
    ''' </summary>
    Private Sub SetUpdateButtonsManualInstallReady()
        WhatsNewLlbl.Visible = True
        UpdateDownloadBgLlbl.Visible = False
        UpdateInstallNowLlbl.Visible = True
        UpdateRetryCheckLlbl.Visible = False
        UpdateRetryDownloadLlbl.Visible = False
        UpdateSeparatorLbl.Visible = True
        UpdateInstallLaterLlbl.Visible = True
        UpdateAutoInstallSetupLlbl.Visible = False
        UpdateIgnoreLlbl.Visible = False
        UpdateCancelLlbl.Visible = False
        UpdateSeparatorLbl2.Visible = True
        IgnoreThisVersionLlbl.Visible = True
    End Sub

    ''' <summary>
    ''' Same as the manual-ready set, except the plain ignore link replaces ignore-this-version and
    ''' its separator.
    ''' </summary>
    Private Sub SetUpdateButtonsNonCompatibleInstallReady()
        WhatsNewLlbl.Visible = True
        UpdateDownloadBgLlbl.Visible = False
        UpdateInstallNowLlbl.Visible = True
        UpdateRetryCheckLlbl.Visible = False
        UpdateRetryDownloadLlbl.Visible = False
        UpdateSeparatorLbl.Visible = True
        UpdateInstallLaterLlbl.Visible = True
        UpdateAutoInstallSetupLlbl.Visible = False
        UpdateIgnoreLlbl.Visible = True
        UpdateCancelLlbl.Visible = False
        UpdateSeparatorLbl2.Visible = False
        IgnoreThisVersionLlbl.Visible = False
    End Sub

    ''' <summary>
    ''' Only retry download and ignore are offered after a failed download.
    ''' </summary>
    Private Sub SetUpdateButtonsDownloadfailed()
        WhatsNewLlbl.Visible = False
        UpdateDownloadBgLlbl.Visible = False
        UpdateInstallNowLlbl.Visible = False
        UpdateRetryCheckLlbl.Visible = False
        UpdateRetryDownloadLlbl.Visible = True
        UpdateSeparatorLbl.Visible = True
        UpdateInstallLaterLlbl.Visible = False
        UpdateAutoInstallSetupLlbl.Visible = False
        UpdateIgnoreLlbl.Visible = True
        UpdateCancelLlbl.Visible = False
        UpdateSeparatorLbl2.Visible = False
        IgnoreThisVersionLlbl.Visible = False
    End Sub

    ''' <summary>
    ''' Hides the picture box without clearing its image.
    ''' </summary>
    Private Sub setUpdatePictureNone()
        UpdatePB.Visible = False
    End Sub

    Private Sub SetUpdatePictureHappy()
        UpdatePB.Visible = True
        UpdatePB.Image = My.Resources.NewRelease
    End Sub

    Private Sub SetUpdatePictureSad()
        UpdatePB.Visible = True
        UpdatePB.Image = My.Resources.UpdateCheckError
    End Sub

    Private Sub WhatsNewLlbl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles WhatsNewLlbl.LinkClicked
        Try
            ' Process.Start hands the URL to the system's default handler. Any failure gets the
            ' same generic message. Nothing in _VersionInfo does nothing.
            If Me._VersionInfo IsNot Nothing Then Process.Start(Me._VersionInfo.Whatsnewurl)
        Catch ex As Exception
            MessageBox.Show("The what's new page could not be reached.", "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub OptionBtn_Click(sender As Object, e As EventArgs) Handles OptionsBtn.Click
        Try
            ' The inner Try reports errors from the dialog or from rebinding. The outer Finally
            ' still resumes auto refresh, even if SuspendAutoRefresh itself threw.
            Try
                _Controller.SuspendAutoRefresh()
                Using o = New OptionsUF(_Controller)
                    o.ShowDialog()
                End Using

                ' Filter builders are rebound and the empty-match warning is re-evaluated after
                ' every close of the dialog, whether or not anything changed.
                BindFilterBuilders()
                ShowEmptyMatchWarning()
            Catch ex As Exception
                MessageBox.Show("Option definition error: " & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Finally
            ' The setting is scaled by 1000 and rounded by CInt. For example, 2.5 becomes 2500.
            _Controller.ResumeAutoRefresh(CInt(1000 * My.Settings.AUTO_REFRESH_TIMER))
        End Try
    End Sub

#End Region 'UI stuff

#Region "Helpdocs"

    Private Sub Control_HelpRequested(sender As Object, helpevent As HelpEventArgs) Handles Me.HelpRequested

        ' Select Case True runs the first case that is true. Board editing therefore wins over
        ' search focus, and search focus wins over the match warning.
        Select Case True
            ' AndAlso binds tighter than OrElse, so this reads as: empty board visible, or (an
            ' active board exists and the canvas is in edit mode). EditMode is only read when a
            ' board exists.
            Case EmptyBoardPnl.Visible OrElse _Controller.ActiveBoard IsNot Nothing AndAlso MainCanvas.EditMode
                HelpMap.HelpMe(Me, "MashupinBoards.html")

            Case QuickSearchTB.Focused
                HelpMap.HelpMe(Me, "SearchandFilter.html")

            Case MatchWarningPnlContainer.Visible
                HelpMap.HelpMe(Me, "Couplingthe3DwiththeData.html")

            Case Else
                ' An empty topic name is passed when no specific case applies.
                HelpMap.HelpMe(Me, "")

        End Select
    End Sub

    Private Sub IdMatchHelpLbl_LinkClicked(sender As Object, e As EventArgs) Handles IdMatchHelpLbl.LinkClicked
        HelpMap.HelpMe(Me, "Couplingthe3DwiththeData.html")
    End Sub

    Private Sub TriggerHelpLlbl_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        HelpMap.HelpMe(Me, "Triggers.html")
    End Sub

    Private Sub HelpBtn_Click(sender As Object, e As EventArgs) Handles HelpMI.Click
        HelpMap.HelpMe(Me, "")
    End Sub

    Private Sub AboutMI_Click(sender As Object, e As EventArgs) Handles AboutMI.Click
        ' The dialog receives the controller's Viewer and is disposed after it closes.
        Using ab As New AboutUF(Me._Controller.Viewer)
            ab.ShowDialog()
        End Using
    End Sub

    Private Sub JumpStartLlbl_Click(sender As Object, e As EventArgs) Handles JumpStartLlbl.Click
        HelpMap.HelpMe(Me, "WalkthroughDalbeTra101.html")
    End Sub

#End Region 'Help docs

#Region "Search Controls"

    Private Sub TreeSearchTB_TextChanged(sender As Object, e As EventArgs) Handles TreeSearchTB.TextChanged
        ' Every text change pushes the whole box text to the tree as its search text.
        SourceManagerTvw.SearchText = TreeSearchTB.Text
    End Sub

    Private Sub CloseSearchPnlBtn_Click(sender As Object, e As EventArgs) Handles CloseSearchPnlBtn.Click
        ' Clearing the text first fires TextChanged, which resets the tree's search before the
        ' panel hides.
        TreeSearchTB.Text = ""
        TreeSearchPnl.Hide()
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        TreeSearchPnl.Show()
        ' Focus puts typing into the box. The LostFocus handler then hides the panel again if
        ' nothing was typed.
        TreeSearchTB.Focus()
    End Sub

    Private Sub TreeSearchTB_LostFocus(sender As Object, e As EventArgs) Handles TreeSearchTB.LostFocus
        Try
            ' The panel hides only while the box is empty. Any exception raised while hiding is
            ' swallowed.
            If String.IsNullOrEmpty(TreeSearchTB.Text) Then TreeSearchPnl.Hide()
        Catch
        End Try
    End Sub

#End Region 'Search Controls

#Region "Paint small UI stuff"

    ''' <summary>
    ''' Paints the splitter's strip in two pieces: toolbar colour down to MainTS's height, then
    ''' shadow colour for ShadowPnl's height. For example, distance 300, width 4 and toolbar 25 give
    ''' rectangles (300,0,4,25) and (300,25,4,shadow height).
    ''' </summary>
    Private Sub MainSC_Paint(sender As Object, e As PaintEventArgs) Handles MainSC.Paint
        'Hides the piece of shadow behind the splitter
        Dim pos As Integer = MainSC.SplitterDistance
        Dim width As Integer = MainSC.SplitterWidth
        Dim height As Integer = MainTS.Height
        Using toolbarBrush As New SolidBrush(MainTS.BackColor)
            e.Graphics.FillRectangle(toolbarBrush, pos, 0, width, height)
        End Using

        Using shadowBrush As New SolidBrush(ShadowPnl.BackColor)
            e.Graphics.FillRectangle(shadowBrush, pos, height, width, ShadowPnl.Height)
        End Using
    End Sub

#End Region 'ui

#Region "Web Toolbar"

    ''' <summary>
    ''' Publishes the active board.
    ''' </summary>
    Private Sub ShareBtn_Click(sender As Object, e As EventArgs) Handles ShareBtn.Click
        ' The wait cursor is set before publishing, and the Finally restores the default cursor on
        ' success or failure.
        Try
            Cursor = Cursors.WaitCursor
            _Controller.WebPublish()
        Catch ex As Exception
            ' The error text comes from ExtendedMessage rather than Message.
            MessageBox.Show("We ran into an issue sharing the data." + vbCrLf + ex.ExtendedMessage, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

#End Region 'web toolbar


End Class
End Namespace
