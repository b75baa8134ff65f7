' Edits a SQL view's configuration in a Windows Forms user control: its select query, updatable
' columns, actions and notification settings. The constructor copies each setting into its
' control, binds the two together, and gives the view's column and action lists to the grids as
' data sources, so the grids, dialogs and handlers all change the same view object. Dialog
' handlers open a modal editor, write back only on OK, and show any exception in a message box
' rather than letting it escape. Notification testing hooks the view's DataChanged event for one
' refresh and reads the outcome from a shared field.
Imports System.ComponentModel

Imports DalbeTra.Api
Imports DalbeTra.Api.Gui

Public Class SqlViewControl

    ''' <summary>
    ''' The view being edited. It is set once in the constructor and read by every handler.
    ''' </summary>
    Private _View As SqlDataView
    ''' <summary>
    ''' Last error message reported through DataChanged during a notification test. It is cleared
    ''' before each test and read right after the refresh.
    ''' </summary>
    Private _SubscriptionException As String

    ''' <summary>
    ''' Styles the tool strip and grids, then wires each setting to the view. Values are assigned
    ''' before binding so the controls show the current settings even before any change
    ''' notification.
    ''' </summary>
    Public Sub New(View As SqlDataView)
        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        RendererExtensions.ApplyDalbeTraStyle(ActionTS)
        DalbeTra.Api.Style.ApplyDalbeTraStyle(ColumnsDG)
        DalbeTra.Api.Style.ApplyDalbeTraStyle(CustomNotificationsQueriesDG)
        DalbeTra.Api.Style.ApplyDalbeTraStyle(ActionsDG)

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        _View = View
        SelectQueryTB.Text = _View.SelectQuery
        GuiUtils.Bind(SelectQueryTB, NameOf(TextBox.Text), _View, NameOf(_View.SelectQuery), DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        ' Grid columns come from the designer, not from the item type. The ListChanged handler
        ' keeps the empty-list info panel in step with adds and removals.
        ColumnsDG.AutoGenerateColumns = False
        ColumnsDG.DataSource = _View.ColumnsInfo
        AddHandler _View.ColumnsInfo.ListChanged, AddressOf ColumnInfo_Changed
        CheckInfoPnl2Visible()

        ActionsDG.AutoGenerateColumns = False
        ActionsDG.DataSource = _View.Actionables
        AddHandler _View.Actionables.ListChanged, AddressOf Actionables_Changed
        CheckInfoPnl3Visible()

        SubscribeToNotificationsCbx.Checked = _View.ListenToNotifications
        GuiUtils.Bind(SubscribeToNotificationsCbx, NameOf(CheckBox.Checked), _View, NameOf(_View.ListenToNotifications), DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        ' The notification options panel follows the check box only. DataSourceUpdateMode.Never
        ' means hiding the panel never writes back to the box.
        GuiUtils.Bind(NotificationsTLP, NameOf(Visible), SubscribeToNotificationsCbx, NameOf(SubscribeToNotificationsCbx.Checked), DataSourceUpdateMode.Never, ControlUpdateMode.OnPropertyChanged)

        ' Both radio buttons are set, but only the custom-queries button is bound, so the view's
        ' flag follows that button alone.
        NotificationsFromSelectQueryRBtn.Checked = Not _View.UseCustomNotificationsQueries
        NotificationsFromCustomQueriesRBtn.Checked = _View.UseCustomNotificationsQueries
        GuiUtils.Bind(NotificationsFromCustomQueriesRBtn, NameOf(RadioButton.Checked), _View, NameOf(_View.UseCustomNotificationsQueries), DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        ' The custom queries grid is visible only while the view uses custom notification queries.
        GuiUtils.Bind(CustomNotificationsQueriesDG, NameOf(Visible), _View, NameOf(_View.UseCustomNotificationsQueries), DataSourceUpdateMode.Never, ControlUpdateMode.OnPropertyChanged)

        CustomNotificationsQueriesDG.AutoGenerateColumns = False
        CustomNotificationsQueriesDG.DataSource = _View.CustomNotificationsQueries

    End Sub

    ''' <summary>
    ''' Opens the SQL text editor on the current query. The view's query, and through the
    ''' constructor's binding the text box, change only when the dialog returns OK.
    ''' </summary>
    Private Sub ObjectBrowserBtn_Click() Handles OpenInSqlEditorLlbl.LinkClicked
        Try
            ' The wait cursor is reset in Finally, so it is restored even when the dialog throws.
            Cursor = Cursors.WaitCursor
            Using dialog As New SqlTextEditorUF(_View, _View.SelectQuery)
                If dialog.ShowDialog() = DialogResult.OK Then
                    _View.SelectQuery = dialog.SQL
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub PermissionsBtn_Click() Handles PermissionsBtn.Click, ObjectBrowserLlbl.LinkClicked
        Try
            Cursor = Cursors.WaitCursor
            ' Lets the user pick columns from the parent source's objects. A Nothing or empty
            ' selection leaves ColumnsInfo untouched.
            Using dialog As New SqlObjectsBrowserUF(_View.ParentSource)
                If dialog.ShowDialog() = DialogResult.OK Then
                    Dim columns = dialog.GetSelectedColumnsInfo()
                    If columns IsNot Nothing AndAlso columns.Count > 0 Then
                        _View.ColumnsInfo.AddRange(columns, True)
                    End If
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub TestQueryBtn_Click(sender As Object, e As EventArgs) Handles TestQueryBtn.Click
        Try
            Cursor = Cursors.WaitCursor
            ' The sample data dialog reads the view directly, so there is no result to apply.
            Using dialog As New SampleDataUF(_View)
                dialog.ShowDialog()
            End Using
        Catch ex As Exception
            MessageBox.Show("Sample data could not be loaded: " + ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Header clicks give RowIndex -1 and are ignored. A cell has one column index, so a click
    ''' opens at most one of the two dialogs.
    ''' </summary>
    Private Sub ColumnsDG_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles ColumnsDG.CellContentClick
        Try
            If e.RowIndex < 0 Then Exit Sub

            If e.ColumnIndex = AllowedValuesDGC.Index Then
                Using dialog As New AllowedValuesUF(_View, _View.ColumnsInfo(e.RowIndex))
                    dialog.ShowDialog()
                End Using
            End If

            If e.ColumnIndex = CustomQueryDGC.Index Then
                Dim uci = _View.ColumnsInfo(e.RowIndex)
                ' The row's info object is fetched first so that an OK result is written back to
                ' that same instance.
                Using dialog As New CustomQueryUF(_View, uci.CustomUpdateQuery)
                    If dialog.ShowDialog() = DialogResult.OK Then
                        uci.CustomUpdateQuery = dialog.SQL
                    End If
                End Using
            End If
        Catch ex As Exception
            MessageBox.Show("Values edition failed." + vbNewLine + ex.Message, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' When a row is added while the Name column is current, the new row inherits TableName and
    ''' IDColumnsNames from the row above. Index &gt; 0 guarantees that a previous row exists; for
    ''' example, a row at index 3 copies from row 2.
    ''' </summary>
    Private Sub ColumnsDG_UserAddedRow(sender As Object, e As DataGridViewRowEventArgs) Handles ColumnsDG.UserAddedRow
        Try
            If ColumnsDG.CurrentRow.Index > 0 AndAlso
            ColumnsDG.CurrentCell IsNot Nothing AndAlso
            ColumnsDG.CurrentCell.ColumnIndex = ColumnDGC.Index Then

                'The Name column was probably changed
                Dim uci As UpdatableColumnInfo = DirectCast(ColumnsDG.CurrentRow.DataBoundItem, UpdatableColumnInfo)
                Dim prevRowUci As UpdatableColumnInfo = DirectCast(ColumnsDG.Rows(ColumnsDG.CurrentRow.Index - 1).DataBoundItem, UpdatableColumnInfo)

                'Prevent NewRowException
                ColumnsDG.EndEdit()

                If uci IsNot Nothing AndAlso
                prevRowUci IsNot Nothing Then
                    uci.TableName = prevRowUci.TableName
                    uci.IDColumnsNames = prevRowUci.IDColumnsNames
                End If
                ' Editing resumes on the current cell without selecting its text, so the user can
                ' keep typing.
                ColumnsDG.BeginEdit(False)
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Runs on every ColumnsInfo change. Adds and removes carry no property descriptor, so ?.
    ''' yields Nothing and only the panel check runs. A ColumnName change repaints the Target
    ''' column, because CellFormatting computes that column's default text from TargetColumnName.
    ''' </summary>
    Private Sub ColumnInfo_Changed(sender As Object, e As ListChangedEventArgs)
        CheckInfoPnl2Visible()

        If e.PropertyDescriptor?.Name = NameOf(UpdatableColumnInfo.ColumnName) Then
            'Update target column name
            ColumnsDG.InvalidateColumn(TargetDGC.Index)
        End If
    End Sub
    ''' <summary>
    ''' When no override is set, the Target cell displays the computed TargetColumnName instead of
    ''' its bound value, and formatting is applied only when the two differ. For example, with an
    ''' empty override and TargetColumnName Price, the cell shows Price.
    ''' </summary>
    Private Sub ColumnsDG_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles ColumnsDG.CellFormatting
        If e.ColumnIndex = TargetDGC.Index AndAlso e.RowIndex >= 0 Then
            Dim uci As UpdatableColumnInfo = DirectCast(ColumnsDG.Rows(e.RowIndex).DataBoundItem, UpdatableColumnInfo)
            If uci IsNot Nothing Then
                If String.IsNullOrEmpty(uci.OverrideTargetColumnName) AndAlso
                    Not Object.Equals(e.Value, uci.TargetColumnName) Then
                    e.Value = uci.TargetColumnName
                    e.FormattingApplied = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pairs with CellFormatting: a Target cell showing the computed default is drawn in
    ''' ControlDark, selected or not, to set it apart from an explicit override.
    ''' </summary>
    Private Sub ColumnsDG_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles ColumnsDG.CellPainting
        If e.ColumnIndex = TargetDGC.Index AndAlso e.RowIndex >= 0 Then
            Dim uci As UpdatableColumnInfo = DirectCast(ColumnsDG.Rows(e.RowIndex).DataBoundItem, UpdatableColumnInfo)
            If uci IsNot Nothing Then
                If String.IsNullOrEmpty(uci.OverrideTargetColumnName) Then
                    e.CellStyle.ForeColor = SystemColors.ControlDark
                    e.CellStyle.SelectionForeColor = SystemColors.ControlDark
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Up and Down are enabled when CanMoveSelectedRows returns nonzero for that direction. Edit
    ''' and Delete need exactly one selected row.
    ''' </summary>
    Private Sub ProceduresDG_SelectionChanged(sender As Object, e As EventArgs) Handles ActionsDG.SelectionChanged
        Try
            UpBtn.Enabled = (ActionsDG.CanMoveSelectedRows(-1) <> 0)
            DownBtn.Enabled = (ActionsDG.CanMoveSelectedRows(1) <> 0)

            EditActionBtn.Enabled = (ActionsDG.SelectedRows.Count = 1)
            DeleteBtn.Enabled = EditActionBtn.Enabled
        Catch ex As Exception
            MessageBox.Show("Commands cannot be enabled." + vbNewLine + ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' With exactly one row selected, the user may start from a clone of that action, named with "
    ''' - Copy" appended. Otherwise a new SQL command action is created for this view. Either way it
    ''' is added only when the dialog returns OK, so Cancel leaves Actionables unchanged.
    ''' </summary>
    Private Sub NewActionBtn_Click(sender As Object, e As EventArgs) Handles NewActionBtn.Click
        Try
            Dim cmd As SqlActionable = Nothing
            If ActionsDG.SelectedRows.Count = 1 AndAlso MessageBox.Show("Create a copy of the selected Action?", "DalbeTra", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                cmd = DirectCast(DirectCast(ActionsDG.SelectedRows(0).DataBoundItem, SqlActionable).Clone(), SqlActionable)
                cmd.Name += " - Copy"
            Else
                cmd = New SqlActionable(_View, "New Action") With {.ActionType = ActionableType.SqlCommand}
            End If

            Using dialog As New SqlActionUF(cmd)
                If dialog.ShowDialog() = DialogResult.OK Then
                    _View.Actionables.Add(cmd)
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show("Action creation failed." + vbNewLine + ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Also runs on a cell double-click. The dialog is given the selected list object itself, and
    ''' its result is not checked.
    ''' </summary>
    Private Sub EditActionBtn_Click(sender As Object, e As EventArgs) Handles EditActionBtn.Click, ActionsDG.CellDoubleClick
        Try
            If ActionsDG.SelectedRows.Count = 0 Then Exit Sub
            Dim cmd As SqlActionable = DirectCast(ActionsDG.SelectedRows(0).DataBoundItem, SqlActionable)
            Using dialog As New SqlActionUF(cmd)
                dialog.ShowDialog()
            End Using
        Catch ex As Exception
            MessageBox.Show("Action editing failed." + vbNewLine + ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Moves the selected rows one place up with -1; Down uses +1.
    ''' </summary>
    Private Sub UpBtn_Click(sender As Object, e As EventArgs) Handles UpBtn.Click
        Try
            ActionsDG.MoveSelectedRows(-1)
        Catch ex As Exception
            MessageBox.Show("Sorting error." + vbNewLine + ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub DownBtn_Click(sender As Object, e As EventArgs) Handles DownBtn.Click
        Try
            ActionsDG.MoveSelectedRows(1)
        Catch ex As Exception
            MessageBox.Show("Sorting error." + vbNewLine + ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' After confirmation, removes the first selected action from the view's list, to which the
    ''' grid is bound.
    ''' </summary>
    Private Sub DeleteBtn_Click(sender As Object, e As EventArgs) Handles DeleteBtn.Click
        Try
            If ActionsDG.SelectedRows Is Nothing Then Exit Sub
            Dim cmd As Actionable = DirectCast(ActionsDG.SelectedRows(0).DataBoundItem, Actionable)
            If MessageBox.Show("Delete action '" + cmd.Name + "'?", "DalbeTra", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
                _View.Actionables.Remove(cmd)
            End If
        Catch ex As Exception
            MessageBox.Show("Action deletion failed." + vbNewLine + ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Clicking the Default cell toggles IsDefaultAction on the selected row's action. When that
    ''' turns it on, every other action of the same ActionType is turned off, so the clicked action
    ''' becomes the only default of its type.
    ''' </summary>
    Private Sub Grid_Click(sender As Object, e As DataGridViewCellEventArgs) Handles ActionsDG.CellContentClick
        Try
            'Deterministic specification for default action based on Action Type
            If e.RowIndex > -1 AndAlso e.ColumnIndex = DefaultDGC.Index Then
                Dim Actionable As Actionable = DirectCast(ActionsDG.SelectedRows(0).DataBoundItem, Actionable)
                Dim type As ActionableType = Actionable.ActionType
                Actionable.IsDefaultAction = Not Actionable.IsDefaultAction

                'Toggle off all other default Actionables of the same ActionableType
                'Obviously if the row selected is not default then no other Actionable will be
                If Actionable.IsDefaultAction Then
                    ' Object.Equals skips the clicked instance itself.
                    For Each action In _View.Actionables
                        If action.ActionType = type AndAlso
                           Not Object.Equals(action, Actionable) Then
                            action.IsDefaultAction = False
                        End If
                    Next action
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Me, "Default action changed error." + vbNewLine + ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Refreshes the view with RefreshReason.Config while OnViewDataChanged listens. DoEvents lets
    ''' queued BeginInvoke callbacks run, so a reported exception can reach _SubscriptionException
    ''' before it is read. Finally detaches the handler and calls Terminate on the parent source,
    ''' whether the refresh succeeded or threw.
    ''' </summary>
    Private Sub TestNotificationsBtn_Click(sender As Object, e As EventArgs) Handles TestNotificationsBtn.Click
        Try
            'Refresh the Subscription(s)
            _SubscriptionException = Nothing
            AddHandler _View.DataChanged, AddressOf OnViewDataChanged
            _View.Refresh(RefreshReason.Config)
            Application.DoEvents()


            ' A non-empty message means the last DataChanged event seen carried an exception. If
            ' no event arrived at all, the test counts as a success.
            Dim failure As Boolean = Not String.IsNullOrEmpty(_SubscriptionException)
            If failure Then
                MessageBox.Show("Notification subscription failed: " + _SubscriptionException, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Subscription was successful.", "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show("The View cannot not be refreshed, Notification subscription cannot be tested. Make sure the View's Query is valid." + DalbeTra.Api.Constants.mnl(2) + ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            RemoveHandler _View.DataChanged, AddressOf OnViewDataChanged
            _View.ParentSource.Terminate()
        End Try
    End Sub

    ''' <summary>
    ''' Records the outcome of each DataChanged event: an exception change stores its message and
    ''' any other change clears it, so the last event wins. Calls from another thread are marshalled
    ''' to the UI thread with BeginInvoke.
    ''' </summary>
    Private Sub OnViewDataChanged(sender As Object, e As DataChangedEventArgs)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New EventHandler(AddressOf OnViewDataChanged), {sender, e})
        Else
            If e.ChangeType = DataChangeType.Exception Then
                _SubscriptionException = e.Message
            Else
                _SubscriptionException = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' The F1 help request and the help link both open the same help topic.
    ''' </summary>
    Private Sub SqlTableControl_HelpRequested() Handles MyBase.HelpRequested, HelpLlbl.LinkClicked
        HelpMap.HelpMe(Me, "MicrosoftSQLServer.html#ConfiguringTheSQLViews")
    End Sub

    ''' <summary>
    ''' The help panel shows only while the query text is empty.
    ''' </summary>
    Private Sub SelectQueryTB_TextChanged(sender As Object, e As EventArgs) Handles SelectQueryTB.TextChanged
        HelpPnl.Visible = String.IsNullOrEmpty(SelectQueryTB.Text)
    End Sub


    ''' <summary>
    ''' InfoPnl2 shows while ColumnsInfo is empty. This runs from the constructor and on every list
    ''' change.
    ''' </summary>
    Private Sub CheckInfoPnl2Visible()
        InfoPnl2.Visible = IsNullOrEmpty(_View.ColumnsInfo)
    End Sub

    Private Sub Actionables_Changed(sender As Object, e As ListChangedEventArgs)
        CheckInfoPnl3Visible()
    End Sub

    ''' <summary>
    ''' InfoPnl3 does the same for Actionables.
    ''' </summary>
    Private Sub CheckInfoPnl3Visible()
        InfoPnl3.Visible = IsNullOrEmpty(_View.Actionables)
    End Sub

End Class
