' Handles editing cell values, running sequence edits and running user actions from the dispatcher
' grid's current selection. TryEditingValue turns the selected rows into base rows. It edits them
' through a modal form, or clones them as new rows through the view's default create action when
' no base rows exist. The sequence editor is a non-modal form; while it is open, handlers feed
' grid and 3D selection changes into it, and they are removed when it closes. Action menu items
' and keyboard shortcuts go through TryExecuteUserAction, which runs the action over all selected
' base rows inside one transaction on the action's parent. Edits, sequence commits and actions all
' end by refreshing the active view with ValuesModified.
Imports System.ComponentModel
Imports DalbeTra.Api.Gui.Validation

Namespace DalbeTra.Api.Gui
Partial Public Class DispatcherControl
    Inherits System.Windows.Forms.UserControl

#Region "editMI"


    ''' <summary>
    ''' Edits the clicked column for every selected row. It first runs the checks with messages
    ''' shown, so a refused edit only explains why and returns. If base rows exist for the clicked
    ''' column, it runs the edit form and EditRows. Otherwise it builds new rows and runs the
    ''' default create action.
    ''' </summary>
    Private Sub TryEditingValue()
        Try
            If Not Me.CanEditClickedColumnForSelection(True) Then Return

            ' CanEditClickedColumnForSelection has already returned False when the active view is
            ' not a SensEditDataView, so dv is not Nothing from here on.
            Dim dv As SensEditDataView = TryCast(_Controller.ActiveView, SensEditDataView)
            Dim sColumn As DataColumn = _Controller.ActiveView.Columns(Me.MainDGV.ClickedColumn.DataPropertyName)
            ' The selected rows are reversed, the same order used by ExecuteUserAction and by the
            ' sequence loops, which walk SelectedRows from the last index down to 0.
            Dim sRows() As DataRow = (From r As DataGridViewRow In Me.MainDGV.SelectedRows Select DirectCast(r.DataBoundItem, DataRowView).Row).Reverse.ToArray
            ' Maps the displayed, possibly pivoted rows to their underlying rows for this column.
            ' An empty result means the clicked cell has nothing to edit, so the create branch is
            ' taken.
            Dim baseRows() As DataRow = dv.GetBaseRows(sRows, sColumn.ColumnName)

            If baseRows.Count > 0 Then
                ' Edits cases

                Dim baseColumn As String = dv.GetBaseColumnName(sColumn.ColumnName)
                ' The same cached editing form object is handed to the dialog and then to
                ' EditRows, so both work on one instance for the base column.
                Dim efUF = dv.GetCachedEditingForm(baseColumn)

                ' Launch editing UserForm
                Using userForm As New EditFormUF(baseRows, efUF, dv.Parent.Parent.WorkCalendar)
                    ' A cancelled dialog returns before any confirmation or edit; the Finally
                    ' block still resets the cursor.
                    If userForm.ShowDialog <> Windows.Forms.DialogResult.OK Then
                        Return
                    End If
                End Using

                ' The confirmation is given the number of rows to change, for example 5 when five
                ' base rows were resolved; declining stops before EditRows runs.
                If Not Utils.UserConfirmMultiEdit(Me, baseRows.Count) Then
                    Return
                End If

                ' The wait cursor is set only after both dialogs have closed, so the user answers
                ' them with the normal cursor.
                Me.Cursor = Windows.Forms.Cursors.WaitCursor

                dv.EditRows(baseRows, efUF, Nothing, Date.MinValue)
            Else
                ' Creates cases
                Dim action As Actionable = dv.GetDefaultAction(Callback.ActionableType.ActionNew)

                ' Creates a clone of each seed and set default input if live binding exist on seed value
                Dim newBaseRows(sRows.Count - 1) As DataRow
                ' Builds one new row per selected grid row, in the same reversed order as sRows,
                ' so newBaseRows(i) comes from sRows(i).
                For i = 0 To sRows.Count - 1
                    ' The empty column name asks for the row's base row without a column filter.
                    ' If none is found, First throws, and the outer Catch reports the failure.
                    Dim sRow As DataRow = dv.GetBaseRows(New DataRow() {sRows(i)}, "").First
                    ' The clone, not the seed row, receives the default values, so the displayed
                    ' data is not changed before the action runs.
                    Dim newBaseRow As DataRow = sRow.Clone

                    For Each argument In action.Arguments
                        ' Only arguments set to copy a seed value are filled, and only when their
                        ' source names a seed pivot column in one of the pivot's column groups.
                        If argument.DefaultMode = Callback.ActionArgumentDefaultMode.CopySeedValue AndAlso dv.Pivot.ColumnGroups.Any(Function(cg) cg.SeedPivotColumns.Any(Function(pc) pc.Name = argument.DefaultValueSource)) Then
                            ' The seed row comes from the clicked column and does not depend on i.
                            ' Every new row in this loop therefore gets the same seed value.
                            Dim seedRow As DataRow = dv.Pivot.GetPivotedColumnSeedRow(sColumn)
                            ' With no seed row for the column, the clone keeps the value it
                            ' already had.
                            If seedRow IsNot Nothing Then
                                ' Here, we assume the Seed Pivot table has the same column as Item one.
                                newBaseRow(argument.DefaultValueSource) = seedRow(argument.DefaultValueSource)
                            End If
                        End If
                    Next

                    ' Backup newBaseRows for edits operations
                    newBaseRows(i) = newBaseRow
                Next

                ' All new rows are run inside a single transaction. A failure or cancel on any row
                ' rolls back every row and rethrows into the Catch below.
                Me.ExecuteUserActionLoopTransaction(action, newBaseRows)
            End If

            Me.Cursor = Windows.Forms.Cursors.WaitCursor
            ' Both branches end with a refresh, so the grid shows the edited or created values.
            dv.Refresh(RefreshReason.ValuesModified)

        Catch ex As Exception
            MessageBox.Show("Properties changes could not be completed." & vbCrLf & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            ' Runs on every exit path, including the early Returns from cancelled dialogs.
            Me.Cursor = Cursors.Default
        End Try
    End Sub


#End Region

#Region "EditSequence"

    ''' <summary>
    ''' Opens a sequence editor for the clicked column, seeded with the current selection. The form
    ''' is shown without blocking, so this method returns while later selection changes keep adding
    ''' items through the attached handlers.
    ''' </summary>
    Private Sub EditSequenceMI_Click(sender As Object, e As System.EventArgs) Handles EditSequenceMI.Click
        Try
            If Not Me.CanEditClickedColumnForSelection(True) Then Return

            Dim dv As SensEditDataView = TryCast(_Controller.ActiveView, SensEditDataView)
            ' Resolves the clicked column through BoundColumn. A negative clicked index was
            ' already rejected by CanEditClickedColumnForSelection.
            Dim sColumn As DataColumn = Me.BoundColumn(Me.MainDGV.ClickedColumnIndex)

            ' Create a new SequenceEditor
            _EditingSequence = dv.GetEditingPattern(sColumn.ColumnName)
            ' The pattern's items are cleared first, so the sequence starts with only the rows
            ' selected now.
            _EditingSequence.Items.Clear()
            ' Walks SelectedRows from the last index to 0, matching the reversed order used for
            ' edits and actions.
            For i = Me.MainDGV.SelectedRows.Count - 1 To 0 Step -1
                Dim r As DataRow = DirectCast(Me.MainDGV.SelectedRows(i).DataBoundItem, DataRowView).Row
                _EditingSequence.AddItem(r)
            Next
            _SequenceEditingForm = New EditSequenceUF(_EditingSequence)
            ' FormClosed is wired before the form is shown, so closing it always reaches the
            ' cleanup that detaches the selection handlers.
            AddHandler _SequenceEditingForm.FormClosed, AddressOf SequenceEditorUF_Closed
            AttachSequenceHandlers()
            _SequenceEditingForm.Show()

        Catch ex As Exception
            MessageBox.Show("The Sequence cannot be created." & vbCrLf & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Cleans up when the editor closes, in a fixed order. Handlers are detached while
    ''' _EditingSequence is still set, because DetachSequenceHandlers needs it to remove
    ''' SequenceCommitted; only then are the fields cleared.
    ''' </summary>
    Private Sub SequenceEditorUF_Closed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs)
        ' Nothing was committed to the object

        Me.DetachSequenceHandlers()
        _EditingSequence = Nothing
        _SequenceEditingForm.Dispose()
        _SequenceEditingForm = Nothing
    End Sub

    ''' <summary>
    ''' The 3D selection handler is attached only for a match viewer. DetachSequenceHandlers removes
    ''' it under the same condition.
    ''' </summary>
    Private Sub AttachSequenceHandlers()
        If Me._Controller.IsMatchViewer Then AddHandler Me._Controller.SelectionViewer.SelectionChanged, AddressOf Me.Append3DSelectionToSequence
        AddHandler MainDGV.SelectionChanged, AddressOf Me.AppendGridSelectionToSequence
        AddHandler _EditingSequence.SequenceCommitted, AddressOf SequenceCommited
    End Sub

    Private Sub DetachSequenceHandlers()
        If Me._Controller.IsMatchViewer Then RemoveHandler Me._Controller.SelectionViewer.SelectionChanged, AddressOf Me.Append3DSelectionToSequence
        RemoveHandler MainDGV.SelectionChanged, AddressOf Me.AppendGridSelectionToSequence
        ' Guarded because the append handlers call this after _EditingSequence has already been
        ' cleared.
        If _EditingSequence IsNot Nothing Then RemoveHandler _EditingSequence.SequenceCommitted, AddressOf SequenceCommited
    End Sub

    ''' <summary>
    ''' Adds the rows selected in the grid to the open sequence and selects the matching items in
    ''' the editor form.
    ''' </summary>
    Private Sub AppendGridSelectionToSequence(sender As Object, e As System.EventArgs)
        Try
            ' Disconnect event if sequence is closed
            If _EditingSequence Is Nothing Then
                ' A handler that is still attached after the sequence is gone removes itself and
                ' the others on its first call.
                Me.DetachSequenceHandlers()
                Return
            End If

            ' Skip is grid is view filtered (numerous event for humongous data set)
            If _IsViewFiltering Then Return

            ' Skip is committing sequence (less performance sensible)
            If _EditingSequence.IsCommitting Then Return

            ' AddItem returns the sequence item for each row, and these items are the ones
            ' highlighted in the form.
            Dim SequenceItems As New List(Of SequenceItem)
            For i = MainDGV.SelectedRows.Count - 1 To 0 Step -1
                Dim r As DataRow = DirectCast(MainDGV.SelectedRows(i).DataBoundItem, DataRowView).Row
                SequenceItems.Add(_EditingSequence.AddItem(r))
            Next

            ' The form selects exactly the items built from this selection change.
            _SequenceEditingForm.SelectItems(SequenceItems)

        Catch ex As Exception
            MessageBox.Show("Selected rows cannot be added to the Sequence." & vbCrLf & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the rows picked in the 3D viewer to the open sequence, using the 3D selection filter to
    ''' find them in the active view.
    ''' </summary>
    Private Sub Append3DSelectionToSequence(sender As Object, e As SelectionChangeEventArgs)
        Try
            ' Disconnect event if sequence is closed
            If _EditingSequence Is Nothing Then
                Me.DetachSequenceHandlers()
                Return
            End If

            ' While _IsSyncingSelections is set, selection changes from the viewer add nothing to
            ' the sequence.
            If _IsSyncingSelections Then Return

            ' Skip is committing sequence (less performance sensible)
            If _EditingSequence.IsCommitting Then Return

            Dim SequenceItems As New List(Of SequenceItem)
            Dim viewFilter As String = Me.Get3DFilter
            ' With a blank filter no rows are added. SelectItems is still called, with an empty
            ' list.
            If Not String.IsNullOrWhiteSpace(viewFilter) Then
                Dim sRows() As DataRow = _Controller.ActiveView.SelectRows(viewFilter)

                For Each r In sRows
                    SequenceItems.Add(_EditingSequence.AddItem(r))
                Next
            End If

            _SequenceEditingForm.SelectItems(SequenceItems)

        Catch ex As Exception
            MessageBox.Show("Select elements cannot be added to the Sequence." & vbCrLf & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the sequence commits its edits. It refreshes the active view so the grid shows the
    ''' new values.
    ''' </summary>
    Private Sub SequenceCommited(sender As Object, e As System.EventArgs)
        ' The sequence was committed: update all edited values
        Try
            ' Disconnect event if sequence is closed
            If _EditingSequence Is Nothing Then
                Me.DetachSequenceHandlers()
                Return
            End If

            ' Refreshes with ValuesModified, the same reason used after direct edits and actions.
            _Controller.ActiveView.Refresh(RefreshReason.ValuesModified)

        Catch ex As Exception
            MessageBox.Show("The View cannot be refreshed after Sequence edits." & vbCrLf & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Functions"

    ''' <summary>
    ''' Decides whether the clicked column can be edited for every selected row. It checks, in
    ''' order, the view type, the clicked column, the view's CanEdit rule, then the ids of each
    ''' selected row. It returns on the first failure, and shows a message only when withMessages is
    ''' True.
    ''' </summary>
    Private Function CanEditClickedColumnForSelection(ByVal withMessages As Boolean) As Boolean
        Dim dv As SensEditDataView = TryCast(_Controller.ActiveView, SensEditDataView)
        If dv Is Nothing Then
            ' No view
            If withMessages Then MessageBox.Show("This View is not editable.", "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        Else
            ' No clicked column gives a negative index, so BoundColumn returns Nothing and the
            ' check fails without a message.
            Dim sColumn As DataColumn = Me.BoundColumn(Me.MainDGV.ClickedColumnIndex)
            If sColumn Is Nothing Then Return False

            ' Check if editing is supported
            Dim reason As String = ""
            ' reason is filled by CanEdit and appended to the message when it is not empty.
            If Not dv.CanEdit(sColumn.ColumnName, reason) Then
                ' No edit mode setup: do nothing
                If withMessages Then
                    Dim baseColumn As String = dv.GetBaseColumnName(sColumn.ColumnName)
                    Dim message As String = ""
                    If baseColumn <> sColumn.ColumnName Then
                        ' A pivoted column name can contain line breaks, and each vbCrLf is shown
                        ' as ">" to keep the name on one line. For example, "Zone" + vbCrLf + "A"
                        ' becomes "Zone>A", followed by its base column in brackets.
                        message = String.Format("You are not allowed to edit pivoted column '{0}' ({1}).", Replace(sColumn.ColumnName, vbCrLf, ">"), baseColumn)
                    Else
                        message = String.Format("You are not allowed to edit column '{0}'.", baseColumn)
                    End If
                    If reason <> "" Then
                        message &= vbCrLf & reason
                    End If
                    MessageBox.Show(message, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                Return False
            End If

            ' Check selection integrity
            For Each r As DataGridViewRow In Me.MainDGV.SelectedRows
                ' Gets the ids of the base objects behind this grid row for the clicked column;
                ' the row is read late-bound from DataBoundItem.
                Dim rowIds As Object() = dv.GetRowIds(r.DataBoundItem.row, sColumn.ColumnName)
                ' A row with no ids is accepted only when a default create action exists, because
                ' TryEditingValue then creates the rows instead of editing them.
                If rowIds.Count = 0 AndAlso dv.GetDefaultAction(Callback.ActionableType.ActionNew) Is Nothing Then
                    ' No edit mode setup: do nothing
                    If withMessages Then MessageBox.Show("There are no items associated to the clicked cell." & vbCrLf & "If your data is pivoted or the result of a join, you might need to create a new object first." & vbCrLf & "(To avoid this message with pivoted DataView, configure a default 'Create Action')", "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                ' A single DBNull or empty id among a row's ids refuses the whole selection.
                If rowIds.Any(Function(i) IsDBNull(i) OrElse String.IsNullOrEmpty(i)) Then
                    If withMessages Then MessageBox.Show("Edits cannot be made when the Id of a row is NULL or empty." & vbCrLf & "If your data is pivoted or the result of a join, you might need to create a new object first.", "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
            Next

            Return True
        End If
    End Function


    ''' <summary>
    ''' Maps a grid column index to the active view's column through its DataPropertyName. A
    ''' negative index, meaning no column, returns Nothing.
    ''' </summary>
    Private Function BoundColumn(ByVal ColumnIndex As Integer) As DataColumn
        If ColumnIndex < 0 Then Return Nothing
        Dim propertyName As String = Me.MainDGV.Columns(ColumnIndex).DataPropertyName
        Return _Controller.ActiveView.Columns(propertyName)
    End Function

#End Region

#Region "Action Menu"


    ''' <summary>
    ''' Empties and hides the three action menus and their separator, so a view without actions
    ''' leaves no stale items behind.
    ''' </summary>
    Private Sub ClearViewActionsMenu()
        Me.ActionNewMI.DropDownItems.Clear()
        Me.ActionDeleteMI.DropDownItems.Clear()
        Me.ActionOtherMI.DropDownItems.Clear()

        Me.ActionNewMI.Visible = False
        Me.ActionDeleteMI.Visible = False
        Me.ActionOtherMI.Visible = False
        Me.ActionableSeparator.Visible = False
    End Sub

    ''' <summary>
    ''' Rebuilds the action menus from the active view's actionables. A view that is not
    ''' IActionables leaves the menus cleared and hidden.
    ''' </summary>
    Private Sub LoadActiveViewActionsInMenu()
        ' Clean-up menu
        Me.ClearViewActionsMenu()

        If _Controller.ActiveView Is Nothing Then Return

        If TypeOf _Controller.ActiveView Is IActionables Then
            Dim avWithActions As IActionables = DirectCast(_Controller.ActiveView, IActionables)
            If avWithActions.Actionables IsNot Nothing Then
                For Each action As Actionable In avWithActions.Actionables
                    ' The Tag holds the Actionable, which ActionItem_Clicked and the drop-down
                    ' opening handler read back. The check mark marks the default action, and
                    ' clicking does not toggle it.
                    Dim actionMenuItem = New ToolStripMenuItem(action.Name) With {.Tag = action, .Checked = action.IsDefaultAction, .CheckOnClick = False, .ToolTipText = action.Description}
                    AddHandler actionMenuItem.Click, AddressOf ActionItem_Clicked

                    ' Actions of any other type get a menu item with a click handler but are not
                    ' added to a menu.
                    Select Case action.ActionType
                        Case Callback.ActionableType.ActionNew
                            Me.ActionNewMI.DropDownItems.Add(actionMenuItem)
                        Case Callback.ActionableType.ActionDelete
                            Me.ActionDeleteMI.DropDownItems.Add(actionMenuItem)
                        Case Callback.ActionableType.Action
                            Me.ActionOtherMI.DropDownItems.Add(actionMenuItem)
                    End Select
                Next
            End If

            ' Set visible if item(s)
            Me.ActionNewMI.Visible = Me.ActionNewMI.DropDownItems.Count > 0
            ' Each menu is shown only when it received at least one item.
            Me.ActionDeleteMI.Visible = Me.ActionDeleteMI.DropDownItems.Count > 0
            Me.ActionOtherMI.Visible = Me.ActionOtherMI.DropDownItems.Count > 0

            ' Set enabled if valid author
            Dim isEnabled As Boolean = LicenceHolder.Singleton.IsValidAuthor(False)
            ' The menus stay visible without a valid author but are disabled.
            Me.ActionNewMI.Enabled = isEnabled
            Me.ActionDeleteMI.Enabled = isEnabled
            Me.ActionOtherMI.Enabled = isEnabled

            ' Set visible if item(s)
            Me.ActionableSeparator.Visible = Me.ActionNewMI.Visible OrElse Me.ActionDeleteMI.Visible OrElse Me.ActionOtherMI.Visible
        End If
    End Sub

    ''' <summary>
    ''' Shared by all three action menus. Each time a menu opens it recomputes which items are
    ''' enabled. With no selected rows, an action that needs a row source is disabled; every other
    ''' item is re-enabled.
    ''' </summary>
    Private Sub ActionNewMI_DropDownOpening(sender As Object, e As System.EventArgs) Handles ActionNewMI.DropDownOpening, ActionOtherMI.DropDownOpening, ActionDeleteMI.DropDownOpening
        Dim hasClickedSelection As Boolean = MainDGV.SelectedRows.Count > 0
        For Each mi As ToolStripItem In DirectCast(sender, ToolStripDropDownButton).DropDownItems
            Dim enabled As Boolean = True
            If Not hasClickedSelection Then
                If mi.Tag IsNot Nothing AndAlso TypeOf mi.Tag Is Actionable Then
                    Dim ua As Actionable = DirectCast(mi.Tag, Actionable)
                    If ua.NeedRowSource Then
                        enabled = False
                    End If
                End If
            End If
            mi.Enabled = enabled
        Next
    End Sub

    ''' <summary>
    ''' Keyboard shortcuts for the default actions: Ctrl+N runs the create action, Delete runs the
    ''' delete action and Ctrl+E runs the plain action. Modifiers must equal Control exactly, so
    ''' Ctrl+Shift+N matches nothing.
    ''' </summary>
    Private Sub MainDGV_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MainDGV.KeyUp
        ' Actions
        Try
            ' Stop if invalid author
            If Not LicenceHolder.Singleton.IsValidAuthor(False) Then Return

            ' Stop if no view or no IActionables
            If _Controller.ActiveView Is Nothing OrElse Not TypeOf _Controller.ActiveView Is IActionables Then Return
            Dim avWithActions As IActionables = DirectCast(_Controller.ActiveView, IActionables)

            ' Create new rows
            '   ctrl+N on datagridview,
            '   activeview contains dataview,
            '   dataview contains compatible dispatcher configuration
            Dim action As Actionable = Nothing
            If e.KeyCode = Keys.N AndAlso e.Modifiers = Keys.Control Then
                action = avWithActions.GetDefaultAction(Callback.ActionableType.ActionNew)

                ' Delete selected rows
            ElseIf e.KeyCode = Keys.Delete Then
                action = avWithActions.GetDefaultAction(Callback.ActionableType.ActionDelete)

                ' Execute dispatch
            ElseIf e.KeyCode = Keys.E AndAlso e.Modifiers = Keys.Control Then
                action = avWithActions.GetDefaultAction(Callback.ActionableType.Action)
            End If

            ' A view with no default action of that type does nothing. An action that needs rows
            ' is skipped silently when nothing is selected.
            If action IsNot Nothing Then
                ' Stop if no selected row and the action needs row
                If MainDGV.SelectedRows.Count > 0 OrElse Not action.NeedRowSource Then
                    ' Try Execute
                    TryExecuteUserAction(action)
                End If
            End If
        Catch ex As Exception
            ' Shows a generic message without the exception text.
            MessageBox.Show("Default action failed to run.", "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the Actionable stored in the clicked menu item's Tag.
    ''' </summary>
    Private Sub ActionItem_Clicked(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' Abord if clicking a main label
            If Not TypeOf sender Is ToolStripMenuItem Then Return

            ' A missing or foreign Tag raises an error, which the Catch below reports as a failed
            ' action.
            If sender.Tag Is Nothing OrElse Not TypeOf sender.Tag Is Actionable Then Throw New ArgumentException("The action associated with that item is invalid or missing.")

            Dim action As Actionable = DirectCast(sender.Tag, Actionable)

            ' Try Execute
            Me.TryExecuteUserAction(action)

        Catch ex As Exception
            MessageBox.Show("The action failed to execute." & vbCrLf & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs an action, then refreshes the view, in two separate Try blocks. The refresh happens
    ''' even when the action failed or was cancelled, since a rolled-back transaction may still have
    ''' touched the view. A WarningException, such as a user cancel, is shown as a warning rather
    ''' than an error.
    ''' </summary>
    Private Sub TryExecuteUserAction(ByVal Action As Actionable)

        ' Execute action
        Try
            Me.Cursor = Cursors.WaitCursor
            Me.ExecuteUserAction(Action)

            ' The completion message appears only when the ACTION_CONFIRM_COMPLETED setting is on,
            ' and only when no exception was thrown.
            If My.Settings.ACTION_CONFIRM_COMPLETED Then
                MessageBox.Show("Action completed.", "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As ComponentModel.WarningException
            MessageBox.Show(ex.Message, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Catch ex As Exception
            MessageBox.Show("The action failed to execute:" & vbCrLf & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        ' Refresh View after action
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The cursor is set again because the first block may have thrown after setting it.
            Me._Controller.ActiveView.Refresh(RefreshReason.ValuesModified)

        Catch ex As Exception
            MessageBox.Show("View failed to refresh after action execution:" & vbCrLf & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            ' The cursor is reset only here, after both the action and the refresh.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Builds the base rows from the reversed selection, without a column filter, and runs the
    ''' action over them in one transaction.
    ''' </summary>
    Private Sub ExecuteUserAction(ByVal Action As Actionable)
        Dim dataRows() As DataRow = (From dgvr As DataGridViewRow In Me.MainDGV.SelectedRows Select DirectCast(dgvr.DataBoundItem, DataRowView).Row).Reverse.ToArray

        Dim baseRows() As DataRow = Action.Parent.GetBaseRows(dataRows, "")

        ' Begin transaction
        Me.ExecuteUserActionLoopTransaction(Action, baseRows)

    End Sub

    ''' <summary>
    ''' Wraps the whole recursive run in one transaction on the action's parent. Any exception,
    ''' including a user cancel, rolls back every row done so far and is rethrown. From
    ''' TryEditingValue, the rethrown exception reaches that method's generic error message.
    ''' </summary>
    Private Sub ExecuteUserActionLoopTransaction(ByVal Action As Actionable, ByVal baseRows() As DataRow)
        Try
            ' MULTI_TRANSACTION_COMMIT
            ' Begin transaction
            Action.Parent.BeginTransaction()

            ' MULTI_TRANSACTION_COMMIT
            ' Execute code without setting default codes 
            Me.ExecuteUserActionLoop(Action, baseRows, 0, False, 0)

            ' MULTI_TRANSACTION_COMMIT
            ' Accept all
            Action.Parent.CommitTransaction()

        Catch
            ' MULTI_TRANSACTION_COMMIT
            ' Cancel all
            Action.Parent.RollbackTransaction()
            ' Rethrowing keeps the original exception, so callers can still tell a
            ' WarningException apart from a real error.
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Runs the action for baseRows(rowIndex) and recurses for later rows. isYesToAll and
    ''' iterationsNumber are ByRef, so a later level sees the "all" choice and the running count.
    ''' For example, with 3 rows and OKAll chosen on row 0, rows 1 and 2 run without a dialog, and
    ''' recursion stops at row 2 where countRows is 1.
    ''' </summary>
    Private Sub ExecuteUserActionLoop(ByVal Action As Actionable, ByVal baseRows() As DataRow, ByVal rowIndex As Integer, ByRef isYesToAll As Boolean, ByRef iterationsNumber As Integer)
        ' Init first row
        Dim countRows As Integer = 1
        ' Only the very first execution counts as first. After an OKRepeat, the next pass on the
        ' same row loads its arguments as a later iteration.
        Dim isFirstIteration = iterationsNumber = 0
        Dim baseSourceRow As DataRow = Nothing
        ' With no base rows, countRows stays 1 and the source row is Nothing, so the action runs
        ' once without a row. With 4 rows and rowIndex 1, countRows is 3 and the source is
        ' baseRows(1).
        If Not baseRows.IsNullOrEmpty Then
            countRows = baseRows.Count - rowIndex
            baseSourceRow = baseRows(rowIndex)
        End If

        ' Updates default values, but keep Seed relationship as long as there is one
        Action.LoadArguments(isFirstIteration, baseSourceRow, _Controller.GetActiveIdMatch, False)

        ' Get locked inputs still missing after last values updated
        Dim missingLockedInputs() As ActionArgument = Action.MissingLockedInputs

        ' Throw if locked input is missing
        If missingLockedInputs.Count > 0 Then
            ' Lists each missing locked input on its own line. The resulting ArgumentException
            ' ends the loop and rolls back the transaction.
            Dim message As String = "Inputs cannot be null or empty:"
            For Each argument In missingLockedInputs
                message &= vbCrLf & argument.SafeName
            Next
            message &= vbCrLf & "Make sure the default value can be correctly evaluated from the selected row."
            Throw New ArgumentException(message)
        End If

        ' Ignore if always need UserForm or if delete and deleteOnly setting is disactivated
        Dim needDialog As Boolean = Not My.Settings.ACTION_CONFIRM_DELETE_ONLY OrElse Action.ActionType = Callback.ActionableType.ActionDelete

        ' needDialog is True for every action when ACTION_CONFIRM_DELETE_ONLY is off, and only for
        ' delete actions when it is on. NeedUserInput forces a dialog even after the user picked
        ' OKAll.
        If Action.NeedUserInput OrElse (needDialog AndAlso Not isYesToAll) Then
            ' An action without arguments only asks Yes/No/Cancel. No and Cancel both throw, and
            ' isYesToAll is never set on this path, so each row asks again.
            If Action.Arguments.Count = 0 Then
                Dim response As System.Windows.Forms.DialogResult = MessageBox.Show(String.Format("Do you want to execute action '{0}'?", Action.Name), "DalbeTra - Confirmation", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If response = Windows.Forms.DialogResult.Yes Then
                    Action.ExecuteAction()
                    iterationsNumber += 1
                    If countRows > 1 Then
                        Me.ExecuteUserActionLoop(Action, baseRows, rowIndex + 1, isYesToAll, iterationsNumber)
                    End If
                Else
                    Throw New WarningException("User canceled.")
                End If
            Else
                Dim userFormRes As System.Windows.Forms.DialogResult
                Dim dialogRes As DialogResultMultiple = DialogResultMultiple.None
                ' The form is given the number of rows still to go; dialogRes is read after it
                ' closes to choose how to continue.
                Using userForm As New DalbeTra.Api.Gui.ActionUF(Action, countRows)
                    userFormRes = userForm.ShowDialog(dialogRes)
                End Using

                If userFormRes = Windows.Forms.DialogResult.OK Then
                    ' Increment iterationsNumber
                    iterationsNumber += 1

                    ' Multi Dialog
                    Select Case dialogRes
                        ' Runs the same row again with freshly loaded arguments.
                        Case DialogResultMultiple.OKRepeat
                            ' Restart sublevel
                            Me.ExecuteUserActionLoop(Action, baseRows, rowIndex, isYesToAll, iterationsNumber)
                        ' Moves to the next row and keeps asking for each row.
                        Case DialogResultMultiple.OKNext
                            ' Iterate next without OKAll
                            Me.ExecuteUserActionLoop(Action, baseRows, rowIndex + 1, isYesToAll, iterationsNumber)
                        ' Sets isYesToAll, so the following rows take the branch without a dialog
                        ' unless the action needs user input.
                        Case DialogResultMultiple.OKAll
                            ' Iterate next with OKAll
                            isYesToAll = True
                            Me.ExecuteUserActionLoop(Action, baseRows, rowIndex + 1, isYesToAll, iterationsNumber)
                    End Select

                Else
                    ' Canceled
                    If baseRows IsNot Nothing AndAlso baseRows.Count > 1 Then
                        ' With several rows, the cancel message reports how many executions had
                        ' completed, for example "after successful execution on 2 record(s)".
                        If iterationsNumber = 0 Then
                            Throw New WarningException("User canceled all.")
                        Else
                            Throw New WarningException(String.Format("User canceled after successful execution on {0} record(s).", iterationsNumber))
                        End If
                    Else
                        ' With one or no row, a cancel after at least one execution throws
                        ' nothing, so the transaction commits the executions already made.
                        If iterationsNumber = 0 Then
                            Throw New WarningException("User canceled.")
                        Else
                            ' If more than one iteration, there was probably only one element in the baseRows.
                            ' Then, the second user iteration is necessarily the repetition confirmation dialog (yes/no)
                            ' If he answered no, then do not return any error to the user
                        End If
                    End If
                End If
            End If

        Else
            ' Execute action without UserForm
            Action.ExecuteAction()

            ' Increment iterationsNumber
            iterationsNumber += 1

            ' Without isYesToAll, this branch runs the action on the current row only and stops
            ' there.
            If isYesToAll AndAlso countRows > 1 Then
                Me.ExecuteUserActionLoop(Action, baseRows, rowIndex + 1, isYesToAll, iterationsNumber)
            End If
        End If
    End Sub


#End Region

#Region "Utils"

    ''' <summary>
    ''' Returns a selected row counted from the end of SelectedRows. With 3 rows selected, index 0
    ''' reads SelectedRows(2), matching the reversed order used elsewhere; with nothing selected it
    ''' returns Nothing.
    ''' </summary>
    Private Function GetSelectedDataRow(ByVal index As Integer) As DataRow
        Dim i_L As Integer = Me.MainDGV.SelectedRows.Count
        If i_L = 0 Then Return Nothing

        Dim i_R As Integer = i_L - index - 1
        Dim dgvRdv As DataRowView = DirectCast(Me.MainDGV.SelectedRows(i_R).DataBoundItem, DataRowView)
        Return dgvRdv.Row
    End Function

#End Region

#Region "Controller Events"

    ''' <summary>
    ''' Applies the new layout to the grid before activating the row filter builder. Any failure is
    ''' shown as a message and is not raised to the controller.
    ''' </summary>
    Private Sub Controller_ActiveViewLayoutApplied(ByVal sender As Object, ByVal e As SensDataViewLayoutEventArgs)
        Try
            Me.ApplyLayoutToGrid(e.Layout)

            ' Activate rowFilterBuilder
            Me.ActivateRowFilterBuilder()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class

End Namespace
