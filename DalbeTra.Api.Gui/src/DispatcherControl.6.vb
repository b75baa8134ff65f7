' Drives the update banner, the options and pivot dialogs, the grid and header context menus,
' context help and clipboard copying for the dispatcher grid. The update links share the
' _PendingInstall flag: "install now" and "install later" set it, cancel clears it, and the
' Disposed handler reads it to start a deferred install once the control goes away. Each
' SetUpdateButtons* helper sets every banner link, so a state can be switched in one call without
' leftovers from the previous one. The copy handlers build tab-separated, line-separated text
' through GetVisibleCellsValues and GetVisibleHeadersNames, which both rely on
' EscapeGridCellValue.
Imports System.ComponentModel

Namespace DalbeTra.Api.Gui
Partial Public Class DispatcherControl
    Inherits UserControl

#Region "Update"
    ''' <summary>
    ''' Starts the install at once, but sets _PendingInstall first, so if Install(False) throws, the
    ''' flag stays True and Me_Close will still try Install(True) when the control is disposed,
    ''' provided the version is downloaded.
    ''' </summary>
    Private Sub UpdateInstallNowLlbl_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles UpdateInstallNowLlbl.LinkClicked
        Try
            _PendingInstall = True
            NewVersionTlyt.Visible = False
            _VersionInfo.Install(False)
        Catch ex As Exception
            MessageBox.Show("The installation cannot start." & vbCrLf & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only records the choice and hides the banner; the actual install is left to Me_Close when
    ''' the control is disposed.
    ''' </summary>
    Private Sub UpdateInstallLaterLlbl_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles UpdateInstallLaterLlbl.LinkClicked
        _PendingInstall = True
        NewVersionTlyt.Visible = False
    End Sub

    ''' <summary>
    ''' Opens the options dialog directly on its Update tab; unlike OptionBtn_Click, it does not
    ''' suspend auto refresh while the dialog is open.
    ''' </summary>
    Private Sub UpdateAutoInstallSetupLlbl_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles UpdateAutoInstallSetupLlbl.LinkClicked
        Try
            Using uf As New OptionsUF(_Controller)
                uf.ShowDialog(OptionTabs.Update)
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on Disposed rather than on a close event; it does nothing unless version info exists
    ''' and reports Downloaded, and installs only if the last choice left _PendingInstall True.
    ''' </summary>
    Private Sub Me_Close(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        If _VersionInfo Is Nothing OrElse Not _VersionInfo.Downloaded Then Exit Sub
        If _PendingInstall Then _VersionInfo.Install(True)
    End Sub

    ''' <summary>
    ''' Shared by the close button and the Ignore link; it leaves _PendingInstall as it is, so an
    ''' earlier "install later" still installs on dispose.
    ''' </summary>
    Private Sub NewVersionCloseBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewVersionCloseBtn.Click, UpdateIgnoreLlbl.LinkClicked
        NewVersionTlyt.Visible = False
    End Sub

    ''' <summary>
    ''' Clearing the flag is the only way shown to undo a pending install, so Me_Close will skip the
    ''' install.
    ''' </summary>
    Private Sub UpdateCancelLlbl_Click(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles UpdateCancelLlbl.LinkClicked
        _PendingInstall = False
        NewVersionTlyt.Visible = False
    End Sub

    ''' <summary>
    ''' A null or empty text hides the label instead of showing a blank line.
    ''' </summary>
    Private Sub SetUpdateDetails(ByVal text As String)
        UpdateDetailsLbl.Visible = Not String.IsNullOrEmpty(text)
        UpdateDetailsLbl.Text = text
    End Sub

    ''' <summary>
    ''' Each SetUpdateButtons* method assigns all ten banner controls (what's new, four primary
    ''' links, the separator and four secondary links); a new link must be added to every one of
    ''' them, or it keeps whatever the previous state left.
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
    End Sub

    ''' <summary>
    ''' New version found: offers the what's new page, a background download and the auto-install
    ''' setup, but no install yet.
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
    End Sub

    ''' <summary>
    ''' Version check failed: only retry and ignore are offered, and what's new is hidden because no
    ''' version info is assumed.
    ''' </summary>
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
    End Sub

    ''' <summary>
    ''' An install is already pending: Install Now and Cancel are shown, and Install Later is hidden
    ''' because it would only set the flag that is already set.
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
    End Sub

    ''' <summary>
    ''' Download finished for a manual install: the user can install now or defer to dispose time.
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
    End Sub

    ''' <summary>
    ''' Same as the manual case, plus Ignore, which hides the banner without touching
    ''' _PendingInstall.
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
    End Sub

    ''' <summary>
    ''' Download failed: retry the download or ignore; install links stay hidden since nothing is
    ''' downloaded.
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
    End Sub

    Private Sub setUpdatePictureNone()
        UpdatePB.Visible = False
    End Sub

    ''' <summary>
    ''' The picture helpers set Visible together with Image, so the box is never shown with a stale
    ''' image from another state.
    ''' </summary>
    Private Sub SetUpdatePictureHappy()
        UpdatePB.Visible = True
        UpdatePB.Image = My.Resources.NewRelease
    End Sub

    Private Sub SetUpdatePictureSad()
        UpdatePB.Visible = True
        UpdatePB.Image = My.Resources.UpdateCheckError
    End Sub

    ''' <summary>
    ''' A missing _VersionInfo silently does nothing; any failure of Process.Start on the URL shows
    ''' a fixed message without the exception text.
    ''' </summary>
    Private Sub WhatsNewLlbl_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles WhatsNewLlbl.LinkClicked
        Try
            If _VersionInfo IsNot Nothing Then Process.Start(_VersionInfo.Whatsnewurl)
        Catch ex As Exception
            MessageBox.Show("The what's new page could not be reached.", "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "UI"
    ''' <summary>
    ''' Auto refresh is suspended while the modal dialog is open, and the Finally block resumes it
    ''' even on error. The setting is multiplied by 1000 before being passed, so a setting of 30
    ''' gives 30000. ShowEmptyMatchWarning runs only if the dialog closed without throwing.
    ''' </summary>
    Private Sub OptionBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionsBtn.Click
        Try
            _Controller.SuspendAutoRefresh()
            Using uf As New OptionsUF(_Controller)
                uf.ShowDialog()
            End Using
            ShowEmptyMatchWarning()
        Catch ex As Exception
            MessageBox.Show("Option definition error: " & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            _Controller.ResumeAutoRefresh(My.Settings.AUTO_REFRESH_TIMER * 1000)
        End Try
    End Sub

    Private Sub MainDGV_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles MainDGV.CellMouseClick
        ' Only right-clicks on data cells open the menu; header clicks and other buttons are
        ' ignored.
        If e.Button <> MouseButtons.Right OrElse MainDGV.IsClickedCellHeader Then Exit Sub
        ' AndAlso short-circuits, so the licence and column checks run only when the clicked row
        ' is part of the selection; editing is offered only when all three conditions hold.
        Dim canModify As Boolean = MainDGV.ClickedRow.Selected AndAlso LicenceHolder.Singleton.IsValidAuthor(False) AndAlso CanEditClickedColumnForSelection(False)
        ChangeValueMI.Enabled = canModify
        EditSequenceMI.Enabled = canModify
        ' Inspecting items makes sense only for a pivoted view, so the entry is hidden for plain
        ' views and when no view is active.
        InspectItemsMI.Visible = _Controller.ActiveView IsNot Nothing AndAlso _Controller.ActiveView.IsPivoted
        GridCM.Show(MousePosition.X, MousePosition.Y)
    End Sub
    ''' <summary>
    ''' The formula entry is shown only when the column at _HeaderFilteringColumn has a non-blank
    ''' expression; this assumes ActiveView is set and that the index was stored before the header
    ''' menu opens.
    ''' </summary>
    Private Sub HeaderCM_Opening(sender As Object, e As CancelEventArgs) Handles HeaderCM.Opening
        ColumnFormulaMI.Visible = Not String.IsNullOrWhiteSpace(_Controller.ActiveView.Columns(_HeaderFilteringColumn).Expression)
    End Sub

    Private Sub ShowTreeBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Each click toggles the tree panel, so two clicks restore the original layout.
        SourceTreeSC.Panel1Collapsed = Not SourceTreeSC.Panel1Collapsed
    End Sub

    Private Sub ShowBoardsBtn_Click(sender As Object, e As EventArgs)
        SourceTreeSC.Panel2Collapsed = Not SourceTreeSC.Panel2Collapsed
    End Sub
#End Region

#Region "Action Grid Menu"
    ''' <summary>
    ''' The view is refreshed with the Definition reason only when the dialog returns OK; cancelling
    ''' leaves the view untouched.
    ''' </summary>
    Private Sub PivotMi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PivotMi.Click
        Try
            Using uf As New PivotConfigurationUF(_Controller.ActiveView)
                If uf.ShowDialog() = DialogResult.OK Then _Controller.ActiveView.Refresh(RefreshReason.Definition)
            End Using
        Catch ex As Exception
            MessageBox.Show("The pivot cannot be configured." & vbCrLf & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub InspectItemsMI_Click(sender As Object, e As EventArgs) Handles InspectItemsMI.Click
        Try
            'Find the column name of the column below the clicked that is a pivot
            Dim currentColumn = _Controller.ActiveView.Columns(MainDGV.ClickedColumn.DataPropertyName)
            ' The grid column is mapped to the view column through DataPropertyName, so this works
            ' even when the header text differs from the column name.
            Dim clickedColumnName = currentColumn.ColumnName
            Dim baseColumnName = _Controller.ActiveView.GetBaseColumnName(clickedColumnName)

            'Build items from the rows of the selected cells, they are reversed so that the original order is kept after copy on the SampleDataForm.
            Dim selectedRows = MainDGV.SelectedRows.Cast(Of Object).Select(Function(r) CType(r, DataGridViewRow))
            ' The DirectCast assumes the grid is bound to DataRowView items; any other row type
            ' throws and is reported by the Catch below.
            Dim clickedRows = selectedRows.Select(Function(r) DirectCast(r.DataBoundItem, DataRowView).Row).Reverse.ToArray()
            ' The view maps the pivoted rows back to their source rows for the clicked column; if
            ' none come back, CopyToDataTable throws on the empty sequence and the error message
            ' is shown.
            Dim sourceRows = _Controller.ActiveView.GetBaseRows(clickedRows, clickedColumnName)
            Using uf As New SampleDataUF(sourceRows.CopyToDataTable)
                uf.Text = currentColumn.ColumnName & " - " & "Pivoted Records"
                ' Only the base column is marked as a feature column, which ties the sample window
                ' to the column the pivot was built from.
                uf.SetFeatureColumns(New String() {baseColumnName})
                uf.ShowDialog()
            End Using
        Catch ex As Exception
            MessageBox.Show("The source items cannot be loaded." & vbCrLf & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Context Help"
    Private Sub Control_HelpRequested(ByVal sender As Object, ByVal helpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Select Case True takes the first true case in order, so an open context menu wins over a
        ' focused search box, and both win over the warning panels; an empty topic is passed when
        ' nothing matches.
        Select Case True
            Case GridCM.Visible, HeaderCM.Visible
                HelpMap.HelpMe(Me, "GridContextMenus.html")
            Case _
                    ActionNewMI.DropDown.Visible, _
                    ActionDeleteMI.DropDown.Visible, _
                    ActionOtherMI.Visible
                HelpMap.HelpMe(Me, "Actions.html")
            Case QuickSearchTB.Focused
                HelpMap.HelpMe(Me, "SearchandFilter.html")
            Case MatchWarningPnl.Visible
                HelpMap.HelpMe(Me, "Couplingthe3DwiththeData.html")
            Case TriggerErrorWarningPnl.Visible
                HelpMap.HelpMe(Me, "Triggers.html")
            Case Else
                HelpMap.HelpMe(Me, "")
        End Select
    End Sub

    Private Sub DispatcherControl_HelpLinkClick(sender As Object, e As EventArgs) Handles IdMatchHelpLbl.LinkClicked
        HelpMap.HelpMe(Me, "Couplingthe3DwiththeData.html")
    End Sub

    Private Sub TriggerHelpLlbl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles TriggerHelpLlbl.LinkClicked
        HelpMap.HelpMe(Me, "Triggers.html")
    End Sub

    Private Sub HelpBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpMI.Click
        HelpMap.HelpMe(Me, "")
    End Sub

    Private Sub AboutMI_Click(sender As Object, e As EventArgs) Handles AboutMI.Click
        Using uf As New AboutUF(_Controller.Viewer)
            uf.ShowDialog()
        End Using
    End Sub

    Private Sub JumpStartLlbl_Click(sender As Object, e As EventArgs) Handles JumpStartLlbl.Click
        HelpMap.HelpMe(Me, "WalkthroughDalbeTra101.html")
    End Sub
#End Region

#Region "Clipboard"
    Private Sub CopyValueMI_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles CopyOptionsMI.DropDownItemClicked
        ' The flag is True only when the "with headers" toggle was clicked, so the closing handler
        ' can keep the menu open for a second choice.
        _CancelCopyMenuClosing = e.ClickedItem Is WithHeadersMI
    End Sub
    Private Sub CopyValueMI_DropDownItemClosing(sender As Object, e As ToolStripDropDownClosingEventArgs)
        ' The close is cancelled only when it is caused by that item click; the flag is reset on
        ' every closing so at most one close is held back per click.
        If e.CloseReason = ToolStripDropDownCloseReason.ItemClicked AndAlso _CancelCopyMenuClosing Then e.Cancel = True
        _CancelCopyMenuClosing = False
    End Sub

    ''' <summary>
    ''' Copies just the clicked cell's value and ignores the header option.
    ''' </summary>
    Private Sub CopyValueQuickMI_Click(sender As Object, e As EventArgs) Handles CopyValueQuickMI.Click
        Try
            If MainDGV.IsClickedCellHeader Then Exit Sub
            Dim text As String = ConvertUtils.ValueOrDefault(Of String)(MainDGV.ClickedCell.Value, "")
            'value is null then no way to clear clipboard
            If Not String.IsNullOrEmpty(text) Then
                Clipboard.SetText(text)
            Else
                Clipboard.Clear()
            End If
        Catch ex As Exception
            MessageBox.Show("Value cannot be copied: " & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CopyValueMI_Click(sender As Object, e As EventArgs) Handles CopyValueMI.Click
        Try
            If MainDGV.IsClickedCellHeader Then Exit Sub
            Dim text As String = ConvertUtils.ValueOrDefault(Of String)(MainDGV.ClickedCell.Value, "")
            ' With headers the result is two lines, header then value; e.g. header "Name" and
            ' empty value give "Name" plus a line break, which is not empty and is copied.
            If WithHeadersMI.Checked Then text = MainDGV.ClickedColumn.HeaderText & vbCrLf & text

            'value is null then no way to clear clipboard
            If Not String.IsNullOrEmpty(text) Then
                Clipboard.SetText(text)
            Else
                Clipboard.Clear()
            End If
        Catch ex As Exception
            MessageBox.Show("Value cannot be copied: " & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CopyRowValueMI_Click(sender As Object, e As EventArgs) Handles CopyRowValueMI.Click
        Try
            If MainDGV.IsClickedCellHeader Then Exit Sub
            'the value is escaped so that separator TAB and NewLine cannot be inserted in values, this would bread reading cells on paste
            'when cells are empty then the value is empty
            Dim text As String = GetVisibleCellsValues(MainDGV.ClickedRow)
            ' The header line uses the same visible-column order as the values, so pasted columns
            ' line up under their headers.
            If WithHeadersMI.Checked Then text = GetVisibleHeadersNames(MainDGV) & vbCrLf & text

            'value is null then no way to clear clipboard
            If Not String.IsNullOrEmpty(text) Then
                Clipboard.SetText(text)
            Else
                Clipboard.Clear()
            End If
        Catch ex As Exception
            MessageBox.Show("Row cannot be copied: " & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>Copy all selected rows in the clipboard.</summary>
    Private Sub CopySelectedRowsValuesMI_Click(sender As Object, e As EventArgs) Handles CopySelectedRowsValuesMI.Click
        ' Zero selected rows exits without touching the clipboard, while selected rows that are
        ' all hidden give empty text and clear it, or copy just the header line when headers are
        ' on.
        Try
            'selected rows have already passed the filter
            'the rows are reversed because the selection is sorted on selection order and not insert order
            'values are escaped so that separators TAB and NewLine cannot be inserted in values, this would break reading cells on paste
            'when cells are empty then the value is empty

            If MainDGV.SelectedRows.Count <= 0 Then Exit Sub
            Dim rows = MainDGV.SelectedRows.Cast(Of Object).Select(Function(r) CType(r, DataGridViewRow)).Where(Function(r) r.Visible).
                Select(Function(r) GetVisibleCellsValues(r)).Reverse.ToArray()
            Dim text As String = String.Join(vbCrLf, rows)
            If WithHeadersMI.Checked Then text = GetVisibleHeadersNames(MainDGV) & vbCrLf & text

            'value is null then no way to clear clipboard
            If Not String.IsNullOrEmpty(text) Then
                Clipboard.SetText(text)
            Else
                Clipboard.Clear()
            End If
        Catch ex As Exception
            MessageBox.Show("Rows cannot be copied: " & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>Copy all rows in the clipboard.</summary>
    Private Sub CopyAllValuesMI_Click(sender As Object, e As EventArgs) Handles CopyAllValuesMI.Click
        Try
            'values are escaped so that separators TAB and NewLine cannot be inserted in values, this would break reading cells on paste
            'when cells are empty then the value is empty

            If MainDGV.Rows.Count <= 0 Then Exit Sub
            ' Unlike the selected-rows copy, rows keep grid order and are not reversed; hidden
            ' rows are skipped so the copy matches what is filtered on screen.
            Dim rows = MainDGV.Rows.Cast(Of Object).Select(Function(r) CType(r, DataGridViewRow)).Where(Function(r) r.Visible).
                Select(Function(r) GetVisibleCellsValues(r)).ToArray()
            Dim text As String = String.Join(vbCrLf, rows)
            If WithHeadersMI.Checked Then text = GetVisibleHeadersNames(MainDGV) & vbCrLf & text

            'value is null then no way to clear clipboard
            If Not String.IsNullOrEmpty(text) Then
                Clipboard.SetText(text)
            Else
                Clipboard.Clear()
            End If
        Catch ex As Exception
            MessageBox.Show("Rows cannot be copied: " & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Cells are sorted by their column's DisplayIndex, not by index, so the output follows the
    ''' order the user sees after moving columns; e.g. visible cells "a" and a value holding a tab
    ''' give a, a tab, then the quoted value.
    ''' </summary>
    Private Function GetVisibleCellsValues(r As DataGridViewRow) As String
        'when cells are empty then the value is empty
        Dim row = r.Cells.Cast(Of Object).Select(Function(c) CType(c, DataGridViewCell)).OrderBy(Function(c) c.OwningColumn.DisplayIndex).
        Where(Function(c) c.Visible).Select(Function(c) EscapeGridCellValue(c.Value)).ToArray()
        Return String.Join(vbTab, row)
    End Function

    Private Function GetVisibleHeadersNames(grid As DataGridView) As String
        ' Uses the same DisplayIndex sort and visibility filter as GetVisibleCellsValues; changing
        ' one without the other would shift headers against values.
        Dim row = grid.Columns.Cast(Of Object).Select(Function(c) CType(c, DataGridViewColumn)).OrderBy(Function(c) c.DisplayIndex).
        Where(Function(c) c.Visible).Select(Function(c) EscapeGridCellValue(c.HeaderText)).ToArray()
        Return String.Join(vbTab, row)
    End Function

    ''' <summary>
    ''' Null and DBNull become empty strings. A value holding a tab or a line break is wrapped in
    ''' double quotes with inner quotes doubled, e.g. He said "hi", a line feed, then ok becomes "He
    ''' said ""hi"", a line feed, then ok", closing quote; values without those separators are
    ''' returned unchanged, even when they contain quotes.
    ''' </summary>
    Private Function EscapeGridCellValue(value As Object) As String
        'empty cells
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Dim str As String = value.ToString()
        'str might contains vbCrLf and vbTab...
        If New String() {vbTab, vbCrLf, vbLf, vbCr}.Any(Function(s) str.Contains(s)) Then
            Return String.Format("""{0}""", str.Replace("""", """"""))
        Else
            Return str
        End If

    End Function
#End Region

    Private Sub UpdateStatusGrid(sender As Object, e As EventArgs) Handles MainDGV.SelectionChanged
        Exit Sub

    End Sub

End Class
End Namespace
