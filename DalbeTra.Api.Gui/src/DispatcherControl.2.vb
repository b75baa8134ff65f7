' Connects a controller to this user control and keeps the control's toolbar, menus, status strip
' and warning panels in step with it. SetController must run before the other handlers, since
' nearly all of them read _Controller. Controller events drive the grid: ViewActivated rebinds it,
' ActiveViewRefreshing saves grid and filter state and then unbinds it, and ActiveViewRefreshed
' rebinds it and restores that state. Each path finishes by recomputing the status labels. Licence
' actions re-run the licence checks, which decide which controls are enabled and which status
' messages are shown.
Imports IxleRel.Api
Imports DalbeTra.Api

Namespace DalbeTra.Api.Gui
Partial Public Class DispatcherControl
    Inherits System.Windows.Forms.UserControl

#Region "Licence"

    ''' <summary>
    ''' When raised off the UI thread, the same message is shown through Invoke. Invoke is
    ''' synchronous, so the raising thread waits until the user closes the box. TotalMinutes is a
    ''' Double with default formatting, so 4.5 minutes shows as "4.5".
    ''' </summary>
    Private Sub LicenceExpiringWarning(sender As Object, e As IxleRel.Api.LicenceExpiringEventArgs)
        If InvokeRequired Then
            Invoke(Sub()
                       Dim msg As String = "Your licence is no longer available, if DalbeTra cannot restore the licence it will be disabled in {0} minutes (roughly)." & _
                       Constants.mnl(2) & "It is recommended that you save your hard work to avoid loosing anyting."
                       MessageBox.Show(String.Format(msg, e.timeleft.TotalMinutes), "Oops, No more Licence...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                   End Sub)
        Else
            Dim msg As String = "Your licence is no longer available, if DalbeTra cannot restore the licence it will be disabled in {0} minutes (roughly)." & _
                       Constants.mnl(2) & "It is recommended that you save your hard work to avoid loosing anyting."
            MessageBox.Show(String.Format(msg, e.timeleft.TotalMinutes), "Oops, No more Licence...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' One handler serves the status strip label, the button and both links. Finally runs whether
    ''' the dialog closed normally or threw, so licensed controls, status messages and the grid are
    ''' always re-evaluated. If there is no active view, BindView only clears the grid.
    ''' </summary>
    Private Sub LicenseBtn_Click(sender As Object, e As EventArgs) Handles MainSS.PrimaryLabelClick, LicenceBtn.Click, ManageLicenseLlbl.Click, CheckLicenceLbl.LinkClicked
        Try
            ' Using disposes the form once the modal dialog returns.
            Using licenceForm As New LicenceInfoUF()
                licenceForm.ShowDialog()
            End Using
        Catch ex As Exception
            MessageBox.Show("License error:" & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            'We assume that the licence has been altered, so enable or disable licensed features
            EnableLicensedControls()
            UpdateLicenseStatus()
            UpdateMainStatus()
            BindView(_Controller.ActiveView)
        End Try
    End Sub

#End Region

#Region "Controller Bindings"

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below attach when this field is assigned and
    ''' detach from the previous controller when it is replaced.
    ''' </summary>
    Private WithEvents _Controller As DalbeTraController

    ''' <summary>
    ''' The field is assigned first, so event wiring and the tree's controller reference exist
    ''' before any binding reads controller state. The control is passed as SynchronizingObject, the
    ''' usual way components with that property raise events on a control's UI thread.
    ''' </summary>
    Private Sub SetController(controller As DalbeTraController)
        _Controller = controller
        _Controller.SynchronizingObject = Me
        SourceManagerTvw.SetController(_Controller)

        'Bind container states to controller's states
        BindControllerGeneralStates()
        BindControllerViewerStates()
        BindControllerDataStates()
    End Sub

    Private Sub BindControllerGeneralStates()
        ' Clearing first lets SetController run again without adding a second "Enabled" binding to
        ' the same control property, which Windows Forms rejects.
        OptionsBtn.DataBindings.Clear()
        ' Each control gets its current value before binding, so it starts correct even before the
        ' first PropertyChanged arrives.
        OptionsBtn.Enabled = _Controller.HasView
        'Enable button only if there is an active view (there's something to configure, at least for the view, above all for viewers)
        GuiUtils.Bind(OptionsBtn, "Enabled", _Controller, "HasView", DataSourceUpdateMode.Never, ControlUpdateMode.OnPropertyChanged)

        IdMatchBtn.DataBindings.Clear()
        IdMatchBtn.Enabled = _Controller.HasView
        IdMatchBtn.BindAdmin("Enabled", _Controller, "HasView", DataSourceUpdateMode.Never, ControlUpdateMode.OnPropertyChanged)
    End Sub

    ''' <summary>
    ''' Each group of viewer-specific controls is shown or hidden by its own flag (selection, match,
    ''' appearances, reframe). A viewer that sets several flags shows several groups. Bindings are
    ''' added only for the groups that apply.
    ''' </summary>
    Private Sub BindControllerViewerStates()
        ViewerStatusLbl.Visible = _Controller.IsSelectionViewer
        If _Controller.IsSelectionViewer Then
            Dim format As String = "{0} Selected in 3D"
            ' With SelectionCount 3, the label reads "3 Selected in 3D". The BindingTextFormat
            ' below reuses the same format string on later updates.
            ViewerStatusLbl.Text = String.Format(format, _Controller.SelectionViewer.SelectionCount)
            ViewerStatusLbl.DataBindings.Add(New BindingTextFormat("Text", _Controller.SelectionViewer, "SelectionCount", DataSourceUpdateMode.Never, 0, format))
        End If

        SelectSameMI.Visible = _Controller.IsMatchViewer
        Select3DBtn.Visible = _Controller.IsMatchViewer
        FilterOrphansBtn.Visible = _Controller.IsMatchViewer
        Trigger3DCbx.Visible = _Controller.IsMatchViewer
        TriggerGridCbx.Visible = _Controller.IsMatchViewer
        IdMatchBtn.Visible = _Controller.IsMatchViewer

        ' These checkboxes write to application settings as soon as they change, and they read
        ' back from them. They stay disabled until the active view has loaded its data.
        If _Controller.IsMatchViewer Then
            'OnPropertyChanged required, DataSourceUpdateMode is effectivly changing to OnPropertyChanged after the first use
            Trigger3DCbx.Checked = My.MySettings.Default.TRIG_FILTER_GRID
            GuiUtils.Bind(Trigger3DCbx, "Checked", My.MySettings.Default, "TRIG_FILTER_GRID", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
            Trigger3DCbx.Enabled = _Controller.IsActiveViewLoaded
            GuiUtils.Bind(Trigger3DCbx, "Enabled", _Controller, "IsActiveViewLoaded", DataSourceUpdateMode.Never, ControlUpdateMode.OnPropertyChanged)

            'OnPropertyChanged required, DataSourceUpdateMode is effectivly changing to OnPropertyChanged after the first use
            TriggerGridCbx.Checked = My.MySettings.Default.TRIG_SELECT_3D
            GuiUtils.Bind(TriggerGridCbx, "Checked", My.MySettings.Default, "TRIG_SELECT_3D", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
            TriggerGridCbx.Enabled = _Controller.IsActiveViewLoaded
            GuiUtils.Bind(TriggerGridCbx, "Enabled", _Controller, "IsActiveViewLoaded", DataSourceUpdateMode.Never, ControlUpdateMode.OnPropertyChanged)
        End If

        IsolateBtn.Visible = _Controller.IsAppearancesViewer
        UnhideAllBtn.Visible = _Controller.IsAppearancesViewer
        FadeUnselectedBtn.Visible = _Controller.IsAppearancesViewer
        ResetAppearancesBtn.Visible = _Controller.IsAppearancesViewer
        ResetAllBtn.Visible = _Controller.IsAppearancesViewer
        AppearanceSeparator.Visible = _Controller.IsAppearancesViewer
        ColorFilterBtn.Visible = _Controller.IsAppearancesViewer
        NewColorFilterHeaderMI.Visible = _Controller.IsAppearancesViewer
        ColourFilterSeparatorMI.Visible = _Controller.IsAppearancesViewer
        ' Isolate and Fade depend on there being a selection, so they follow
        ' CanChangeSelectionAppearance. The reset and unhide buttons follow CanChangeAppearances.
        ' The handler subscription below relies on Viewer being a DalbeTraAppearancesViewer
        ' whenever IsAppearancesViewer is true.
        If _Controller.IsAppearancesViewer Then
            'Bind to the activeview 3D enabled states
            IsolateBtn.Enabled = _Controller.AppearanceViewer.CanChangeSelectionAppearance
            GuiUtils.Bind(IsolateBtn, "Enabled", _Controller.AppearanceViewer, "CanChangeSelectionAppearance", DataSourceUpdateMode.Never, ControlUpdateMode.OnPropertyChanged)
            FadeUnselectedBtn.Enabled = _Controller.AppearanceViewer.CanChangeSelectionAppearance
            GuiUtils.Bind(FadeUnselectedBtn, "Enabled", _Controller.AppearanceViewer, "CanChangeSelectionAppearance", DataSourceUpdateMode.Never, ControlUpdateMode.OnPropertyChanged)
            UnhideAllBtn.Enabled = _Controller.AppearanceViewer.CanChangeAppearances
            GuiUtils.Bind(UnhideAllBtn, "Enabled", _Controller.AppearanceViewer, "CanChangeAppearances", DataSourceUpdateMode.Never, ControlUpdateMode.OnPropertyChanged)
            ResetAppearancesBtn.Enabled = _Controller.AppearanceViewer.CanChangeAppearances
            GuiUtils.Bind(ResetAppearancesBtn, "Enabled", _Controller.AppearanceViewer, "CanChangeAppearances", DataSourceUpdateMode.Never, ControlUpdateMode.OnPropertyChanged)
            ResetAllBtn.Enabled = _Controller.AppearanceViewer.CanChangeAppearances
            GuiUtils.Bind(ResetAllBtn, "Enabled", _Controller.AppearanceViewer, "CanChangeAppearances", DataSourceUpdateMode.Never, ControlUpdateMode.OnPropertyChanged)

            'Create new custom menu and bindings
            AddHandler CType(_Controller.Viewer, DalbeTraAppearancesViewer).ColorFilterApplied, AddressOf Viewer_ColorFilterApplied
        End If

        ' Reframe uses the same two-way settings binding as the match triggers. It does not depend
        ' on data being loaded.
        TriggerReframeCbx.Visible = _Controller.IsReframeViewer
        If _Controller.IsReframeViewer Then
            TriggerReframeCbx.Checked = My.MySettings.Default.TRIG_REFRAME_3D
            GuiUtils.Bind(TriggerReframeCbx, "Checked", My.MySettings.Default, "TRIG_REFRAME_3D", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        End If
    End Sub

    ''' <summary>
    ''' Search, selection, orphan filter, colour filter and transfer all need loaded rows, so they
    ''' follow IsActiveViewLoaded rather than HasView.
    ''' </summary>
    Private Sub BindControllerDataStates()

        'Reset all data related bindings
        Dim isViewLoaded As Boolean = _Controller.IsActiveViewLoaded
        QuickSearchTB.Enabled = isViewLoaded
        GuiUtils.Bind(QuickSearchTB, "Enabled", _Controller, "IsActiveViewLoaded", DataSourceUpdateMode.Never, ControlUpdateMode.OnPropertyChanged)
        QuickSearchBtn.Enabled = isViewLoaded
        GuiUtils.Bind(QuickSearchBtn, "Enabled", _Controller, "IsActiveViewLoaded", DataSourceUpdateMode.Never, ControlUpdateMode.OnPropertyChanged)
        Select3DBtn.Enabled = isViewLoaded
        GuiUtils.Bind(Select3DBtn, "Enabled", _Controller, "IsActiveViewLoaded", DataSourceUpdateMode.Never, ControlUpdateMode.OnPropertyChanged)
        FilterOrphansBtn.Enabled = isViewLoaded
        GuiUtils.Bind(FilterOrphansBtn, "Enabled", _Controller, "IsActiveViewLoaded", DataSourceUpdateMode.Never, ControlUpdateMode.OnPropertyChanged)
        ColorFilterBtn.Enabled = isViewLoaded
        GuiUtils.Bind(ColorFilterBtn, "Enabled", _Controller, "IsActiveViewLoaded", DataSourceUpdateMode.Never, ControlUpdateMode.OnPropertyChanged)

        'This cannot be binded to a DataSourceUpdateMode.OnPropertyChanged as the list
        TransferBtn.Enabled = isViewLoaded
        GuiUtils.Bind(TransferBtn, "Enabled", _Controller, "IsActiveViewLoaded", DataSourceUpdateMode.Never, ControlUpdateMode.OnPropertyChanged)

        ' Refresh follows HasView, not IsActiveViewLoaded, because TryRefreshActiveView can
        ' activate the first view when none is active. The button must therefore be usable before
        ' any data has loaded.
        RefreshActiveViewBtn.Enabled = _Controller.HasView
        GuiUtils.Bind(RefreshActiveViewBtn, "Enabled", _Controller, "HasView", DataSourceUpdateMode.Never, ControlUpdateMode.OnPropertyChanged)
    End Sub
#End Region

#Region "Main UI"

    ''' <summary>
    ''' Collapses or restores the left panel of the split container on each click.
    ''' </summary>
    Private Sub ToggleSourcesManager(ByVal sender As Object, ByVal e As System.EventArgs) Handles SourceManagerBtn.Click
        MainSC.Panel1Collapsed = Not MainSC.Panel1Collapsed
    End Sub

    ''' <summary>
    ''' The jump-start link is hidden first. Without a valid viewer licence the method stops there,
    ''' so the messages from UpdateLicenseStatus stay in place. Otherwise an active view shows its
    ''' data path. With no active view, the hint moves through the setup steps: no sources, then
    ''' sources but no view, then views but none active. The link appears only for the first two
    ''' steps.
    ''' </summary>
    Private Sub UpdateMainStatus()
        JumpStartLlbl.Visible = False
        If Not LicenceHolder.Singleton.IsValidViewer(False) Then Return
        ManageLicenseLlbl.Visible = False

        If _Controller.ActiveView IsNot Nothing Then
            MainSS.SetMoodMessage(_Controller.ActiveDataPath, Mood.DaytoDay)
        Else
            'No active view
            Dim msg As String
            If Not _Controller.HasSources() Then
                msg = "Getting Started? Add a Data Source to the Tree or import an existing configuration file."
                JumpStartLlbl.Visible = True
            ElseIf Not _Controller.HasView Then
                msg = "Almost there, add a View to one of the Sources in the Tree."
                JumpStartLlbl.Visible = True
            Else
                msg = "Looking for data? Activate a View or Layout form the Tree"
                JumpStartLlbl.Visible = False
            End If
            MainSS.SetMoodMessage(msg, Mood.DidYouKnow)
        End If

    End Sub

    ''' <summary>
    ''' Only the ActiveDataPath property triggers a refresh; other property changes on the
    ''' controller are ignored.
    ''' </summary>
    Private Sub Controller_DataPathChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs)
        If e.PropertyName = "ActiveDataPath" Then UpdateMainStatus()
    End Sub

    ''' <summary>
    ''' Initial sources loaded
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub controller_Changed(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs)
        ' Any list change recomputes the guidance message, so the setup hints advance as sources
        ' and views are added.
        UpdateMainStatus()
    End Sub

    ''' <summary>
    ''' A pending change notification overrides the refresh summary and is drawn in orange-red.
    ''' Otherwise the summary uses day without leading zero, two-digit month and 24-hour time, with
    ''' "/" as the culture's date separator. With 120 records the text ends in ", 120 items; ". Each
    ''' status segment ends with ";".
    ''' </summary>
    Private Sub UpdateStatusData()
        If _Controller.ActiveView IsNot Nothing Then
            'Update and show the items count
            If _Controller.ActiveView.HasChangesNotifications() Then
                DataStatusLbl.Text = "Changes detected on the data source;"
                DataStatusLbl.ForeColor = Color.OrangeRed
            Else
                DataStatusLbl.ForeColor = SystemColors.ControlDarkDark
                DataStatusLbl.Text = String.Format("Refreshed {0:d/MM HH:mm:ss}, {1} items; ", _Controller.ActiveView.RefreshDate, _Controller.ActiveView.RecordsCount)
            End If
        Else
            DataStatusLbl.Text = "<No Data>;"
        End If
    End Sub

    ''' <summary>
    ''' A non-empty RowFilter on the underlying DataView counts as filtered. The count comes from
    ''' the grid's rows after filtering, so 42 visible rows reads "42 Filtered;". The button is
    ''' enabled only then, with an image, so it can reset the filters.
    ''' </summary>
    Private Sub UpdateStatusFilter()
        If _Controller.ActiveView IsNot Nothing Then
            FilterStatusBtn.Visible = True
            'Update and show the items count
            If _Controller.ActiveView.View.RowFilter <> "" Then
                FilterStatusBtn.Text = String.Format("{0} Filtered;", MainDGV.Rows.Count)
                FilterStatusBtn.Enabled = True
                FilterStatusBtn.ToolTipText = "Reset all filters"
                FilterStatusBtn.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
            Else
                FilterStatusBtn.Text = "Showing all;"
                FilterStatusBtn.Enabled = False
                FilterStatusBtn.ToolTipText = "No active filter"
                FilterStatusBtn.DisplayStyle = ToolStripItemDisplayStyle.Text
            End If
        Else
            FilterStatusBtn.Visible = False
            FilterStatusBtn.Text = "<No Data>;"
        End If

    End Sub

    ''' <summary>
    ''' Runs on every grid selection change and after each view change. SelectedRows counts only
    ''' fully selected rows, so a selection of individual cells reports 0.
    ''' </summary>
    Private Sub UpdateStatusGrid() Handles MainDGV.SelectionChanged
        If _Controller.ActiveView IsNot Nothing Then
            GridStatusLbl.Visible = True
            'Update and show the selection info
            GridStatusLbl.Text = String.Format("{0} Selected;", MainDGV.SelectedRows.Count)
        Else
            GridStatusLbl.Visible = False
            GridStatusLbl.Text = "<No Data>;"
        End If

    End Sub

    ''' <summary>
    ''' The manage link starts hidden and is shown only when no valid viewer licence exists. The
    ''' expiry panel is shown only when a licence exists and 1 to 9 whole days remain. For example,
    ''' 3 days gives "Your licence expires in 3 day(s)", while 0, negative values or 10 and more
    ''' hide the panel. The label text is set even when the panel is hidden.
    ''' </summary>
    Private Sub UpdateLicenseStatus()
        ManageLicenseLlbl.Visible = False

        If LicenceHolder.Singleton.IsValidViewer(False) Then
            'Licence 
            MainSS.SetPrimaryMessage(String.Format("{0} ({1})", LicenceHolder.Singleton.LicensedUser, LicenceHolder.Singleton.LicenceLevel.ToString))
        Else
            'No licence or IxleRel is gone.
            MainSS.SetMoodMessage("No valid license found. Go to Help > License for more information or", Mood.BadDay)
            MainSS.SetPrimaryMessage("NO LICENCE")
            ManageLicenseLlbl.Visible = True
        End If
        'Licence Expiring
        Dim daysToGo As Long = DateDiff(DateInterval.Day, Today, LicenceHolder.Singleton.ExpiryDate)
        LicenceWarningPnl.Visible = LicenceHolder.Singleton.HasLicence() AndAlso (daysToGo > 0 AndAlso daysToGo < 10)
        LicneceExpiryWarningLbl.Text = String.Format("Your licence expires in {0} day(s)", daysToGo)

    End Sub

    ''' <summary>
    ''' Opens the ordering page through the shell's default handler. Any failure, such as no
    ''' registered browser, is reported in a message box instead of being thrown.
    ''' </summary>
    Private Sub OrderLicenceLbl_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles OrderLicenceLbl.LinkClicked
        Try
            System.Diagnostics.Process.Start("http://licensing.example/home/?page_id=277")
        Catch ex As Exception
            MessageBox.Show("Help cannot be reached." & vbCrLf & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Hides the panel only until UpdateLicenseStatus next runs and decides again.
    ''' </summary>
    Private Sub CloseLicenceWarningLbl_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles CloseLicenceWarningLbl.LinkClicked
        LicenceWarningPnl.Visible = False
    End Sub


#Region "Empty Match Panel"

    ''' <summary>
    ''' Shows the IDApti Match Empty Warning Panel
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ShowEmptyMatchWarning() As Boolean
        ' The panel is shown only when all of these hold: the setting is on, the viewer does
        ' matching, the active view exists and has data, and the ID match is missing or inactive.
        ' The return value is the same flag applied to the panel's visibility.
        Dim displayPanel As Boolean = False
        If My.Settings.TRIG_DISPLAY_EMPTY_WARNING AndAlso _Controller.IsMatchViewer AndAlso _Controller.ActiveView IsNot Nothing AndAlso _Controller.ActiveView.HasData Then
            'check if id match is enabled
            Dim idm As IDMatch = _Controller.GetActiveIdMatch()
            If idm Is Nothing OrElse idm.IsInactive() Then
                displayPanel = True
            End If
        End If

        MatchWarningPnl.Visible = displayPanel
        Return displayPanel
    End Function

    Private Sub HideEmptyMatchWarning()
        ' Used both by the dismiss link and by ClearViewBindings, so the panel never outlives the
        ' view it was shown for.
        MatchWarningPnl.Hide()
    End Sub

    Private Sub IdMatchDismissLbl_Click(sender As Object, e As EventArgs) Handles IdMatchDismissLbl.LinkClicked
        HideEmptyMatchWarning()
    End Sub

    ''' <summary>
    ''' Only a Yes answer turns the setting off. After that, ShowEmptyMatchWarning keeps the panel
    ''' hidden on later bindings. No or any exception leaves the setting unchanged.
    ''' </summary>
    Private Sub IdMatchNoMoreWarningLlbl_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles IdMatchNoMoreWarningLlbl.LinkClicked
        Try
            Dim result As DialogResult = MessageBox.Show("Disable empty ID Match notifications?" & Constants.mnl(2) & _
                                                         "(This is revoking your right to complain that 'it doesn't work!' if you forget to setup the ID Match...)", _
                                                         "DalbeTra Confirmation", _
                                                         MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)

            If result = Windows.Forms.DialogResult.Yes Then
                My.Settings.TRIG_DISPLAY_EMPTY_WARNING = False
                HideEmptyMatchWarning()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Triggers Error"

    Private Sub ShowTriggerErrorWarning(message As String)
        ' Text is set before the panel is shown, so the panel never appears with an old message.
        TriggerErrorMessageLlbl.Text = message
        TriggerErrorWarningPnl.Visible = True
    End Sub

    Private Sub HideTriggerErrorWarning()
        TriggerErrorWarningPnl.Visible = False
    End Sub

    Private Sub TriggerDismissLlbl_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles TriggerDismissLlbl.LinkClicked
        HideTriggerErrorWarning()
    End Sub

#End Region

#End Region

#Region "DataSource UI Menu"

    ''' <summary>
    ''' Double-clicking the tree brings the grid back into view and makes it fill its container.
    ''' </summary>
    Private Sub SourceManagerTvw_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles SourceManagerTvw.MouseDoubleClick
        MainDGV.Show()
        MainDGV.Dock = DockStyle.Fill
    End Sub

    ''' <summary>
    ''' A WarningException is shown as a plain notice with an exclamation icon. Any other exception
    ''' is reported as a source creation error. In either case no source is added.
    ''' </summary>
    Private Sub AddSourceMI_Click(sender As Object, e As EventArgs) Handles AddDataSourceBtn.Click
        Try
            Dim newSource As SensDataSource = Utils.PickNewSourceAndConfigure(SensDataSourcesProvider.Provider)

            'Add new datasource to active view
            _Controller.AddSource(newSource, True, Nothing)

        Catch ex As System.ComponentModel.WarningException
            MessageBox.Show(ex.Message, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Catch ex As Exception
            MessageBox.Show("Source creation error: " & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Common Sources functions"

    ''' <summary>
    ''' The form receives the event arguments and is shown modally, so the code raising the event
    ''' continues only after the user closes the form.
    ''' </summary>
    Private Sub Controller_SourceAuthenticationRequired(sender As Object, e As SourceAuthenticationEventArgs)
        Using credentialsForm As New AuthenticationUF(e)
            credentialsForm.ShowDialog()
        End Using

    End Sub

#End Region

#Region "View Activation"
    ''' <summary>
    ''' Finally updates all three status segments even if binding fails, so the status strip matches
    ''' whatever state the grid is left in.
    ''' </summary>
    Private Sub Controller_ViewActivated(ByVal sender As Object, e As SensDataViewEventArgs) Handles _Controller.ViewActivated
        Try
            BindView(_Controller.ActiveView)
            ActivateRowFilterBuilder()
        Catch ex As Exception
            MessageBox.Show("View activation failed." & vbCrLf & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            UpdateStatusData()
            UpdateStatusFilter()
            UpdateStatusGrid()
        End Try
    End Sub

    ''' <summary>
    ''' Header layout is suspended before anything changes. The Try/Finally resumes it both on the
    ''' early Return for a Nothing view and on an exception. DataSource is set before Pivot and the
    ''' layout, so both apply to the new rows.
    ''' </summary>
    Private Sub BindView(view As SensDataView)
        Try
            'Disables any layout until finished
            DGVMultiLevelHeaders.SuspendHeadersLayout()

            'Resets bindings
            ClearViewBindings()
            If view Is Nothing Then Return
            'Apply new datasource
            MainDGV.DataSource = view.View
            MainDGV.Pivot = view.Pivot
            'Apply Layout
            ApplyLayoutToGrid(view.ActiveLayout)
            'Enables all the viewer features if any
            LoadActiveViewActionsInMenu()
            'Check empty match
            ShowEmptyMatchWarning()

        Finally
            'Re-enable layout sistem
            DGVMultiLevelHeaders.ResumeHeadersLayout(True)
        End Try
    End Sub

    ''' <summary>
    ''' DataSource is cleared first so the grid stops receiving list notifications from the old view
    ''' before anything else is torn down. The filter builder is dropped here and is recreated only
    ''' on view activation.
    ''' </summary>
    Private Sub ClearViewBindings()
        'Disabled notifications as filtered while data is disconnected
        MainDGV.DataSource = Nothing
        MainDGV.Pivot = Nothing
        _ActiveRowFilterBuilder = Nothing
        HideEmptyMatchWarning()
        ClearViewActionsMenu()
    End Sub

#End Region

#Region "View Refresh"

    Private Sub RefreshActiveViewBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RefreshActiveViewBtn.Click
        TryRefreshActiveView()
    End Sub

    ''' <summary>
    ''' F5 refreshes from the control itself, the tree or the grid.
    ''' </summary>
    Private Sub DispatcherControl_KeyUp(sender As Object, e As Windows.Forms.KeyEventArgs) Handles Me.KeyUp, SourceManagerTvw.KeyUp, MainDGV.KeyUp
        If e.KeyCode = Keys.F5 Then TryRefreshActiveView()
    End Sub

    ''' <summary>
    ''' Cases: with no view at all, nothing happens. With no active view, the first view is
    ''' activated. Otherwise the active view is refreshed. If that refresh leaves the controller
    ''' with no active view but the data did load, the view held in dataview is activated again.
    ''' Finally restores the cursor on every path, including the early Return.
    ''' </summary>
    Private Sub TryRefreshActiveView()
        Try
            If Not _Controller.HasView Then Return
            Cursor = Cursors.WaitCursor
            If _Controller.ActiveView Is Nothing Then
                'Activate if not active
                _Controller.SetActiveView(_Controller.GetFirstView(), RefreshReason.User)
            Else
                'Active sources
                Dim dataview As SensDataView = _Controller.ActiveView
                _Controller.ActiveView.Refresh(RefreshReason.User)
                'Activate if the view was succesful
                If _Controller.ActiveView Is Nothing AndAlso dataview.DataLoaded Then _Controller.SetActiveView(dataview, RefreshReason.User)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Grid and filter state are saved before BindView(Nothing), because unbinding discards the
    ''' filter builder and the grid's data. Failures while saving are ignored so that the unbinding
    ''' still happens.
    ''' </summary>
    Private Sub Controller_ActiveViewRefreshing(ByVal sender As Object, e As SensDataViewEventArgs) Handles _Controller.ActiveViewRefreshing
        Try
            'Save current state, if any
            Try
                MainDGV.SaveUserState()
                ActiveRowFilterBuilder.SaveState()
            Catch
            End Try

            'Reset bindings (mainly to disable datasource notifications amd avoid rowfilteringrow - datachanged loops)
            BindView(Nothing)
        Catch ex As Exception
            MessageBox.Show("View refresh started and failed." & vbCrLf & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            UpdateStatusData()
            UpdateStatusFilter()
            UpdateStatusGrid()
        End Try
    End Sub

    ''' <summary>
    ''' The grid is rebound first, then the filter state is restored before the grid's own user
    ''' state. Restore failures are ignored so the refreshed data still appears.
    ''' </summary>
    Private Sub Controller_ActiveViewRefreshed(ByVal sender As Object, e As SensDataViewEventArgs) Handles _Controller.ActiveViewRefreshed
        Try
            'Set the new datasource
            BindView(_Controller.ActiveView)
            'Restore the active state if any
            Try
                ActiveRowFilterBuilder.RestoreState()
                MainDGV.RestoreUserState(False)
            Catch
            End Try
        Catch ex As Exception
            MessageBox.Show("View refresh failed." & vbCrLf & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            UpdateStatusData()
            UpdateStatusFilter()
            UpdateStatusGrid()
        End Try
    End Sub

    ''' <summary>
    ''' Only the data status segment is updated here; the grid binding and filter are left
    ''' untouched.
    ''' </summary>
    Private Sub Controller_ActiveViewDatachanged(ByVal sender As Object, e As EventArgs) Handles _Controller.ActiveViewDatachanged
        Try
            UpdateStatusData()
        Catch ex As Exception
            MessageBox.Show("Changes were detected on the active View that are not shown." & vbCrLf & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Edit from grid"

    Private Sub ChangeValueMI_Click(sender As Object, e As EventArgs) Handles ChangeValueMI.Click
        TryEditingValue()
    End Sub

    ''' <summary>
    ''' Editing requires a valid author licence. Double-clicks on header cells, which have a row or
    ''' column index of -1, are ignored.
    ''' </summary>
    Private Sub PropertiesDG_CellDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles MainDGV.CellDoubleClick
        If LicenceHolder.Singleton.IsValidAuthor(False) Then
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
            TryEditingValue()
        End If

    End Sub

#End Region

End Class

End Namespace
