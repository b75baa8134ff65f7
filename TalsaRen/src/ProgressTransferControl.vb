' Edits the settings of a ProgressTransferToTimeliner object through a panel of link labels, combo
' boxes and sub-panels. The constructor gives each label the current value of a transfer property,
' then binds the label's Text to that property with updates on property change in both directions.
' Clicking a label opens a picker dialog and writes the choice into the label's Text, so the
' binding carries it to the transfer object. The private switch methods keep on/off settings and
' panel visibility in step. RunSwitches replays them once after binding, and the transfer's
' PropertyChanged event keeps the calendar warning panel current.
Imports System.ComponentModel
Imports Autodesk.Navisworks.Api
Imports Autodesk.Navisworks.Api.Timeliner

Public Class ProgressTransferControl
    ''' <summary>
    ''' Declared WithEvents so SetWargningVisible can handle its PropertyChanged event; set once in
    ''' the constructor.
    ''' </summary>
    Private WithEvents _Transfer As ProgressTransferToTimeliner
    ''' <summary>
    ''' Column names of the view, snapshotted at construction; offered by the database-column
    ''' pickers and the progress divisor picker.
    ''' </summary>
    Private _AvailableProperties As String()

    ''' <summary>
    ''' Replays every stored setting through its switch method, so label texts and panel visibility
    ''' match the transfer object when the control opens.
    ''' </summary>
    Private Sub RunSwitches()
        RootsCB.SelectedItem = _Transfer.PreferredRoot
        ' Writing SelectedItem back keeps PreferredRoot equal to whatever the combo actually ended
        ' up selecting.
        _Transfer.PreferredRoot = RootsCB.SelectedItem
        attachedObjectsSwitch(_Transfer.AdditionalMatchCondition)
        weightSwitch(_Transfer.ISOWeight)
        calculatedProgressSwitch(_Transfer.IsCalculatedProgress)
        referenceValueSwitch(_Transfer.CompletedWhenNotNull)
        forecastDurationSwitch(_Transfer.ForecastDuration)
        DurationTypeSwitch(_Transfer.DurationType)
        ' The switches do not cover the warning panel, so it is refreshed separately.
        SetWarningPanelVisibiliy()
    End Sub

    ''' <summary>
    ''' Order matters here: _Transfer must be set before any label text is assigned, because
    ''' assigning RefDurationLbl.Text fires the TextChanged handler added below, which reads
    ''' _Transfer.
    ''' </summary>
    Public Sub New(node As DalbeTra.Api.SensDataNode, view As DalbeTra.Api.SensDataView, transfer As ProgressTransferToTimeliner)
        InitializeComponent()

        DalbeTra.Api.Style.ApplyDalbeTraStyle(MainTCT, False)

        _FromLink = node
        _Transfer = transfer
        ' Read once; columns added to the view later do not appear in the pickers of this
        ' instance.
        _AvailableProperties = view.ColumnsNames()

        ' Added before RefDurationLbl.Text is first assigned, so the initial ForecastMode
        ' assignment already runs DurationModeSwitch.
        AddHandler RefDurationLbl.TextChanged, AddressOf RefDurationLbl_TextChanged

        ' wire controls
        ConditionalPropertyLbl.Text = _Transfer.ConditionalPropertyName
        DalbeTra.Api.GuiUtils.Bind(ConditionalPropertyLbl, "Text", _Transfer, "ConditionalPropertyName", DataSourceUpdateMode.OnPropertyChanged, System.Windows.Forms.ControlUpdateMode.OnPropertyChanged)

        ConditionalTimelinerFieldLbl.Text = _Transfer.ConditionalFieldName
        DalbeTra.Api.GuiUtils.Bind(ConditionalTimelinerFieldLbl, "Text", _Transfer, "ConditionalFieldName", DataSourceUpdateMode.OnPropertyChanged, System.Windows.Forms.ControlUpdateMode.OnPropertyChanged)

        ActualStartLbl.Text = _Transfer.StartPropertyName
        DalbeTra.Api.GuiUtils.Bind(ActualStartLbl, "Text", _Transfer, "StartPropertyName", DataSourceUpdateMode.OnPropertyChanged, System.Windows.Forms.ControlUpdateMode.OnPropertyChanged)

        ActualFinishLbl.Text = _Transfer.FinishPropertyName
        DalbeTra.Api.GuiUtils.Bind(ActualFinishLbl, "Text", _Transfer, "FinishPropertyName", DataSourceUpdateMode.OnPropertyChanged, System.Windows.Forms.ControlUpdateMode.OnPropertyChanged)

        CompletePropertyLbl.Text = _Transfer.IsCompletePropertyName
        DalbeTra.Api.GuiUtils.Bind(CompletePropertyLbl, "Text", _Transfer, "IsCompletePropertyName", DataSourceUpdateMode.OnPropertyChanged, System.Windows.Forms.ControlUpdateMode.OnPropertyChanged)

        ReferenceValueLbl.Text = _Transfer.CompletedReferenceValue
        DalbeTra.Api.GuiUtils.Bind(ReferenceValueLbl, "Text", _Transfer, "CompletedReferenceValue", DataSourceUpdateMode.OnPropertyChanged, System.Windows.Forms.ControlUpdateMode.OnPropertyChanged)

        ProgressPropertyLbl.Text = _Transfer.ProgressPropertyName
        DalbeTra.Api.GuiUtils.Bind(ProgressPropertyLbl, "Text", _Transfer, "ProgressPropertyName", DataSourceUpdateMode.OnPropertyChanged, System.Windows.Forms.ControlUpdateMode.OnPropertyChanged)

        ProgressDivisorLbl.Text = _Transfer.ProgressDivisor
        DalbeTra.Api.GuiUtils.Bind(ProgressDivisorLbl, "Text", _Transfer, "ProgressDivisor", DataSourceUpdateMode.OnPropertyChanged, System.Windows.Forms.ControlUpdateMode.OnPropertyChanged)

        PropertyWeightLbl.Text = _Transfer.WeightPropertyName
        DalbeTra.Api.GuiUtils.Bind(PropertyWeightLbl, "Text", _Transfer, "WeightPropertyName", DataSourceUpdateMode.OnPropertyChanged, System.Windows.Forms.ControlUpdateMode.OnPropertyChanged)

        NoMatchWeightLbl.Text = _Transfer.NoMatchWeight
        DalbeTra.Api.GuiUtils.Bind(NoMatchWeightLbl, "Text", _Transfer, "NoMatchWeight", DataSourceUpdateMode.OnPropertyChanged, System.Windows.Forms.ControlUpdateMode.OnPropertyChanged)

        DurationMappingLbl.Text = _Transfer.RemainingDurationFieldName
        DalbeTra.Api.GuiUtils.Bind(DurationMappingLbl, "Text", _Transfer, "RemainingDurationFieldName", DataSourceUpdateMode.OnPropertyChanged, System.Windows.Forms.ControlUpdateMode.OnPropertyChanged)

        ' Assigning the text raises TextChanged, which calls DurationModeSwitch; later
        ' ForecastMode changes reach the label through this binding and trigger the same refresh.
        RefDurationLbl.Text = _Transfer.ForecastMode
        DalbeTra.Api.GuiUtils.Bind(RefDurationLbl, "Text", _Transfer, "ForecastMode", DataSourceUpdateMode.OnPropertyChanged, System.Windows.Forms.ControlUpdateMode.OnPropertyChanged)

        RefDurationTLLbl.Text = _Transfer.PlannedDurationFieldName
        DalbeTra.Api.GuiUtils.Bind(RefDurationTLLbl, "Text", _Transfer, "PlannedDurationFieldName", DataSourceUpdateMode.OnPropertyChanged, System.Windows.Forms.ControlUpdateMode.OnPropertyChanged)

        RefDurationDBLbl.Text = _Transfer.PlannedDurationPropertyName
        DalbeTra.Api.GuiUtils.Bind(RefDurationDBLbl, "Text", _Transfer, "PlannedDurationPropertyName", DataSourceUpdateMode.OnPropertyChanged, System.Windows.Forms.ControlUpdateMode.OnPropertyChanged)

        RoundDurationLbl.Text = _Transfer.DurationType
        DalbeTra.Api.GuiUtils.Bind(RoundDurationLbl, "Text", _Transfer, "DurationType", DataSourceUpdateMode.OnPropertyChanged, System.Windows.Forms.ControlUpdateMode.OnPropertyChanged)

        ' A standard Binding with formatting enabled, shown as two-digit day, abbreviated month
        ' name and four-digit year; because control updates happen on property change, the label
        ' refreshes when ReferenceToDate is set from the date picker.
        RefEndDateLbl.DataBindings.Add(New Binding("Text", _Transfer, "ReferenceToDate", True, DataSourceUpdateMode.OnPropertyChanged, Nothing, "dd-MMM-yyyy") With {.ControlUpdateMode = System.Windows.Forms.ControlUpdateMode.OnPropertyChanged})

        ' Lists the display names of the top-level Timeliner tasks of the active document, casting
        ' each child to TimelinerTask.
        RootsCB.DataSource = CType(Autodesk.Navisworks.Api.Application.ActiveDocument.Timeliner, DocumentTimeliner).TasksRoot.Children.Select(Function(t) CType(t, TimelinerTask)).Select(Function(t) t.DisplayName).ToArray
        RootsCB.SelectedItem = _Transfer.PreferredRoot
        ' Attached only after DataSource and the initial selection are set, so filling the list
        ' does not write intermediate selections into PreferredRoot.
        AddHandler RootsCB.SelectedIndexChanged, AddressOf RootsCB_SelectedIndexChanged
        _Transfer.PreferredRoot = RootsCB.SelectedItem

        ' The menu location editor works directly on the transfer's MenuLocation object.
        LocationML.BindLocation(_Transfer.MenuLocation)

        ' Runs after all bindings exist, so the switch methods' writes to _Transfer reach labels
        ' that are already bound.
        RunSwitches()

    End Sub

    ''' <summary>
    ''' F1 opens the progress report help topic; marking the event handled stops it from also
    ''' bubbling to parent controls.
    ''' </summary>
    Private Sub SourceToTimelinerUF_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
        DalbeTra.Api.Gui.HelpMap.HelpMe(Me, "TimelinerProgressReport.html")
        hlpevent.Handled = True
    End Sub

    Private Sub HelpLlbl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles HelpLlbl.LinkClicked
        ' Opens the calendar setup help topic.
        DalbeTra.Api.Gui.HelpMap.HelpMe(Me, "SettinguptheCalendar.html")
    End Sub

    Private Sub RootsCB_SelectedIndexChanged(sender As Object, e As EventArgs)
        _Transfer.PreferredRoot = RootsCB.SelectedItem
    End Sub

    ''' <summary>
    ''' Kept for CalendarLbl, which edits this node's WorkCalendar.
    ''' </summary>
    Private _FromLink As DalbeTra.Api.SensDataNode

    ''' <summary>
    ''' One handler serves all seven database-column labels; the picker offers the view's columns
    ''' and starts at the label's current text. Only OK changes the text, and the binding forwards
    ''' it to the transfer.
    ''' </summary>
    Private Sub DatabaseLbls_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles RefDurationDBLbl.LinkClicked, ActualFinishLbl.LinkClicked, ActualStartLbl.LinkClicked, CompletePropertyLbl.LinkClicked, ProgressPropertyLbl.LinkClicked, ConditionalPropertyLbl.LinkClicked, PropertyWeightLbl.LinkClicked
        Using uf As New RestrictedValuesPickerUF("Select a column from the View", False, _AvailableProperties, CType(sender, LinkLabel).Text, Nothing)
            If uf.ShowDialog = DialogResult.OK Then
                CType(sender, LinkLabel).Text = uf.ValueCB.Text
            End If
        End Using
    End Sub
    ''' <summary>
    ''' Same pattern as the column pickers, but offering Timeliner fields.
    ''' </summary>
    Private Sub TimelinerLbls_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles RefDurationTLLbl.LinkClicked, ConditionalTimelinerFieldLbl.LinkClicked
        Using uf As New RestrictedValuesPickerUF("Select a Timeliner field", False, Utilities.TimelinerFields, CType(sender, LinkLabel).Text, Nothing)
            If uf.ShowDialog = DialogResult.OK Then
                CType(sender, LinkLabel).Text = uf.ValueCB.Text
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Offers only Timeliner user fields; this dialog is created outside a Using block.
    ''' </summary>
    Private Sub TimelinerUserLbls_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles DurationMappingLbl.LinkClicked
        Dim uf As New RestrictedValuesPickerUF("Select a Timeliner user field", False, Utilities.TimelinerUserFields, CType(sender, LinkLabel).Text, Nothing)
        If uf.ShowDialog = DialogResult.OK Then
            CType(sender, LinkLabel).Text = uf.ValueCB.Text
        End If
    End Sub

    ''' <summary>
    ''' Offers preset weights plus the current value. For current text "2.5" the list becomes "0",
    ''' "1", "100", "1.61803", "2.5". A current value equal to a preset, such as "1", appears twice.
    ''' Text that does not parse as a Double is left out of the list but still passed as the
    ''' starting value.
    ''' </summary>
    Private Sub NumberLbls_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles NoMatchWeightLbl.LinkClicked
        Dim value As String = CType(sender, LinkLabel).Text
        ' The numbers are converted to strings with the current culture's number format.
        Dim values As String() = {0, 1, 100, 1.61803}
        Dim number As Double
        If Double.TryParse(value, number) Then
            ReDim Preserve values(values.Length)
            values(values.Length - 1) = value
        End If
        Using uf As New RestrictedValuesPickerUF("Select or enter a number", True, values, value, GetType(Double))
            If uf.ShowDialog = DialogResult.OK Then
                CType(sender, LinkLabel).Text = uf.ValueCB.Text
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Only the named properties affect the warning panel, so other property changes are ignored;
    ''' the names are compared exactly as written.
    ''' </summary>
    Private Sub SetWargningVisible(sender As Object, e As PropertyChangedEventArgs) Handles _Transfer.PropertyChanged
        Select Case e.PropertyName
            Case "ForecastDuration", "ForecastMode", "PreferedReportType"
                SetWarningPanelVisibiliy()
        End Select
    End Sub

    Private Sub SetWarningPanelVisibiliy()
        ' Shown only when forecasting is on and the mode is one of the two calendar-based modes,
        ' the modes whose warning text DurationModeSwitch sets.
        CalendarwarningPnlContainer.Visible = _Transfer.ForecastDuration AndAlso (_Transfer.ForecastMode = ForecastDurationMode.Calendar_Duration_to_Date OrElse _Transfer.ForecastMode = ForecastDurationMode.Calendar_Planned_Duration)
    End Sub

    Private Sub ProgressAttachedObjectsLbl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles ProgressAttachedObjectsLbl.LinkClicked
        ' Toggles the stored flag, then redraws from the new value.
        _Transfer.AdditionalMatchCondition = Not _Transfer.AdditionalMatchCondition
        attachedObjectsSwitch(_Transfer.AdditionalMatchCondition)
    End Sub
    ''' <summary>
    ''' The condition labels are shown only when matching is restricted by a condition.
    ''' </summary>
    Private Sub attachedObjectsSwitch(withCondition As Boolean)
        ProgressAttachedObjectsLbl.Text = IIf(withCondition, "matches of attached objects where", "all matches of attached objects")
        ConditionalPropertyLbl.Visible = withCondition
        ProgressConditionComparerLbl.Visible = withCondition
        ConditionalTimelinerFieldLbl.Visible = withCondition
    End Sub


    ''' <summary>
    ''' This label selects calculated progress, and isCalculatedLbl selects the complete-flag mode;
    ''' each click swaps which panel is shown.
    ''' </summary>
    Private Sub isCompleteLbl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles isCompleteLbl.LinkClicked
        calculatedProgressSwitch(True)
    End Sub
    Private Sub isCalculatedLbl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles isCalculatedLbl.LinkClicked
        calculatedProgressSwitch(False)
    End Sub
    ''' <summary>
    ''' Exactly one of the two panels is visible at a time, and the mode is written to the transfer
    ''' object as well.
    ''' </summary>
    Private Sub calculatedProgressSwitch(isCalculated As Boolean)
        isCalculatedPnl.Visible = isCalculated
        isCompletePnl.Visible = Not isCalculated
        _Transfer.IsCalculatedProgress = isCalculated
    End Sub

    Private Sub EqualsNonNullLbl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles HasReferenceValueLbl.LinkClicked
        referenceValueSwitch(Not _Transfer.CompletedWhenNotNull)
    End Sub
    ''' <summary>
    ''' When any non-null value counts as complete, the reference value label is hidden because no
    ''' value is compared.
    ''' </summary>
    Private Sub referenceValueSwitch(completedWhenNotNull As Boolean)
        _Transfer.CompletedWhenNotNull = completedWhenNotNull
        ReferenceValueLbl.Visible = Not completedWhenNotNull
        HasReferenceValueLbl.Text = IIf(completedWhenNotNull, "is not null", "equals")
    End Sub

    Private Sub SameWeightLbl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles SameWeightLbl.LinkClicked
        weightSwitch(False)
    End Sub

    Private Sub ComponentWeightLbl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles ComponentWeightLbl.LinkClicked
        weightSwitch(True)
    End Sub

    ''' <summary>
    ''' Shows either the same-weight labels or the property-weight labels, never both. Each group's
    ''' link label switches to the other group: SameWeightLbl passes False and ComponentWeightLbl
    ''' passes True.
    ''' </summary>
    Private Sub weightSwitch(isSame As Boolean)
        sameWeightLbl1.Visible = isSame
        SameWeightLbl.Visible = isSame
        diffWeightLbl1.Visible = Not isSame
        PropertyWeightLbl.Visible = Not isSame
        diffWeightLbl2.Visible = Not isSame
        ComponentWeightLbl.Visible = Not isSame
        _Transfer.ISOWeight = isSame
    End Sub

    Private Sub ForecastDurationLbl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles ForecastDurationLbl.LinkClicked
        forecastDurationSwitch(Not _Transfer.ForecastDuration)
    End Sub

    ''' <summary>
    ''' The flag is stored first because DurationModeSwitch reads _Transfer.ForecastDuration to
    ''' decide what to show.
    ''' </summary>
    Private Sub forecastDurationSwitch(forecast As Boolean)
        _Transfer.ForecastDuration = forecast
        DurationMappingLbl.Visible = forecast
        usingDurationLbl.Visible = forecast
        RefDurationLbl.Visible = forecast
        plannedDurationLbl.Visible = forecast
        RoundDurationLbl.Visible = forecast
        DurationModeSwitch()

        ' IIf evaluates both branches and returns Object; here both branches are plain strings.
        ForecastDurationLbl.Text = IIf(forecast, "Forecast", "Don't forecast")
        rmdurLbl.Text = IIf(forecast, "remaining duration to", "remaining duration")

    End Sub

    Private Sub ReferenceDurationLbl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles RefDurationLbl.LinkClicked
        ' Offers the enum member names; the chosen name is parsed back into ForecastDurationMode.
        Dim u As New RestrictedValuesPickerUF("Select a calculation method for reference duration", False, [Enum].GetNames(GetType(ForecastDurationMode)), _Transfer.ForecastMode.ToString, Nothing)
        If u.ShowDialog = DialogResult.OK Then
            ' Setting ForecastMode updates RefDurationLbl through its binding, and the label's
            ' TextChanged then runs DurationModeSwitch.
            _Transfer.ForecastMode = DalbeTra.Api.ConvertUtils.EnumFromString(Of ForecastDurationMode)(u.ValueCB.Text)
        End If
    End Sub
    Private Sub RefDurationLbl_TextChanged(sender As Object, e As EventArgs)
        DurationModeSwitch()
    End Sub
    ''' <summary>
    ''' Shows only the reference source that matches the mode, and only while forecasting. For
    ''' example, Timeliner_Field with forecasting on shows RefDurationTLLbl, hides RefDurationDBLbl
    ''' and the end date, and sets the text "as planned duration".
    ''' </summary>
    Private Sub DurationModeSwitch()
        RefDurationDBLbl.Visible = _Transfer.ForecastMode = ForecastDurationMode.Database_Property AndAlso _Transfer.ForecastDuration
        RefDurationTLLbl.Visible = _Transfer.ForecastMode = ForecastDurationMode.Timeliner_Field AndAlso _Transfer.ForecastDuration
        If _Transfer.ForecastMode = ForecastDurationMode.Calendar_Duration_to_Date Then
            plannedDurationLbl.Text = "from ""Actual Start"" Date to"
            RefEndDateLbl.Visible = _Transfer.ForecastDuration
            ' Re-reads ReferenceToDate into the label as it becomes visible; the null-conditional
            ' skips this if the Text binding is absent.
            RefEndDateLbl.DataBindings("Text")?.ReadValue()
        Else
            RefEndDateLbl.Visible = False
            plannedDurationLbl.Text = "as planned duration"
        End If
        If _Transfer.ForecastMode = ForecastDurationMode.Calendar_Duration_to_Date _
            OrElse _Transfer.ForecastMode = ForecastDurationMode.Calendar_Planned_Duration Then
            ' Non-calendar modes leave the previous text in place, but the warning panel is hidden
            ' for them anyway.
            WarningModeLbl2.Text = _Transfer.ForecastMode.ToString
        End If

    End Sub

    Private Sub RoundDurationLbl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles RoundDurationLbl.LinkClicked
        DurationTypeSwitch()
    End Sub

    ''' <summary>
    ''' With a value, that value is simply stored. Without one, it cycles Decimal to Round to
    ''' RoundUp and back to Decimal, and any other value resets to Decimal.
    ''' </summary>
    Private Sub DurationTypeSwitch(Optional type As DurationType? = Nothing)
        If type.HasValue Then
            _Transfer.DurationType = type.Value
        Else
            Select Case _Transfer.DurationType
                Case DurationType.Decimal
                    _Transfer.DurationType = DurationType.Round
                Case DurationType.Round
                    _Transfer.DurationType = DurationType.RoundUp
                Case Else
                    _Transfer.DurationType = DurationType.Decimal
            End Select
        End If
    End Sub

    Private Sub RefEndDateLbl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles RefEndDateLbl.LinkClicked
        Dim uf As New ViewToTimelinerDatePickerUF
        ' The picker starts at the stored date; only OK writes it back, and the bound
        ' RefEndDateLbl then refreshes.
        uf.Datepicker.Value = _Transfer.ReferenceToDate
        If uf.ShowDialog = DialogResult.OK Then
            _Transfer.ReferenceToDate = uf.Datepicker.Value
        End If
    End Sub

    Private Sub CalendarLbl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles CalendarLbl.LinkClicked
        ' Opens the calendar editor on the work calendar of the node passed to the constructor.
        Dim uf As New DalbeTra.Api.Gui.CalendarSetupUF(_FromLink.WorkCalendar)
        uf.ShowDialog()
    End Sub

    Private Sub CompleteValueLbl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles ReferenceValueLbl.LinkClicked
        ' Free entry is allowed, with common completion markers offered as suggestions.
        Dim uf As New RestrictedValuesPickerUF("Enter value specifying that an item is complete", True, New String() {"1", "100", "Complete", "Done", "Finished", "Installed"}, ReferenceValueLbl.Text, Nothing)
        If uf.ShowDialog = DialogResult.OK Then
            ReferenceValueLbl.Text = uf.ValueCB.Text
        End If
    End Sub

    Private Sub ProgressRefLbl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles ProgressDivisorLbl.LinkClicked
        ' The array has room for the two numeric presets plus every column. With three columns the
        ' list is "1", "100" and the three column names, and with no columns it is just "1" and
        ' "100".
        Dim values(_AvailableProperties.Length - 1 + 2) As String
        values(0) = 1
        values(1) = 100
        _AvailableProperties.CopyTo(values, 2)
        Dim uf As New RestrictedValuesPickerUF("Enter progress divisor (value or property)", True, values, ProgressDivisorLbl.Text, Nothing)
        If uf.ShowDialog = DialogResult.OK Then
            ProgressDivisorLbl.Text = uf.ValueCB.Text
        End If
    End Sub

    ''' <summary>
    ''' When placed in a container, sets the container's right and bottom padding to 5 and its
    ''' background to the system control colour.
    ''' </summary>
    Private Sub PropertiesToViewControl_ParentChanged(sender As Object, e As EventArgs) Handles MyBase.ParentChanged
        If Parent IsNot Nothing Then
            Parent.Padding = New Padding(0, 0, 5, 5)
            Parent.BackColor = SystemColors.Control
        End If
    End Sub
End Class
