' Edits the configuration of a transfer that copies viewer model properties into the columns of a
' data view and, optionally, into the arguments of a record-creation action. The constructor
' applies styles and column settings. It then binds the viewer (the property list), the view (its
' editable columns and create actions) and the transfer (checkboxes and the two mapping grids),
' and finally decides whether the action section is shown. A shared, sorted property cache feeds
' the model-property combo columns of both grids. Auto-map buttons, Ctrl+V paste and a reload
' entry in the combos add or change rows in the transfer's mapping lists, which the grids display
' directly.
Imports DalbeTra.Api
Imports DalbeTra.Api.Gui
Imports System.ComponentModel
''' <summary>
''' Hosts two mapping grids. The first maps viewer properties to view columns (TransferMappings).
''' The second maps them to the arguments of the create action named by the transfer
''' (ActionMappings).
''' </summary>
Public Class PropertiesToViewControl

    ''' <summary>
    ''' Assigned only after the constructor's viewer passes IsMatchViewer, so every later use can
    ''' rely on match support.
    ''' </summary>
    Private _Viewer As DalbeTraMatchViewer
    ''' <summary>
    ''' Nothing until BindTransfer runs, which is why BindView and UpdateActionConfigurationState
    ''' test it with ?. or IsNot Nothing.
    ''' </summary>
    Private _Transfer As DataTransferPropertiesToView
    ''' <summary>
    ''' Set by BindView. BindView runs again after the actions editor closes with OK, so create
    ''' actions added there reach the combo.
    ''' </summary>
    Private _View As SensEditDataView

    ''' <summary>
    ''' Display name of the extra entry kept at the top of the property combos.
    ''' </summary>
    Const LOAD_MORE_PROP As String = "Load More.."
    ''' <summary>
    ''' This instance is placed in the cache at creation and is moved back to index 0 after each
    ''' sort, so its position survives re-sorting.
    ''' </summary>
    Private _LoadMorePropWrapper As New PropertyWrapper(LOAD_MORE_PROP, "", "System.String")
    ''' <summary>
    ''' List of viewer properties for the DG ModelProperties combos.
    ''' </summary>
    Private _ViewerPropertiesCache As New ViewerPropertiesList From {_LoadMorePropWrapper}
    ''' <summary>
    ''' Used to disable concurrent CurrentCellDirtyStateChanged events.
    ''' </summary>
    Private _IsProcessingEditMode As Boolean = False

    ''' <summary>
    ''' Create for a given transfer and its associated view.
    ''' </summary>
    Sub New(transfer As DataTransferPropertiesToView, view As SensEditDataView, viewer As DalbeTraViewer)

        InitializeComponent()
        ' Styles the tab control before any binding, so the bound controls are created with the
        ' styled layout.
        DalbeTra.Api.Style.ApplyDalbeTraStyle(TCController, True)
        ' Column display and value members must be set before BindViewer assigns the combo
        ' DataSources and BindTransfer assigns the grid DataSources.
        PrepareBindings()
        ' Formatting is switched on here and again on the SelectedItem binding in BindTransfer.
        CreateActionCB.FormattingEnabled = True

        ' Viewer binding comes first so the property cache exists before the transfer's mappings
        ' are added to it and shown in the grids.
        BindViewer(viewer, transfer)
        ' BindView runs while _Transfer is still Nothing, so it cannot restore a saved action
        ' itself; BindTransfer does that after filling the combo.
        BindView(view)
        ' Attaches the create-action SelectedIndexChanged handler only after the saved action name
        ' has been selected, so that initial selection does not run the handler.
        BindTransfer(transfer)
        ' Runs once every field is set, to show or hide the action section for the loaded state.
        UpdateActionConfigurationState()
    End Sub

    Private Sub PrepareBindings()

        'Data grid and configures
        DalbeTra.Api.Style.ApplyDalbeTraStyle(TransferMappingsDG)
        ' Columns are designer-defined, and each column's DataPropertyName links it to a mapping
        ' property, so the grid must not add columns of its own.
        TransferMappingsDG.AutoGenerateColumns = False
        'DG properties combo for (transfer mapping)
        MissingDGC.DataSource = System.Enum.GetValues(GetType(MissingMappingAction))

        ' FullName is what the user sees. "Self" makes the combo's value the PropertyWrapper
        ' object, and that object is written into the mapping's SourceProperty.
        ModelPropertyDGC.DisplayMember = "FullName"
        ModelPropertyDGC.ValueMember = "Self"
        ModelPropertyDGC.DataPropertyName = "SourceProperty"

        'View column DGC binding
        ViewColumnDGC.DataPropertyName = "TargetName"

        ' The action grid mirrors the transfer grid, with its own column set bound to the same
        ' mapping type.
        DalbeTra.Api.Style.ApplyDalbeTraStyle(ActionMappingsDG)
        ActionMappingsDG.AutoGenerateColumns = False
        ActionMissingDGC.DataSource = System.Enum.GetValues(GetType(MissingMappingAction))

        ' Same Self/SourceProperty scheme as ModelPropertyDGC, so both grids can share the one
        ' property cache.
        ModelPropertyDGC2.DisplayMember = "FullName"
        ModelPropertyDGC2.ValueMember = "Self"
        ModelPropertyDGC2.DataPropertyName = "SourceProperty"

        ' Both grids store their target in TargetName: a view column name here, an action argument
        ' name there.
        ActionParameterDGC.DataPropertyName = "TargetName"
    End Sub

    ''' <summary>
    ''' Bind a viewer to the control along with its configuration.
    ''' </summary>
    Private Sub BindViewer(ByVal viewer As DalbeTraViewer,
                           forTransfer As DataTransferPropertiesToView)

        ' Rejects viewers without Id matching with an ArgumentException. The constructor does not
        ' catch it, so the control is never created for such a viewer.
        If Not viewer.IsMatchViewer() Then
            Throw New ArgumentException("The viewer must support Id Matching.")
        Else
            _Viewer = viewer
        End If

        ' Fills the cache from the viewer before the combos are bound to it.
        UpdateViewerPropertiesCache()

        ' Each combo gets its own BindingSource over the same cache, so the two grids share items
        ' but not the current position.
        ModelPropertyDGC.DataSource = New BindingSource With {
            .DataSource = _ViewerPropertiesCache
            }

        ' The units warning below is built with String.Format, so the label's designer text must
        ' contain {0} and {1} placeholders for the linear and angular display-unit strings.
        ModelPropertyDGC2.DataSource = New BindingSource With {
            .DataSource = _ViewerPropertiesCache
            }

        'Bind units warning
        UnitsWarningLbl.Text = String.Format(UnitsWarningLbl.Text, GetLinearDisplayUnitsString(), GetAngularDisplayUnitsString())
    End Sub


    ''' <summary>
    ''' Can run more than once: from the constructor, and again after the actions editor returns OK.
    ''' Each call rebuilds the column and action lists.
    ''' </summary>
    Private Sub BindView(view As SensDataView)
        ' Also read as SensEditDataView through _View, since the field has that type while the
        ' parameter is the wider SensDataView.
        _View = view

        'Display read-only warning if the user lacks modify permissions on the columns.
        Dim editCols = view.GetEditableColumns()
        ' With no editable columns, the warning panel appears and the view-column combo list is
        ' empty.
        ReadOnlyWarningPnl.Visible = editCols.Length = 0

        'View columns binding
        ViewColumnDGC.DataSource = editCols
        ' Keeps the current action name before the combo is cleared, so a rebind after editing
        ' actions can select it again. It is Nothing on the first call.
        Dim selectedAction = _Transfer?.CreateActionName
        CreateActionCB.Items.Clear()
        ' Only views that implement IActionables can offer create actions; otherwise the combo
        ' stays empty.
        If TypeOf _View Is IActionables Then
            For Each action In DirectCast(_View, IActionables).Actionables
                ' Only CreateRecord actions are listed, since the transfer uses the action to
                ' create records. Other action types are skipped.
                If action.ActionType = ActionableType.CreateRecord Then
                    CreateActionCB.Items.Add(action.Name)
                End If
            Next
        End If

        ' The saved name is selected again only if it still exists. A renamed or deleted action
        ' leaves the combo without a selection.
        If Not String.IsNullOrWhiteSpace(selectedAction) AndAlso CreateActionCB.Items.Contains(selectedAction) Then
            CreateActionCB.SelectedItem = selectedAction
        End If

        ' An empty action list disables the combo, so no create action can be chosen.
        CreateActionCB.Enabled = CreateActionCB.Items.Count > 0

    End Sub

    ''' <summary>
    ''' Bind a transfer to the control along with its configuration.
    ''' </summary>
    Private Sub BindTransfer(transfer As DataTransferPropertiesToView)

        ' Stored before the bindings below, which all read from this field.
        _Transfer = transfer

        ' Most checkboxes bind two-way and update on each change, so the transfer holds the
        ' current state without any save step.
        GuiUtils.Bind(SelectionOnlyCBx, "Checked",
             _Transfer, "SelectionOnly",
             DataSourceUpdateMode.OnPropertyChanged,
             ControlUpdateMode.OnPropertyChanged)

        ' Same two-way, immediate binding as SelectionOnly.
        GuiUtils.Bind(InheritCbx, "Checked",
             _Transfer, "Inherit",
             DataSourceUpdateMode.OnPropertyChanged,
             ControlUpdateMode.OnPropertyChanged)

        ' Same two-way, immediate binding as SelectionOnly.
        GuiUtils.Bind(UseDisplayUnitsCBx, "Checked",
             _Transfer, "UseDisplayUnit",
             DataSourceUpdateMode.OnPropertyChanged,
             ControlUpdateMode.OnPropertyChanged)

        ' One-way, because DataSourceUpdateMode.Never keeps panel visibility from writing back.
        ' The warning shows only while UseDisplayUnit is true. The dismiss button hides it again,
        ' until the property next changes.
        GuiUtils.Bind(UnitWarningPnlContainer, "Visible",
                        _Transfer, "UseDisplayUnit",
                        DataSourceUpdateMode.Never,
                        ControlUpdateMode.OnPropertyChanged)

        ' This checkbox and TerminateOnMissing2CBx both bind ExitOnMissingProperty, so the two
        ' tabs show the same value. Only this one has the CheckedChanged handler that hides the
        ' missing-action columns.
        GuiUtils.Bind(TerminateOnMissingCBx, "Checked",
             _Transfer, "ExitOnMissingProperty",
             DataSourceUpdateMode.OnPropertyChanged,
             ControlUpdateMode.OnPropertyChanged)


        ' Second view of ExitOnMissingProperty, for the action tab.
        GuiUtils.Bind(TerminateOnMissing2CBx, "Checked",
             _Transfer, "ExitOnMissingProperty",
             DataSourceUpdateMode.OnPropertyChanged,
                        ControlUpdateMode.OnPropertyChanged)


        ' Checked here shows or hides the action combo and edit button through the two one-way
        ' bindings below. CreateNewRecordsCBx_CheckedChanged then decides whether the action grid
        ' shows.
        GuiUtils.Bind(CreateNewRecordsCBx, "Checked",
                        _Transfer, "CreateNewRecords",
                        DataSourceUpdateMode.OnPropertyChanged,
                        ControlUpdateMode.OnPropertyChanged)

        ' One-way visibility bindings: the action picker and its edit button appear only while
        ' CreateNewRecords is true.
        GuiUtils.Bind(CreateActionCB, "Visible",
                        _Transfer, "CreateNewRecords",
                        DataSourceUpdateMode.Never,
                        ControlUpdateMode.OnPropertyChanged)
        ' Same one-way visibility binding as the action combo.
        GuiUtils.Bind(EditActionBtn, "Visible",
                        _Transfer, "CreateNewRecords",
                        DataSourceUpdateMode.Never,
                        ControlUpdateMode.OnPropertyChanged)


        ' Adds the mapped properties to the cache before the grids are bound. Without this, a
        ' combo cell holding a property absent from the viewer would have no matching item.
        AddTransferMissingProperties(_Transfer)
        ' The grid edits the transfer's mapping list directly. Auto-map and paste changes
        ' therefore land in the transfer itself.
        TransferMappingsDG.DataSource = _Transfer.TransferMappings
        ' The menu location control binds to the transfer's own MenuLocation object.
        LocationML.BindLocation(_Transfer.MenuLocation)

        'Action string setter, if the action doesn't exists returns nothing
        If Not String.IsNullOrWhiteSpace(_Transfer.CreateActionName) AndAlso CreateActionCB.Items.Contains(_Transfer.CreateActionName) Then
            ' Restores the saved create action now that BindView has filled the combo. The handler
            ' is not attached yet, so this does not fire it.
            CreateActionCB.SelectedItem = _Transfer.CreateActionName
        End If

        ' The action grid is bound even when no action is selected. Its visibility is controlled
        ' by UpdateActionConfigurationState.
        ActionMappingsDG.DataSource = _Transfer.ActionMappings

        ' Attached last, so only later user changes push CreateActionName and refresh the action
        ' section.
        AddHandler CreateActionCB.SelectedIndexChanged, AddressOf CreateActionCB_SelectedIndexChanged
        ' Two-way binding of the selected action to CreateActionName. The handler above also
        ' assigns the property, so both paths write the same value.
        GuiUtils.Bind(CreateActionCB, "SelectedItem", _Transfer, "CreateActionName", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged).FormattingEnabled = True

    End Sub

    ''' <summary>
    ''' Adds the mapping properties of the target and action to the list of known viewer properties.
    ''' </summary>
    Private Sub AddTransferMissingProperties(forTransfer As DataTransferPropertiesToView)
        'Add properties configured in the transfer that may not exist anymore
        _ViewerPropertiesCache.AddRange((From m In forTransfer.TransferMappings Select m.SourceProperty), False)
        ' Action mappings feed the same cache, because both grids' property combos share it.
        _ViewerPropertiesCache.AddRange((From m In forTransfer.ActionMappings Select m.SourceProperty), False)


        'This is the way to make sorting on a bounded grid combobox possible
        SortWithLoadMore()
    End Sub

    ''' <summary>
    ''' Per-row missing actions are hidden in both grids while "terminate on missing" is checked.
    ''' </summary>
    Private Sub ExitOnMissingCBx_CheckedChanged(sender As Object, e As EventArgs) Handles TerminateOnMissingCBx.CheckedChanged
        MissingDGC.Visible = Not TerminateOnMissingCBx.Checked
        ActionMissingDGC.Visible = Not TerminateOnMissingCBx.Checked
    End Sub

    ''' <summary>
    ''' Any auto-map failure is reported in a dialog instead of escaping the click. Rows added
    ''' before the failure stay in the grid.
    ''' </summary>
    Private Sub AutoMapBtn_Click(sender As Object, e As EventArgs) Handles AutoMapBtn.Click
        Try
            AutoMapUpdate()
        Catch ex As Exception
            MessageBox.Show("Mapping cannot be infered." & vbCrLf & ex.Message,
                            "DalbeTra Exception",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Adds one mapping per view column that has none yet, matching each column name to the closest
    ''' viewer property. Existing mappings are never replaced. ToDictionary throws on two properties
    ''' with the same FullName, and that error ends up in the button's dialog.
    ''' </summary>
    Private Sub AutoMapUpdate()
        'Do best match mapping for properties that don't have it yet
        Dim viewerProperties As Dictionary(Of String, PropertyWrapper) = _Viewer.ViewerProperties.ToDictionary(Function(p) p.FullName)
        ' A column already targeted by any mapping row is skipped, so repeated clicks do not add
        ' duplicates.
        Dim viewColumns() As String = _View.ColumnsNames
        For Each column As String In viewColumns
            If Not HasTransferMapping(_Transfer, column) Then
                ' The row is added even when no good match exists, so whatever FuzzyMatch returns
                ' becomes the source.
                _Transfer.TransferMappings.Add(New ViewerToViewSyncMapping With {.SourceProperty = viewerProperties.FuzzyMatch(column), .TargetName = column})
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same error handling as the first auto-map button, applied to the action grid.
    ''' </summary>
    Private Sub AutoMap2Btn_Click(sender As Object, e As EventArgs) Handles AutoMap2Btn.Click
        Try
            AutoMapAction()
        Catch ex As Exception
            MessageBox.Show("Mapping cannot be infered." & vbCrLf & ex.Message,
                            "DalbeTra Exception",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same best-match fill as AutoMapUpdate, but over the create action's arguments. With no
    ''' resolvable action it returns and changes nothing.
    ''' </summary>
    Private Sub AutoMapAction()

        ' The action is looked up by the transfer's CreateActionName on the current view, so it
        ' follows the combo selection.
        Dim action = _Transfer.GetCreateAction(_View)
        If action Is Nothing Then
            Return
        End If

        'Do best match mapping for properties that don't have it yet
        Dim viewerProperties As Dictionary(Of String, PropertyWrapper) = _Viewer.ViewerProperties.ToDictionary(Function(p) p.FullName, Function(p) p)

        For Each argument In action.Arguments
            ' Non-editable arguments get no mapping, because they cannot take a value from the
            ' viewer.
            If argument.EditMode = ActionArgumentEditMode.NonEditable Then
                'ignore the arguments we cannot edit
                Continue For
            End If

            ' An argument that already has a row is kept, so user edits survive a rerun.
            If Not HasActionMapping(_Transfer, argument) Then

                _Transfer.ActionMappings.Add(New ViewerToViewSyncMapping With {.SourceProperty = viewerProperties.FuzzyMatch(argument.Name), .TargetName = argument.Name})
            End If
        Next
    End Sub

    ''' <summary>
    ''' Updates action configuration stage that in turns resets action mappings if an action is selected.
    ''' </summary>
    Private Sub CreateActionCB_SelectedIndexChanged(sender As Object, e As EventArgs)
        Try
            ' SelectedItem is Nothing after Delete clears the combo. The ?. operator then stores
            ' Nothing as the action name, and the action section is hidden.
            _Transfer.CreateActionName = CreateActionCB.SelectedItem?.ToString()
            ' Choosing an action whose mapping list is empty triggers AutoMapAction through this
            ' call. A list that already has rows is left as it is.
            UpdateActionConfigurationState()
        Catch ex As Exception
            MessageBox.Show($"Mapping cannot be infered.{vbCrLf}{ex.Message}",
                            "DalbeTra Exception",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CreateNewRecordsCBx_CheckedChanged(sender As Object, e As EventArgs) Handles CreateNewRecordsCBx.CheckedChanged
        Try
            ' Re-evaluates visibility on each check change. Turning the option on with an action
            ' already selected shows the action grid again.
            UpdateActionConfigurationState()
        Catch ex As Exception
            MessageBox.Show($"Action display issue.{vbCrLf}{ex.Message}",
                            "DalbeTra Exception",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Display action configuration if everything is valid for the creation and the option to create is selected.
    ''' </summary>
    Private Sub UpdateActionConfigurationState()
        ' The action section is shown only when all five hold: a view exists, the view is
        ' actionable, a transfer exists, an action is selected, and CreateNewRecords is checked.
        ' For example, an actionable view with a selected action but CreateNewRecords unchecked
        ' gives False and hides the section.
        Dim isActionable As Boolean = (_View IsNot Nothing) AndAlso _View.IsActionable AndAlso
            (_Transfer IsNot Nothing) AndAlso CreateActionCB.SelectedItem IsNot Nothing AndAlso CreateNewRecordsCBx.Checked

        If isActionable Then
            ActionConfigTLyt.Visible = True
            AutoMap2Btn.Visible = True
            ' The argument-name list is rebuilt from the currently selected action each time, so
            ' the combo offers only that action's arguments.
            ActionParameterDGC.DataSource = ActionParameterNames(_Transfer, _View)
            ' Auto-mapping runs only for an empty mapping list, so switching between actions does
            ' not overwrite rows the user already set up.
            If _Transfer.ActionMappings.IsNullOrEmpty Then
                AutoMapAction()

            End If
        Else
            ' Clears the selection before hiding, so no action-grid cell stays selected while the
            ' section is hidden.
            ActionMappingsDG.ClearSelection()
            ActionConfigTLyt.Visible = False
            AutoMap2Btn.Visible = False
        End If

    End Sub

    Private Sub CreateActionCB_KeyDown(sender As Object, e As KeyEventArgs) Handles CreateActionCB.KeyDown
        ' Delete clears the chosen action. The SelectedIndexChanged handler then stores Nothing in
        ' the transfer and hides the action section.
        If e.KeyCode = Keys.Delete Then
            CreateActionCB.SelectedItem = Nothing
        End If
    End Sub

    Private Sub EditActionBtn_Click(sender As Object, e As EventArgs) Handles EditActionBtn.Click
        Try
            ' The editor needs an actionable view. Without one, the thrown exception ends up in
            ' the same dialog as editor errors.
            If _View Is Nothing OrElse Not _View.IsActionable Then
                Throw New Exception("The target View is missing or doesn't support actions.")
            End If

            ' The dialog is disposed by Using whether or not the user confirms.
            Using cfguf As New DataViewConfigurationUF(_View)
                If cfguf.ShowDialog() = DialogResult.OK Then
                    ' Only OK re-reads the view, refreshing the create-action list and the
                    ' editable columns. A cancelled edit leaves the combo as it was.
                    BindView(_View)
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show($"An error occured with the actions editor:{vbCrLf}{ex.Message}",
                            "DalbeTra Exception",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Handling DataError keeps DataGridView from showing its default error dialog, for example
    ''' when a combo cell holds a value not found in its item list. Leaving the handler empty
    ''' ignores these errors silently.
    ''' </summary>
    Private Sub IDGrid_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles TransferMappingsDG.DataError, ActionMappingsDG.DataError

    End Sub

    ''' <summary>
    ''' Synchronize the viewer properties caches with the ones in Navisworks.
    ''' </summary>
    Private Sub UpdateViewerPropertiesCache()
        ' Merges the viewer's current properties into the cache, which then gets re-sorted. Both
        ' grids see the result through their BindingSources.
        _ViewerPropertiesCache.AddRange(_Viewer.ViewerProperties, True)
        SortWithLoadMore()
    End Sub

    ''' <summary>
    ''' Sort and ensure Load more is the first.
    ''' </summary>
    Private Sub SortWithLoadMore()
        ' Sorting by FullName also moves the Load More entry. The Move that follows puts it back
        ' at index 0, so the entry always heads the list.
        _ViewerPropertiesCache.Sort("FullName", ListSortDirection.Ascending)

        'Place the button at the top
        _ViewerPropertiesCache.Move(_LoadMorePropWrapper, 0)
    End Sub

    ''' <summary>
    ''' Asks the viewer for its properties again, then merges them into the cache. A failure shows a
    ''' dialog and leaves the cache unchanged.
    ''' </summary>
    Private Sub TryReloadModelProperties()
        Try
            _Viewer.FetchViewerProperties(False)
            UpdateViewerPropertiesCache()
        Catch ex As Exception
            MessageBox.Show("Properties listing error: " & ex.Message,
                            "DalbeTra Exception",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Handles load more and prevent the drop down to be open if the user choose it.
    ''' </summary>
    Private Sub MappingsDG_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles TransferMappingsDG.CurrentCellDirtyStateChanged, ActionMappingsDG.CurrentCellDirtyStateChanged

        ' The Load More path calls CancelEdit, which can raise this event again for the same cell.
        ' The flag makes that nested call return at once.
        If _IsProcessingEditMode Then
            Return
        End If

        Dim DGV As DataGridView = DirectCast(sender, DataGridView)
        ' Each grid has its own model-property column, so the sender picks which column index
        ' counts as the trigger.
        Dim modelPropColId As Integer = IIf(DGV Is TransferMappingsDG, ModelPropertyDGC.Index, ModelPropertyDGC2.Index)

        Try
            ' Set inside the Try, so the Finally clears it on every return path, including the
            ' early ones below.
            _IsProcessingEditMode = True
            Dim cell As DataGridViewCell = DGV.CurrentCell

            If cell Is Nothing Then
                Return
            End If

            ' Ignores header rows and every column other than the model property combo.
            If cell.RowIndex < 0 OrElse cell.ColumnIndex <> modelPropColId Then
                'we only want to interact with the cell Value event : skip.
                Return
            End If

            ' EditedFormattedValue is the text currently chosen in the editing combo. When it
            ' equals this literal, the edit is cancelled so the cell keeps its old value, and the
            ' property list is reloaded.
            If cell.EditedFormattedValue.ToString() = "Load More..." Then
                DGV.CancelEdit()
                TryReloadModelProperties()
            End If


        Finally
            _IsProcessingEditMode = False
        End Try


    End Sub

    ''' <summary>
    ''' Hides the panel directly, without changing UseDisplayUnit. The one-way binding shows it
    ''' again on the next change of that property.
    ''' </summary>
    Private Sub UnitWarningDismissBtn_Click(sender As Object, e As EventArgs) Handles UnitWarningDismissBtn.Click
        UnitWarningPnlContainer.Hide()
    End Sub

    ''' <summary>
    ''' Opens the Id match configuration for this viewer, with the bound view as both the candidate
    ''' list and the selected view.
    ''' </summary>
    Private Sub IDMatchPreviewBtn_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles IDMatchPreviewBtn.LinkClicked
        Try
            ConfigureIdMatch(_Viewer, {_View}, _View, Nothing)
        Catch ex As Exception
            MessageBox.Show("ID Match load error: " & ex.Message,
                            "DalbeTra Exception",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Ctrl+V pastes tab-separated clipboard text into the transfer grid, starting at the current
    ''' cell and filling right, then down.
    ''' </summary>
    Private Sub TransferMappingsDG_KeyDown(sender As Object, e As KeyEventArgs) Handles TransferMappingsDG.KeyDown
        'Check if Ctrl + V is being held down
        If e.Modifiers = Keys.Control AndAlso e.KeyCode = Keys.V Then
            Dim value As String = Nothing
            Dim columnIndex As Integer = 0, rowIndex As Integer = 0
            Try
                ' A grid with no current cell throws here, and the exception ends up in the paste
                ' dialog below.
                Dim rowStartPaste As Integer = TransferMappingsDG.CurrentCell.RowIndex
                Dim colStartPaste As Integer = TransferMappingsDG.CurrentCell.ColumnIndex
                ' Splitting on both LF and CR while removing empty entries treats CRLF as a single
                ' break, so "A\tB\r\nC\tD" gives two rows, "A\tB" and "C\tD". Blank lines are
                ' dropped as well.
                Dim pasteString() As String = Clipboard.GetText.Split(New String() {vbLf, vbCr}, StringSplitOptions.RemoveEmptyEntries)
                ' When the missing-action column is hidden, an offset of -1 shifts the missing and
                ' view-column cases one place left. A pasted column index one lower than the
                ' designer index then still reaches its case.
                Dim missingValueOffset As Integer = IIf(MissingDGC.Displayed, 0, -1)
                'Loop through the clipboard's string array
                For rowOffset As Integer = 0 To pasteString.Count - 1
                    ' Each row is split on tabs, so pasted column k lands in grid column
                    ' colStartPaste + k.
                    Dim pasteRow() As String = pasteString(rowOffset).Split(vbTab)
                    ' Rows(rowIndex) throws once the paste runs past the last grid row. The catch
                    ' then reports the value and cell, and cells already pasted keep their values.
                    rowIndex = rowStartPaste + rowOffset

                    For colOffset As Integer = 0 To pasteRow.Count - 1
                        value = pasteRow(colOffset)
                        columnIndex = colStartPaste + colOffset

                        'Set the cell's value. If the cell you're Setting to is a combo box cell, add a check to
                        'see if there is a value that matches. Otherwise it will throw an error
                        Dim test As DataGridViewCell = TransferMappingsDG.Rows(rowIndex).Cells(columnIndex)
                        'Cause the  cell to become visible
                        If test.Displayed Then
                            ' Only a visible cell becomes current. Off-screen cells are still
                            ' written, but without moving the current cell.
                            TransferMappingsDG.CurrentCell = test
                        End If
                        ' The cell is marked dirty before the value is set and committed by
                        ' EndEdit afterwards, so the bound mapping row receives each pasted value.
                        TransferMappingsDG.NotifyCurrentCellDirty(True)
                        'Some how the cells must be set by order of the display index, this sounds more like a 
                        'bug in datagridview than something realy desired.
                        Select Case columnIndex
                            ' A pasted property name is matched to a cache entry by FullName. An
                            ' unknown name gets a new wrapper built from it, which is added to the
                            ' cache so the combo cell has a matching item.
                            Case ModelPropertyDGC.DisplayIndex
                                Dim fullName As String = value
                                Dim prop As PropertyWrapper = _ViewerPropertiesCache.FirstOrDefault(Function(p) p.FullName = fullName)
                                If prop Is Nothing Then
                                    prop = PropertyWrapper.FromFullName(fullName)
                                    _ViewerPropertiesCache.Add(prop)
                                End If
                                With test
                                    .Value = prop
                                    .Selected = True
                                End With

                            Case MissingDGC.DisplayIndex + missingValueOffset
                                With test
                                    ' The pasted text is turned into a MissingMappingAction. Text
                                    ' that does not convert fails through the catch below.
                                    .Value = ConvertUtils.EnumFromString(Of MissingMappingAction)(value)
                                    .Selected = True
                                End With
                            ' The view-column case writes the view's own column name when the view
                            ' has the pasted column, and Nothing otherwise, so unknown names clear
                            ' the target instead of storing free text.
                            Case Column1.DisplayIndex + missingValueOffset, ViewColumnDGC.DisplayIndex + missingValueOffset
                                With TransferMappingsDG.Rows(rowIndex).Cells(ViewColumnDGC.DisplayIndex)
                                    If _View.HasColumn(value) Then
                                        .Value = _View.Columns(value).ColumnName
                                    Else
                                        .Value = Nothing
                                    End If
                                    .Selected = True
                                End With
                            ' Pasted columns past the mappable ones are skipped without error.
                            Case Else
                                'Ignore unmappable column cell.
                        End Select

                        ' Commits each cell on its own, so a later failure leaves the earlier
                        ' cells committed.
                        TransferMappingsDG.EndEdit()
                        TransferMappingsDG.NotifyCurrentCellDirty(False)
                    Next
                Next
            Catch ex As Exception
                MessageBox.Show($"Value '{value}' cannot be pasted in in cell ({rowIndex},{columnIndex}): {vbCrLf}{ex.Message}",
                            "DalbeTra Exception",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Exclamation)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same paste logic as the transfer grid, applied to the action grid. Pasted argument names are
    ''' checked against the selected create action.
    ''' </summary>
    Private Sub ActionMappingsDG_KeyDown(sender As Object, e As KeyEventArgs) Handles ActionMappingsDG.KeyDown
        'Check if Ctrl + V is being held down
        If e.Modifiers = Keys.Control AndAlso e.KeyCode = Keys.V Then
            Dim value As String = Nothing
            Dim columnIndex As Integer = 0, rowIndex As Integer = 0
            Try
                Dim rowStartPaste As Integer = ActionMappingsDG.CurrentCell.RowIndex
                Dim colStartPaste As Integer = ActionMappingsDG.CurrentCell.ColumnIndex
                Dim pasteString() As String = Clipboard.GetText.Split(New String() {vbLf, vbCr}, StringSplitOptions.RemoveEmptyEntries)
                ' Resolved once per paste. If no action is selected, the argument case below
                ' throws, and the failure is reported through the catch.
                Dim action As Actionable = _Transfer.GetCreateAction(_View)
                ' Same hidden-column shift as in the transfer grid paste, based on whether
                ' ActionMissingDGC is displayed.
                Dim missingValueOffset As Integer = IIf(ActionMissingDGC.Displayed, 0, -1)
                'Loop through the clipboard's string array
                For rowOffset As Integer = 0 To pasteString.Count - 1
                    Dim pasteRow() As String = pasteString(rowOffset).Split(vbTab)
                    rowIndex = rowStartPaste + rowOffset

                    For colOffset As Integer = 0 To pasteRow.Count - 1
                        value = pasteRow(colOffset)
                        columnIndex = colStartPaste + colOffset

                        'Set the cell's value. If the cell you're Setting to is a combo box cell, add a check to
                        'see if there is a value that matches. Otherwise it will throw an error
                        Dim test As DataGridViewCell = ActionMappingsDG.Rows(rowIndex).Cells(columnIndex)
                        'Cause the  cell to become visible
                        If test.Displayed Then
                            ActionMappingsDG.CurrentCell = test
                        End If
                        ActionMappingsDG.NotifyCurrentCellDirty(True)
                        'Some how the cells must be set by order of the display index, this sounds more like a 
                        'bug in datagridview than something realy desired.
                        Select Case columnIndex
                            ' Uses the shared cache as in the transfer grid, so a property added
                            ' here also shows in the other grid's combos.
                            Case ModelPropertyDGC2.DisplayIndex
                                Dim fullName As String = value
                                Dim prop As PropertyWrapper = _ViewerPropertiesCache.FirstOrDefault(Function(p) p.FullName = fullName)
                                If prop Is Nothing Then
                                    prop = PropertyWrapper.FromFullName(fullName)
                                    _ViewerPropertiesCache.Add(prop)
                                End If
                                With test
                                    .Value = prop
                                    .Selected = True
                                End With

                            Case ActionMissingDGC.DisplayIndex + missingValueOffset
                                With test
                                    .Value = ConvertUtils.EnumFromString(Of MissingMappingAction)(value)
                                    .Selected = True
                                End With
                            ' The cell first receives the raw text and then, through the lookup
                            ' below, either the matching argument's Name or Nothing. The second
                            ' assignment decides the final value.
                            Case Column2.DisplayIndex + missingValueOffset, ActionParameterDGC.DisplayIndex + missingValueOffset
                                With ActionMappingsDG.Rows(rowIndex).Cells(ActionParameterDGC.DisplayIndex)
                                    .Value = value
                                    .Selected = True
                                End With
                                With ActionMappingsDG.Rows(rowIndex).Cells(ActionParameterDGC.DisplayIndex)

                                    ' Argument lookup by the pasted name. A name the action does
                                    ' not have leaves the target empty.
                                    If action.Argument(value) IsNot Nothing Then
                                        .Value = action.Argument(value).Name
                                    Else
                                        .Value = Nothing
                                    End If
                                    .Selected = True
                                End With
                            Case Else

                        End Select

                        ' Each pasted cell is committed before the next one, as in the transfer
                        ' grid.
                        ActionMappingsDG.EndEdit()
                        ActionMappingsDG.NotifyCurrentCellDirty(False)
                    Next
                Next
            Catch ex As Exception
                MessageBox.Show($"Value '{value}' cannot be pasted in in cell ({rowIndex},{columnIndex}): {vbCrLf}{ex.Message}",
                            "DalbeTra Exception",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Exclamation)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Supplies the argument-name combo items for the selected create action. It returns Nothing
    ''' when no action resolves, which leaves the combo without items.
    ''' </summary>
    Private Function ActionParameterNames(transfer As DataTransferPropertiesToView, view As SensDataView) As String()
        Dim action As Actionable = transfer.GetCreateAction(view)
        If action Is Nothing Then
            Return Nothing
        Else
            ' Lists every argument, including non-editable ones, although AutoMapAction skips
            ' those.
            Return (From x As ActionArgument In action.Arguments Select x.Name).ToArray()
        End If
    End Function

    ''' <summary>
    ''' Linear scan by TargetName. Auto-map uses it so each view column gets at most one generated
    ''' mapping.
    ''' </summary>
    Private Function HasTransferMapping(transfer As DataTransferPropertiesToView, columnName As String) As Boolean
        For Each column In transfer.TransferMappings
            If column.TargetName = columnName Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Matches on argument name only, mirroring HasTransferMapping for the action grid.
    ''' </summary>
    Private Function HasActionMapping(transfer As DataTransferPropertiesToView, arg As ActionArgument) As Boolean
        For Each column In transfer.ActionMappings
            If column.TargetName = arg.Name Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' When placed in a container, gives the host a 5-pixel right and bottom padding and the system
    ''' control background. Nothing is changed when the control is removed (Parent is Nothing).
    ''' </summary>
    Private Sub PropertiesToViewControl_ParentChanged(sender As Object, e As EventArgs) Handles Me.ParentChanged
        If Me.Parent IsNot Nothing Then
            Me.Parent.Padding = New Padding(0, 0, 5, 5)
            Me.Parent.BackColor = SystemColors.Control
        End If
    End Sub

    Private Sub Control_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
        ' F1 or the help button on this control opens the help page for property-to-view
        ' transfers.
        HelpMap.HelpMe(Me, "FromProperties.html")
    End Sub
End Class
