' Wires a user control's toolbar, status strip, warning panels and data grid to a
' DalbeTraController and keeps them in step with it. SetController stores the controller, and the
' Handles clauses on its WithEvents field route controller events to the handlers below. It then
' seeds each control's state from the controller, viewers or user settings before binding it, so
' the first paint is already correct. View activation rebuilds the grid control and configuration
' selector. Licence actions always end by refreshing enabled controls, status text and the active
' view or board binding.
Namespace DalbeTra.Api.Gui

Partial Public Class DalbeTraControl
    Inherits UserControl

#Region "Members"
    ''' <summary>
    ''' Declared WithEvents so every Handles _Controller clause below follows whichever controller
    ''' is assigned here, with no manual AddHandler or RemoveHandler.
    ''' </summary>
    Private WithEvents _Controller As DalbeTraController
#End Region

#Region "Public Methods"
    ''' <summary>
    ''' The field must be assigned before the bind routines run, because they all read _Controller.
    ''' The control is handed to the controller as its SynchronizingObject before any binding
    ''' exists. The tree and canvas then receive the same controller, followed by the general,
    ''' viewer and data bindings in that order.
    ''' </summary>
    Private Sub SetController(controller As DalbeTraController)
        _Controller = controller
        _Controller.SynchronizingObject = Me

        Me.SourceManagerTvw.SetController(_Controller)
        Me.MainCanvas.SetController(_Controller)
        Me.BindControllerGeneralStates()
        Me.BindControllerViewerStates()
        Me.BindControllerDataStates()
    End Sub
    ''' <summary>
    ''' Existing bindings are cleared first because WinForms throws when a second binding targets
    ''' the same property, so this method can run again for a new controller.
    ''' </summary>
    Private Sub BindControllerGeneralStates()
        Me.IdMatchBtn.DataBindings.Clear()
        ' The current value is set directly, then bound one way: Never writes nothing back to the
        ' controller, and OnPropertyChanged updates the button when HasView changes.
        Me.IdMatchBtn.Enabled = _Controller.HasView
        Me.IdMatchBtn.BindAdmin(NameOf(Me.IdMatchBtn.Enabled), _Controller, NameOf(_Controller.HasView), DataSourceUpdateMode.Never, ControlUpdateMode.OnPropertyChanged)
    End Sub
    ''' <summary>
    ''' Handles three independent viewer capabilities: selection, ID match and appearances. Each
    ''' group's controls take their visibility from the matching flag, and bindings are only created
    ''' when that flag is true.
    ''' </summary>
    Private Sub BindControllerViewerStates()
        Me.ViewerStatusLbl.Visible = Me._Controller.IsSelectionViewer
        If Me._Controller.IsSelectionViewer Then
            ' With SelectionCount 4 the label reads "4 Selected in 3D"; the same format string
            ' goes to the binding so later counts render the same way.
            Dim StatusFormat = "{0} Selected in 3D"
            Me.ViewerStatusLbl.Text = String.Format(StatusFormat, Me._Controller.SelectionViewer.SelectionCount)
            Me.ViewerStatusLbl.DataBindings.Add(New BindingTextFormat(NameOf(Text), Me._Controller.SelectionViewer, NameOf(DalbeTraSelectionViewer.SelectionCount), DataSourceUpdateMode.Never, 0, StatusFormat))
        End If

        Me.IdMatchBtn.Visible = Me._Controller.IsMatchViewer
        Me.IdMatchSeparator.Visible = Me._Controller.IsMatchViewer
        Me.ViewerTriggersSeparator.Visible = Me._Controller.IsMatchViewer
        Me.ViewerStatusSeparator.Visible = Me._Controller.IsMatchViewer
        Me.Trig_Grid_FilterCBx.Visible = Me._Controller.IsMatchViewer
        Me.Trig_Grid_SelectCbx.Visible = Me._Controller.IsMatchViewer
        Me.Trig_3D_SelectCbx.Visible = Me._Controller.IsMatchViewer
        ' Reframe needs both the match viewer and CanReframe, the same test that guards its
        ' binding below.
        Me.Trig_3D_ReframeCbx.Visible = Me._Controller.IsMatchViewer AndAlso Me._Controller.MatchViewer.CanReframe
        If Me._Controller.IsMatchViewer Then 'Show ID Match button only if data is viewed in an ID match 
            ' Checked is bound both ways to the user settings, so ticking the box updates the
            ' setting and a settings change updates the box. Enabled follows IsDataLoaded one way
            ' only.
            Me.Trig_Grid_FilterCBx.Checked = My.MySettings.Default.TRIG_FILTER_GRID
            Me.Trig_Grid_FilterCBx.Bind(NameOf(Trig_Grid_FilterCBx.Checked), My.MySettings.Default, NameOf(My.MySettings.Default.TRIG_FILTER_GRID), DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
            Me.Trig_Grid_FilterCBx.Enabled = _Controller.IsDataLoaded
            Me.Trig_Grid_FilterCBx.Bind(NameOf(Trig_Grid_FilterCBx.Enabled), _Controller, NameOf(_Controller.IsDataLoaded), DataSourceUpdateMode.Never, ControlUpdateMode.OnPropertyChanged)

            Me.Trig_Grid_SelectCbx.Checked = My.MySettings.Default.TRIG_SELECT_GRID
            Me.Trig_Grid_SelectCbx.Bind(NameOf(Trig_Grid_SelectCbx.Checked), My.MySettings.Default, NameOf(My.MySettings.Default.TRIG_SELECT_GRID), DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

            Me.Trig_3D_SelectCbx.Checked = My.MySettings.Default.TRIG_SELECT_3D
            Me.Trig_3D_SelectCbx.Bind(NameOf(Trig_3D_SelectCbx.Checked), My.MySettings.Default, NameOf(My.MySettings.Default.TRIG_SELECT_3D), DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
            Me.Trig_3D_SelectCbx.Enabled = _Controller.IsDataLoaded
            Me.Trig_3D_SelectCbx.Bind(NameOf(Trig_3D_SelectCbx.Enabled), _Controller, NameOf(_Controller.IsDataLoaded), DataSourceUpdateMode.Never, ControlUpdateMode.OnPropertyChanged)

            ' Without CanReframe the reframe box is both hidden and left unbound.
            If Me._Controller.MatchViewer.CanReframe() Then
                Me.Trig_3D_ReframeCbx.Checked = My.MySettings.Default.TRIG_REFRAME_3D
                Me.Trig_3D_ReframeCbx.Bind(NameOf(Trig_3D_ReframeCbx.Checked), My.MySettings.Default, NameOf(My.MySettings.Default.TRIG_REFRAME_3D), DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
            End If
        End If

        ' All five appearance controls share IsAppearancesViewer for visibility, but their Enabled
        ' states come from two different viewer properties below.
        Me.IsolateBtn.Visible = Me._Controller.IsAppearancesViewer
        Me.UnhideAllBtn.Visible = Me._Controller.IsAppearancesViewer
        Me.FadeUnselectedBtn.Visible = Me._Controller.IsAppearancesViewer
        Me.ResetAppearancesBtn.Visible = Me._Controller.IsAppearancesViewer
        Me.Trig_3D_IsolateCbx.Visible = Me._Controller.IsAppearancesViewer
        If Me._Controller.IsAppearancesViewer Then
            ' Isolate and Fade depend on CanChangeSelectionAppearance, which is about the current
            ' selection; Unhide and Reset depend on the broader CanChangeAppearances.
            Me.IsolateBtn.Enabled = Me._Controller.AppearanceViewer.CanChangeSelectionAppearance
            Me.IsolateBtn.Bind(NameOf(Me.IsolateBtn.Enabled), Me._Controller.AppearanceViewer, NameOf(DalbeTraAppearancesViewer.CanChangeSelectionAppearance), DataSourceUpdateMode.Never, ControlUpdateMode.OnPropertyChanged)
            Me.FadeUnselectedBtn.Enabled = Me._Controller.AppearanceViewer.CanChangeSelectionAppearance
            Me.FadeUnselectedBtn.Bind(NameOf(Me.FadeUnselectedBtn.Enabled), Me._Controller.AppearanceViewer, NameOf(DalbeTraAppearancesViewer.CanChangeSelectionAppearance), DataSourceUpdateMode.Never, ControlUpdateMode.OnPropertyChanged)

            Me.UnhideAllBtn.Enabled = Me._Controller.AppearanceViewer.CanChangeAppearances
            Me.UnhideAllBtn.Bind(NameOf(Me.UnhideAllBtn.Enabled), Me._Controller.AppearanceViewer, NameOf(DalbeTraAppearancesViewer.CanChangeAppearances), DataSourceUpdateMode.Never, ControlUpdateMode.OnPropertyChanged)
            Me.ResetAppearancesBtn.Enabled = Me._Controller.AppearanceViewer.CanChangeAppearances
            Me.ResetAppearancesBtn.Bind(NameOf(Me.ResetAppearancesBtn.Enabled), Me._Controller.AppearanceViewer, NameOf(DalbeTraAppearancesViewer.CanChangeAppearances), DataSourceUpdateMode.Never, ControlUpdateMode.OnPropertyChanged)
            ' The cast assumes Viewer is a DalbeTraAppearancesViewer whenever IsAppearancesViewer
            ' is true.
            AddHandler CType(Me._Controller.Viewer, DalbeTraAppearancesViewer).ColorFilterApplied, AddressOf Viewer_ColorFilterApplied

            ' Same two-way settings binding as the trigger boxes above.
            Me.Trig_3D_IsolateCbx.Checked = My.MySettings.Default.TRIG_ISOLATE_SELECTION
            Me.Trig_3D_IsolateCbx.Bind(NameOf(Trig_3D_IsolateCbx.Checked), My.MySettings.Default, NameOf(My.MySettings.Default.TRIG_ISOLATE_SELECTION), DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        End If
    End Sub
    ''' <summary>
    ''' The share button has separate visibility and enabled sources, so it can be shown while
    ''' greyed out when sharing is allowed but CanWebShare is false.
    ''' </summary>
    Private Sub BindControllerDataStates()
        Dim IsDataLoaded = Me._Controller.IsDataLoaded
        Me.QuickSearchTB.Visible = IsDataLoaded
        Me.QuickSearchTB.Bind(NameOf(Me.QuickSearchTB.Visible), Me._Controller, NameOf(DalbeTraController.IsDataLoaded), DataSourceUpdateMode.Never, ControlUpdateMode.OnPropertyChanged)

        Me.RefreshDataBtn.Enabled = Me._Controller.HasView
        Me.RefreshDataBtn.Bind(NameOf(Me.RefreshDataBtn.Enabled), Me._Controller, NameOf(DalbeTraController.HasView), DataSourceUpdateMode.Never, ControlUpdateMode.OnPropertyChanged)

        Me.ShareBtn.Visible = Me._Controller.IsWebSharingAllowed
        Me.ShareBtn.Bind(NameOf(Me.ShareBtn.Visible), Me._Controller, NameOf(DalbeTraController.IsWebSharingAllowed), DataSourceUpdateMode.Never, ControlUpdateMode.OnPropertyChanged)
        Me.ShareBtn.Enabled = Me._Controller.CanWebShare
        Me.ShareBtn.Bind(NameOf(Me.ShareBtn.Enabled), Me._Controller, NameOf(DalbeTraController.CanWebShare), DataSourceUpdateMode.Never, ControlUpdateMode.OnPropertyChanged)
    End Sub
    ''' <summary>
    ''' Moves every control off each page of MessagesTab onto the tab control's parent, hidden, then
    ''' removes the tab control itself. The inner loop runs backwards because removing a control
    ''' shifts the later indices down; a forward loop would skip every second control.
    ''' </summary>
    Private Sub DetachMessageControls()
        'several checks to be sure that the message Tab won't drop in unexpected situations
        For Each tab As TabPage In Me.MessagesTab.TabPages
            For i = tab.Controls.Count - 1 To 0 Step -1
                Dim ctrl = tab.Controls(i)
                tab.Controls.Remove(ctrl)
                ctrl.Visible = False
                ' MessagesTab must still have a parent here and again after the loop, or these
                ' calls fail.
                Me.MessagesTab.Parent.Controls.Add(ctrl)
            Next
        Next
        ' The tab control is removed only after all its content has been rehomed, since the loop
        ' needs its Parent.
        Me.MessagesTab.Parent.Controls.Remove(Me.MessagesTab)
    End Sub

    ''' <summary>
    ''' The link is hidden first so every path, including the licence early exit, leaves it hidden
    ''' unless a branch turns it on.
    ''' </summary>
    Private Sub UpdateMainStatus()
        Me.JumpStartLlbl.Visible = False
        ' On an invalid licence the method stops before touching branding or the mood message,
        ' leaving whatever UpdateLicenseStatus wrote.
        If Not LicenceHolder.Holder.IsValidViewer(False, True) Then Exit Sub

        Me.SetBrandingState()
        ' With no active view or board, the message walks the user forward: no sources, then
        ' sources but no view, then views that are not active. Otherwise the status shows the
        ' active data path.
        If Me._Controller.ActiveView Is Nothing AndAlso Me._Controller.ActiveBoard Is Nothing Then
            Dim Msg As String
            If Not Me._Controller.HasSources() Then
                Msg = "Getting Started? Use the File menu to open an existing App or create a new one."
                Me.JumpStartLlbl.Visible = True
            ElseIf Not Me._Controller.HasView Then
                Msg = "Almost there, add a View to one of the Sources in the Tree."
                Me.JumpStartLlbl.Visible = True
            Else
                Msg = "Looking for data? Activate a View or Layout form the Tree"
                Me.JumpStartLlbl.Visible = False
            End If
            MainSS.SetMoodMessage(Msg, Mood.DidYouKnow)
        Else
            MainSS.SetMoodMessage(_Controller.ActiveDataPath, Mood.DaytoDay)
        End If
    End Sub
    ''' <summary>
    ''' Filters the controller's PropertyChanged traffic down to ActiveDataPath changes.
    ''' </summary>
    Private Sub Controller_DataPathChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs) Handles _Controller.PropertyChanged
        If e.PropertyName = NameOf(DalbeTraController.ActiveDataPath) Then UpdateMainStatus()
    End Sub
    Private Sub controller_Changed(sender As Object, e As System.ComponentModel.ListChangedEventArgs) Handles _Controller.DispatchersStrutureChanged
        UpdateMainStatus()
    End Sub

    ''' <summary>
    ''' The warning panel shows only when a licence exists and expiry is 1 to 9 days away. For
    ''' example, 3 days gives "expires In 3 day(s)", while 0 or 10 days hide it. The label text is
    ''' set even when hidden.
    ''' </summary>
    Private Sub UpdateLicenseStatus()
        If LicenceHolder.Holder.IsValidViewer(False, True) Then
            MainSS.SetPrimaryMessage($"{LicenceHolder.Holder.LicensedUser} ({LicenceHolder.Holder.LicenceLevel.ToString})")
        Else
            MainSS.SetMoodMessage("No valid license found. Click the 'MANAGE LICENCE' link for more information", Mood.BadDay)
            MainSS.SetPrimaryMessage("MANAGE LICENCE")
        End If

        Dim DaysUntilExpiration = DateDiff(DateInterval.Day, Today, LicenceHolder.Holder.ExpiryDate)
        Me.LicenceWarningPnlContainer.Visible = LicenceHolder.Holder.HasLicence() AndAlso (DaysUntilExpiration > 0 AndAlso DaysUntilExpiration < 10)
        Me.LicenceExpiryWarningLbl.Text = $"Your licence expires In {DaysUntilExpiration} day(s)"

    End Sub
    ''' <summary>
    ''' A failure to launch the page is reported in a message box instead of propagating out of the
    ''' click handler.
    ''' </summary>
    Private Sub OrderLicenceLbl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles OrderLicenceLbl.LinkClicked
        Try
            Dim HelpUrl = "https://vendor.example/home/?page_id=277"
            Process.Start(HelpUrl)
        Catch ex As Exception
            MessageBox.Show("Help cannot be reached." & vbNewLine & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' One handler serves both the link and the button. It hides the panel only until
    ''' UpdateLicenseStatus recomputes its visibility.
    ''' </summary>
    Private Sub CloseLicenceWarningLbl_LinkClicked(sender As Object, e As EventArgs) Handles CloseLicenceWarningLbl.LinkClicked, CloseLicenceWarningBtn.Click
        LicenceWarningPnlContainer.Visible = False
    End Sub
    ''' <summary>
    ''' A warning is considered only when the setting is on, the controller is a match viewer, the
    ''' board warning is not deactivated and active views exist. It is then assumed needed until a
    ''' loaded view with an active ID match is found. Unloaded views are skipped, so if none are
    ''' loaded the warning stays. For example, with view A unloaded and view B loaded with an active
    ''' match, the result is False. The panel visibility always matches the returned value.
    ''' </summary>
    Private Function ShowEmptyMatchWarning() As Boolean
        Dim warningNeeded As Boolean = False
        If My.MySettings.Default.TRIG_DISPLAY_EMPTY_WARNING AndAlso Me._Controller.IsMatchViewer AndAlso Not Me.IsBoardMatchWarningDeactivated() Then
            Dim activeViews = Me._Controller.GetActiveViews(False)
            If activeViews.IsNullOrEmpty() = False Then
                warningNeeded = True
                For Each view In activeViews
                    If view.DataLoaded = False Then Continue For

                    Dim match = _Controller.MatchViewer.GetIdMatch(view)
                    If match IsNot Nothing AndAlso match.IsInactive() = False Then
                        warningNeeded = False ' match set on one view, no need for warning
                        Exit For
                    End If
                Next
            End If
        End If
        Me.MatchWarningPnlContainer.Visible = warningNeeded
        Return warningNeeded
    End Function
    Private Sub HideEmptyMatchWarning()
        Me.MatchWarningPnlContainer.Hide()
    End Sub
    ''' <summary>
    ''' Any ID match change re-runs the full check, which can show or hide the panel.
    ''' </summary>
    Private Sub ViewerIdMatchChanged(sender As Object, e As EventArgs) Handles _Controller.ViewerIdMatchChanged
        ShowEmptyMatchWarning()
    End Sub
    Private Sub IdMatchDismissLbl_Click(sender As Object, e As EventArgs) Handles IdMatchDismissBtn.Click
        Me.HideEmptyMatchWarning()
    End Sub
    ''' <summary>
    ''' Answering Yes turns off TRIG_DISPLAY_EMPTY_WARNING, the first condition
    ''' ShowEmptyMatchWarning tests, so later checks keep the panel hidden. My.Settings is the same
    ''' object as My.MySettings.Default.
    ''' </summary>
    Private Sub IdMatchNoMoreWarningLlbl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles IdMatchNoMoreWarningLlbl.LinkClicked
        Try
            Dim answer = MessageBox.Show("Disable empty ID Match notifications?" & Constants.mnl(2) & _
                                         "(This Is revoking your right To complain that 'it doesn't work!' if you forget to setup the ID Match...)", _
                                         "DalbeTra Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            If answer = Windows.Forms.DialogResult.Yes Then
                My.Settings.TRIG_DISPLAY_EMPTY_WARNING = False
                Me.HideEmptyMatchWarning()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The event args are passed into the modal dialog; the handler returns only after it closes,
    ''' and Using disposes the form.
    ''' </summary>
    Private Sub Controller_EditingPasswordRequired(sender As Object, e As XmlSerializablePasswordRequiredEventArgs) Handles _Controller.EditingPasswordRequired
        Using editionUF As New PasswordHandlerUF(e)
            editionUF.ShowDialog()
        End Using
    End Sub
    ''' <summary>
    ''' The previous dispatcher's list and property handlers and its combo bindings are removed
    ''' before the new one is bound. Otherwise the old store would keep driving the combo and stay
    ''' referenced through the handlers.
    ''' </summary>
    Private Sub SetDispatcherState()
        Me.ConfigCB.Visible = False

        If Me._BoundConfigurationsDispatcher IsNot Nothing Then
            RemoveHandler _BoundConfigurationsDispatcher.ParametersStore.Configurations.ListChanged, AddressOf Me.ConfigurationsChanged
            RemoveHandler _BoundConfigurationsDispatcher.ParametersStore.PropertyChanged, AddressOf Me.ParameterStoreChanged
            Me.ConfigCB.ComboBox.DataBindings.Clear()
            Me.ConfigCB.ComboBox.DataSource = Nothing
        End If

        ' ActiveDispatcher may be Nothing, in which case the combo stays unbound and
        ' SetConfigurationVisibility keeps it hidden.
        Me._BoundConfigurationsDispatcher = Me._Controller.ActiveDispatcher

        If Me._BoundConfigurationsDispatcher IsNot Nothing Then
            'bind new source
            Me.ConfigCB.ComboBox.DataSource = Me._BoundConfigurationsDispatcher.ParametersStore.Configurations
            Me.ConfigCB.ComboBox.DisplayMember = NameOf(ParametersStoreConfiguration.Name)
            ' SelectedItem and ActiveConfiguration are bound both ways: choosing in the combo sets
            ' the store's active configuration, and a change in the store moves the selection.
            Me.ConfigCB.ComboBox.Bind(NameOf(Me.ConfigCB.ComboBox.SelectedItem), _BoundConfigurationsDispatcher.ParametersStore, NameOf(ParametersStore.ActiveConfiguration), DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
            AddHandler _BoundConfigurationsDispatcher.ParametersStore.Configurations.ListChanged, AddressOf Me.ConfigurationsChanged
            AddHandler _BoundConfigurationsDispatcher.ParametersStore.PropertyChanged, AddressOf Me.ParameterStoreChanged
        End If

        SetConfigurationVisibility()
        Me.SetBrandingState()
    End Sub
    ''' <summary>
    ''' The image comes from the active dispatcher, else from the first dispatcher, else none. The
    ''' panel shows only when an image exists and the user has not asked to hide it.
    ''' </summary>
    Private Sub SetBrandingState()
        If Me._Controller Is Nothing Then
            Me.AppBrandPB.Image = Nothing
        ElseIf Me._Controller.ActiveDispatcher IsNot Nothing Then
            Me.AppBrandPB.Image = Me._Controller.ActiveDispatcher.DataNode.GetBrandingFooterImage()
        ElseIf Me._Controller.Dispatchers.Count > 0 Then
            Me.AppBrandPB.Image = Me._Controller.Dispatchers.First().DataNode.GetBrandingFooterImage()

        Else
            Me.AppBrandPB.Image = Nothing
        End If
        Me.AppBrandPnl.Visible = Not _hideBrandingFlag AndAlso Me.AppBrandPB.Image IsNot Nothing
    End Sub
    Private Sub Controller_BrandingChanged(sender As Object, e As EventArgs) Handles _Controller.DispatcherBrandingChanged
        SetBrandingState()
    End Sub

    Private Sub AppBrandPB_DoubleClick(sender As Object, e As EventArgs) Handles AppBrandPB.DoubleClick
        'This is not a standard button behavior and so not easily discoverable.
        AppBrandPnl.Visible = False
        ' Every double-click hides the panel for now. From the third one on (count above 2), each
        ' also asks whether to set the flag, because the count is never reset. The flag lives on
        ' this control instance and makes SetBrandingState keep the panel hidden.
        _hideBrandingCount += 1
        If _hideBrandingCount > 2 Then
            Dim answer = MessageBox.Show(String.Format("Hide branding {0} is restarted?", "DalbeTra"),
                                "Permanently hide", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If answer = Windows.Forms.DialogResult.Yes Then
                _hideBrandingFlag = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Attached in SetDispatcherState to the bound store's configuration list, so adding or
    ''' removing configurations re-evaluates the combo's visibility.
    ''' </summary>
    Private Sub ConfigurationsChanged(sender As Object, e As System.ComponentModel.ListChangedEventArgs)
        SetConfigurationVisibility()
    End Sub
    ''' <summary>
    ''' Only ShowConfigurationSelector changes matter here; other store property changes are
    ''' ignored.
    ''' </summary>
    Private Sub ParameterStoreChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs)
        If e.PropertyName = NameOf(ParametersStore.ShowConfigurationSelector) Then
            SetConfigurationVisibility()
        End If
    End Sub
    ''' <summary>
    ''' The combo shows only with a bound dispatcher whose store both allows the selector and holds
    ''' at least one configuration.
    ''' </summary>
    Private Sub SetConfigurationVisibility()
        Me.ConfigCB.Visible = Me._BoundConfigurationsDispatcher IsNot Nothing AndAlso
            Me._BoundConfigurationsDispatcher.ParametersStore.ShowConfigurationSelector AndAlso
            Me._BoundConfigurationsDispatcher.ParametersStore.Configurations.Count > 0
    End Sub

    Private Sub Dispatcher_ConfigNeeded(sender As Object, e As ActiveConfigurationNeededEventArgs) Handles _Controller.DispatcherActiveConfigurationNeeded
        ' The sender is treated as the ParametersStore raising the request. With no configurations
        ' e.Configuration is left untouched, otherwise the user picks one listed by Name.
        Dim configs = CType(sender, ParametersStore).Configurations
        If configs.IsNullOrEmpty() Then Exit Sub

        e.Configuration = ItemPickerUF.Pick(Of ParametersStoreConfiguration)(configs, "Select a Project Configuration", NameOf(ParametersStoreConfiguration.Name), False, Nothing)
    End Sub


    ''' <summary>
    ''' Status label, link and button all share this handler. A valid floating licence shows the
    ''' level menu with the current level ticked; any other case opens the licence dialog.
    ''' </summary>
    Private Sub LicenseBtn_Click(sender As Object, e As EventArgs) Handles MainSS.PrimaryLabelClick, CheckLicenceLbl.LinkClicked, LicenceBtn.Click
        Try
            If LicenceHolder.Holder.HasValidLicence(False) AndAlso LicenceHolder.Holder.Mode = LicenceMode.Floating Then
                LicViewerMI.Checked = LicenceHolder.Holder.LicenceLevel = LicenceLevel.Viewer
                LicContributorMI.Checked = LicenceHolder.Holder.LicenceLevel = LicenceLevel.Contributor
                LicDeveloperMI.Checked = LicenceHolder.Holder.LicenceLevel = LicenceLevel.Developer
                LicencePickerCM.Show(Control.MousePosition)
            Else
                PickLicence()
            End If
        Catch ex As Exception
            MessageBox.Show("Licensing error:" & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ManageLicenceMI_Click(sender As Object, e As EventArgs) Handles ManageLicenceMI.Click
        Try
            PickLicence()
        Catch ex As Exception
            MessageBox.Show("Licensing error:" & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub LicViewerMI_Click(sender As Object, e As EventArgs) Handles LicViewerMI.Click
        TrySetServerLicenceType(IxleRel.Api.LicenceType.Viewer)
    End Sub
    Private Sub LicAuthorMI_Click(sender As Object, e As EventArgs) Handles LicContributorMI.Click
        TrySetServerLicenceType(IxleRel.Api.LicenceType.Contributor)
    End Sub
    Private Sub LicAdminMI_Click(sender As Object, e As EventArgs) Handles LicDeveloperMI.Click
        TrySetServerLicenceType(IxleRel.Api.LicenceType.Developer)
    End Sub
    ''' <summary>
    ''' The server is contacted only in floating mode, yet the Finally block refreshes the UI in
    ''' every case: success, error or non-floating mode. The order is enabled controls, licence
    ''' text, main status, then the rebound view or board.
    ''' </summary>
    Private Sub TrySetServerLicenceType(Type As IxleRel.Api.LicenceType)
        Try
            If LicenceHolder.Holder.Mode = LicenceMode.Floating Then
                LicenceHolder.Holder.GetLicenceFromServer(LicenceHolder.Holder.ServerAddress, Type)

            End If
        Catch ex As Exception
            MessageBox.Show("Licensing error:" & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.EnableLicensedControls()
            Me.UpdateLicenseStatus()
            Me.UpdateMainStatus()
            ReBindActiveDataObject()
        End Try
    End Sub
    ''' <summary>
    ''' Runs the same refresh sequence as TrySetServerLicenceType. It has no Catch, so a dialog
    ''' exception reaches the caller after the refresh, and both callers catch it.
    ''' </summary>
    Private Sub PickLicence()
        Try
            Using licenceUF As New LicenceInfoUF
                licenceUF.ShowDialog()
            End Using
        Finally
            Me.EnableLicensedControls()
            Me.UpdateLicenseStatus()
            Me.UpdateMainStatus()
            ReBindActiveDataObject()
        End Try
    End Sub

    ''' <summary>
    ''' A WarningException is treated as a cancellation notice, shown only when WARN_ON_CANCELLED is
    ''' set. Any other exception is shown as an error.
    ''' </summary>
    Private Sub AddSourceMI_Click(sender As Object, e As EventArgs) Handles AddDataSourceBtn.Click
        Try
            Dim sourceSens = GuiUtilities.PickNewSourceAndConfigure(SensDataSourcesProvider.Provider)
            _Controller.AddSource(sourceSens, True, Nothing)
        Catch warn As System.ComponentModel.WarningException
            If My.Settings.WARN_ON_CANCELLED Then MessageBox.Show(warn.Message, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Catch ex As Exception
            MessageBox.Show("Source creation error: " & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The args are handed to the modal authentication dialog, and any failure is shown rather than
    ''' rethrown.
    ''' </summary>
    Private Sub SourceAuthenticationRequired(sender As Object, e As SourceAuthenticationEventArgs)
        Try
            Using authUF As New AuthenticationUF(e)
                authUF.ShowDialog()
            End Using
        Catch ex As Exception
            MessageBox.Show("Source authentication error: " & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' An active view takes precedence over an active board; with neither, nothing is rebound.
    ''' </summary>
    Private Sub ReBindActiveDataObject()
        If _Controller.ActiveView IsNot Nothing Then
            BindView(_Controller.ActiveView)
        ElseIf _Controller.ActiveBoard IsNot Nothing Then
            BindBoard(_Controller.ActiveBoard)
        End If
    End Sub
#End Region

#Region "View"
    Private Sub Controller_ViewActivated(sender As Object, e As SensDataViewEventArgs) Handles _Controller.ViewActivated
        Try
            BindView(_Controller.ActiveView)
        Catch ex As Exception
            MessageBox.Show("View activation failed." & vbNewLine & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The previous control is always torn down first. The new one is added and shown while its
    ''' layout and crossfilter events are suspended, then resumed in reverse order before
    ''' LayoutApplied is hooked. A Nothing view hides the grid but still refreshes filter builders
    ''' and dispatcher state, and skips the match check.
    ''' </summary>
    Private Sub BindView(view As SensDataView)
        ClearViewBindings()
        If view Is Nothing Then
            GridPnl.Hide()
        Else
            _ViewControl = New DalbeTraDataControl(view, _Controller.Viewer) With {.Dock = DockStyle.Fill}
            _ViewControl.SuspendControlLayout()
            _ViewControl.CrossfilterEventsSuspended = True
            GridPnl.Controls.Add(_ViewControl)
            GridPnl.Dock = DockStyle.Fill
            GridPnl.Show()
            _ViewControl.CrossfilterEventsSuspended = False
            _ViewControl.ResumeControlLayout(True)
            AddHandler _ViewControl.LayoutApplied, AddressOf ViewControl_LayoutApplied
        End If
        BindFilterBuilders()
        SetDispatcherState()
        If view Is Nothing Then Exit Sub
        ShowEmptyMatchWarning()
    End Sub

    ''' <summary>
    ''' LayoutApplied is unhooked before Dispose so the disposed control cannot call back. The
    ''' panel, cached filter builders and match warning are cleared even when no control existed.
    ''' </summary>
    Private Sub ClearViewBindings()
        If _ViewControl IsNot Nothing Then
            RemoveHandler _ViewControl.LayoutApplied, AddressOf ViewControl_LayoutApplied
            _ViewControl.SuspendControlLayout()
            _ViewControl.Dispose()
            _ViewControl = Nothing
        End If

        GridPnl.Controls.Clear()

        Me._CachedFilterBuilders.Clear()
        Me.HideEmptyMatchWarning()
    End Sub
    ''' <summary>
    ''' Events are ignored when no view is active or the layout belongs to another view; a Nothing
    ''' layout passes through. Object.Equals handles Nothing on either side, so SetActiveLayout is
    ''' called only on a real change.
    ''' </summary>
    Private Sub ViewControl_LayoutApplied(sender As Object, e As SensLayoutAppliedEventArgs)
        If _Controller.ActiveView Is Nothing Then Exit Sub
        If e.Layout IsNot Nothing AndAlso _Controller.ActiveView.Layouts.Contains(e.Layout) = False Then Exit Sub 'is event is from an inactive view
        If Not Object.Equals(_Controller.ActiveLayout, e.Layout) Then _Controller.SetActiveLayout(e.Layout)
    End Sub
#End Region

    Private Sub RefreshDataBtn_Click(sender As Object, e As EventArgs) Handles RefreshDataBtn.Click
        TryRefreshData()
    End Sub

End Class

End Namespace
