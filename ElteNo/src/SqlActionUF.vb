' Edits one SQL-backed action. BindAction ties the action's name, default flag, type, command,
' transaction flag and timeout to controls, and binds its arguments to ParametersDG. The user can
' pick a command in a SQL text editor and then have parameter names parsed from it. Each new
' argument is matched by FuzzyMatch to a column of the parent view, and is checked against cached
' database object definitions to choose its edit mode. Every handler works on _Action, which only
' BindAction replaces. Loading from a file rebinds the same action object.
Imports DalbeTra.Api
Imports DalbeTra.Api.Gui
Imports System.Windows.Forms.DataGridView

Public Class SqlActionUF

    Private _Action As SqlActionable

    ''' <summary>
    ''' Object definitions cached from the parent source. This is Nothing when Parent or
    ''' ParentSource is Nothing, and InferEditMode treats that the same as an empty list.
    ''' </summary>
    Private _AllObjects As New List(Of SqlObjectDefinition)
    ''' <summary>
    ''' Set once a refresh of the parent view throws. After that, GetClosestColumn returns Nothing
    ''' for the rest of the form's life instead of retrying the connection for every parameter.
    ''' </summary>
    Private _ConnectionFailed As Boolean = False
    Public Sub New(Action As SqlActionable)
        InitializeComponent()
        DalbeTra.Api.Style.ApplyDalbeTraStyle(ParametersDG)
        SortingTS.ApplyDalbeTraStyle()
        DalbeTra.Api.Style.ApplyDalbeTraStyle(TCController, False)

        ' The enum data sources are filled before BindAction, so the combo list already holds the
        ' ActionType value when BindAction assigns SelectedItem.
        ActionTypeCB.DataSource = [Enum].GetValues(GetType(ActionableType))
        ParameterDefaultModeDGC.DataSource = [Enum].GetValues(GetType(ActionArgumentDefaultMode))
        ParameterEditModeDGC.DataSource = [Enum].GetValues(GetType(ActionArgumentEditMode))
        DataTypeDGC.DataSource = [Enum].GetValues(GetType(DalbeTraDataType))
        ParametersDG.AutoGenerateColumns = False
        ParametersDG.AllowUserToAddRows = True

        BindAction(Action)
    End Sub

    ''' <summary>
    ''' Removes the previous bindings so that rebinding, as LoadBtn_Click does, doesn't stack a
    ''' second binding on the same control property.
    ''' </summary>
    Private Sub ClearActionBindings()
        ' On the first call from the constructor nothing is bound yet, so there is nothing to
        ' clear.
        If _Action Is Nothing Then Exit Sub
        NameLbl.DataBindings.Clear()
        IsDefaultCBx.DataBindings.Clear()
        ActionTypeCB.DataBindings.Clear()
        CommandTb.DataBindings.Clear()
        AlwaysExecuteInTransactionCBx.DataBindings.Clear()
        TimeoutNUD.DataBindings.Clear()
        ParametersDG.DataSource = Nothing

    End Sub

    Private Sub BindAction(Action As SqlActionable)
        ClearActionBindings()
        _Action = Action
        EditableObject = _Action

        ' Fills _AllObjects from the cache (force False). A failure only shows a message, and
        ' binding goes on.
        Me.TryRefreshObjectsList(False)
        ParametersDG.DataSource = _Action.Arguments

        ' Each control gets its value directly and is then bound both ways with OnPropertyChanged,
        ' so edits reach the action on every change rather than on validation.
        NameLbl.Text = _Action.Name
        GuiUtils.Bind(NameLbl, "Text", _Action, "Name",
                      DataSourceUpdateMode.OnPropertyChanged,
                      ControlUpdateMode.OnPropertyChanged)


        IsDefaultCBx.Checked = _Action.IsDefaultAction
        GuiUtils.Bind(IsDefaultCBx, "Checked", _Action, "IsDefaultAction",
                      DataSourceUpdateMode.OnPropertyChanged,
                      ControlUpdateMode.OnPropertyChanged)


        ActionTypeCB.SelectedItem = _Action.ActionType
        GuiUtils.Bind(ActionTypeCB, "SelectedItem", _Action, "ActionType",
                       DataSourceUpdateMode.OnPropertyChanged,
                       ControlUpdateMode.OnPropertyChanged)

        CommandTb.Text = _Action.Command
        GuiUtils.Bind(CommandTb, "Text", _Action, "Command",
                      DataSourceUpdateMode.OnPropertyChanged,
                      ControlUpdateMode.OnPropertyChanged)

        AlwaysExecuteInTransactionCBx.Checked = _Action.AlwaysExecuteInTransaction
        GuiUtils.Bind(AlwaysExecuteInTransactionCBx, "Checked", _Action, "AlwaysExecuteInTransaction",
                      DataSourceUpdateMode.OnPropertyChanged,
                      ControlUpdateMode.OnPropertyChanged)

        ' Assigning NumericUpDown.Value throws when the stored timeout lies outside the control's
        ' Minimum/Maximum range.
        TimeoutNUD.Value = _Action.ActionTimeOut
        GuiUtils.Bind(TimeoutNUD, "Value", _Action, "ActionTimeOut",
                      DataSourceUpdateMode.OnPropertyChanged,
                      ControlUpdateMode.OnPropertyChanged).FormattingEnabled = True

        ActionDisplayUC.BindAction(_Action)
    End Sub

    ''' <summary>
    ''' On OK, stores the edited SQL together with the full name of the last scripted object, which
    ''' is Nothing if none was scripted. If the description is empty, a default is picked: a command
    ''' containing "insert into" in any case gets the add text, and any other command, including a
    ''' Nothing one, gets the delete text.
    ''' </summary>
    Private Sub BrowseStandardCommandsLlbl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles BrowseStandardCommandsLlbl.LinkClicked
        Try
            Using tef As New SqlTextEditorUF(_Action.Parent, _Action.Command)
                If tef.ShowDialog() = DialogResult.OK Then
                    _Action.SetInferedCommand(tef.SQL, tef.LastScriptedObject?.ParentFullNameSafe)

                    If String.IsNullOrEmpty(_Action.Description) Then
                        If _Action.Command?.ToLower.Contains("insert into") Then
                            _Action.Description = "Add row(s) to the table"
                        Else
                            _Action.Description = "Delete the selected row(s) from the table"
                        End If
                    End If
                    ' TryInferParameters parses CommandTb.Text, not _Action.Command. It relies on
                    ' the OnPropertyChanged binding having already pushed the new command into the
                    ' text box.
                    If Not SqlDataView.InferSqlParametersNames(_Action.Command, False).IsNullOrEmpty Then
                        If MessageBox.Show("Do you want to automatically map the command parameters to the view?", "DalbeTra",
                                        MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                            TryInferParameters()
                        End If
                    End If
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show("Query cannot be created." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Return
        End Try
    End Sub
    ''' <summary>
    ''' Passes force straight through. On an exception, _AllObjects keeps its previous value.
    ''' </summary>
    Private Sub TryRefreshObjectsList(force As Boolean)
        Try
            _AllObjects = _Action.Parent?.ParentSource?.GetDatabaseObjectsDefinitions(force)
        Catch ex As Exception
            MessageBox.Show("Failed to load objects definitions from the server." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub


    Private Sub InferParamBtn_Click(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles AutomaticDetectinLlbl.LinkClicked
        TryInferParameters()
    End Sub

    Private Sub TryInferParameters()
        Try
            Dim inferedParameters As String() = SqlDataView.InferSqlParametersNames(CommandTb.Text, False)
            If inferedParameters.IsNullOrEmpty Then
                MessageBox.Show("No parameter found in the command.", "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            Else
                If _Action.Arguments.Count > 0 Then
                    Select Case MessageBox.Show("Merge with existing parameters?" & Constants.mnl(2) &
                             "Merging will add only the new parameters. Click 'No' to delete existing parameters instead, or 'Cancel' to take time and reflect on your life.",
                             "DalbeTra - Merge Parameters", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
                        Case DialogResult.Yes
                            'nope
                        Case DialogResult.No
                            _Action.Arguments.Clear()
                        Case DialogResult.Cancel
                            Exit Sub
                    End Select
                End If
                For Each sParam In inferedParameters
                    ' Matches by exact Name, so a parameter already listed is left untouched.
                    Dim ip As ActionArgument = _Action.Arguments.Where(Function(eArg) eArg.Name = sParam).Select(Of ActionArgument)(Function(eArg) eArg).FirstOrDefault
                    If ip IsNot Nothing Then
                        Continue For
                    End If
                    'creating the new argument
                    Dim newArg As New ActionArgument(sParam)
                    newArg.DisplayName = Replace(sParam, "@", "")

                    With newArg
                        ' A matched column makes the argument default from that grid column and
                        ' take its type. Without a match, those stay at the argument's own
                        ' defaults.
                        Dim col As DataColumn = GetClosestColumn(sParam)
                        If col IsNot Nothing Then
                            .DefaultMode = ActionArgumentDefaultMode.Datagrid
                            .DefaultValueSource = col.ColumnName
                            .SensType = col.DataType.DalbeTraType
                        End If
                        .EditMode = InferEditMode(newArg)
                    End With

                    _Action.Arguments.Add(newArg)
                Next
                ' Switches to the parameters tab so the added rows are visible.
                TablessControl1.SelectedTab = ParametersTP
            End If
        Catch ex As Exception
            MessageBox.Show("Parameters inferance failed." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Exit Sub
        End Try
    End Sub
    Private Function InferEditMode(Argument As ActionArgument) As ActionArgumentEditMode
        If _Action.ActionType = ActionableType.Alter Then
            Return ActionArgumentEditMode.ReadOnly
        End If
        'nullable/defaults
        'infer from table
        Dim [cShort] As String = Replace(Argument.Name, "@", "")
        If Not _AllObjects.IsNullOrEmpty Then
            Dim sod As SqlObjectDefinition = _AllObjects.FirstOrDefault(Function(o) o.ColumnName.Equals([cShort], StringComparison.InvariantCultureIgnoreCase) AndAlso (
                                                                            (String.IsNullOrEmpty(_Action.InferredFromTable) AndAlso _Action.GetResolvedCommand.Contains(o.ParentName)) OrElse
                                                        _Action.InferredFromTable = o.ParentFullNameSafe))
            If sod IsNot Nothing AndAlso sod.Nullable Then
                Return ActionArgumentEditMode.Nullable

            End If
        End If
        Return ActionArgumentEditMode.Writable
    End Function
    ''' <summary>
    ''' Loads the parent view first if it has no data, so its column names are current. Any failure
    ''' marks the connection as failed and returns Nothing.
    ''' </summary>
    Private Function GetClosestColumn(Name As String) As DataColumn
        If _ConnectionFailed Then Return Nothing
        If Not _Action.Parent.DataLoaded Then
            'refresh the view to get at least the structure up to date
            Try
                Me.Cursor = Cursors.WaitCursor
                _Action.Parent.Refresh(RefreshReason.Manual)
            Catch
                _ConnectionFailed = True
                Return Nothing
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
        Dim closestName As String = _Action.Parent.ColumnsNames.FuzzyMatch(Name)
        ' An empty or Nothing match means no column was close enough.
        If Not String.IsNullOrEmpty(closestName) Then
            Return _Action.Parent.Columns(closestName)
        Else
            Return Nothing
        End If

    End Function

    Private Sub TablesDG_SelectionChanged(sender As Object, e As EventArgs) Handles ParametersDG.SelectionChanged
        Try
            ' CanMoveSelectedRows is asked with -1 for up and +1 for down, the same offsets the
            ' move buttons pass to MoveSelectedRows.
            UpBtn.Enabled = ParametersDG.CanMoveSelectedRows(-1)
            DownBtn.Enabled = ParametersDG.CanMoveSelectedRows(+1)
        Catch ex As Exception
            MessageBox.Show("Error loading commands." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub DownBtn_Click(sender As Object, e As EventArgs) Handles DownBtn.Click
        Try
            ParametersDG.MoveSelectedRows(1)
        Catch ex As Exception
            MessageBox.Show("Error moving rows." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub UpBtn_Click(sender As Object, e As EventArgs) Handles UpBtn.Click
        Try
            ParametersDG.MoveSelectedRows(-1)
        Catch ex As Exception
            MessageBox.Show("Error moving rows." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub
    Private Sub ParametersDG_CellContentClicked(sender As Object, e As DataGridViewCellEventArgs) Handles ParametersDG.CellContentClick
        ' Only the MoreInfo column reacts. Row index -1 is the header.
        If e.ColumnIndex <> MoreInfoDGC.Index Then Exit Sub
        If e.RowIndex < 0 Then
            Exit Sub 'header click
        End If

        Dim p As ActionArgument = ParametersDG.Rows(e.RowIndex).DataBoundItem
        Using langUF As New SqlParamInfoUF(p)
            langUF.ShowDialog()
        End Using
    End Sub

    Private Sub ParametersDG_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles ParametersDG.CellValueChanged
        Try
            ' Reacts only to edits of the default-mode cell.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex = ParameterDefaultModeDGC.Index Then
                Dim p As ActionArgument = Me.ParametersDG.Rows(e.RowIndex).DataBoundItem
                If p Is Nothing Then Exit Sub
                ' None clears any stale source. Datagrid with no source yet fills one by
                ' FuzzyMatch on the name without "@", falling back to DisplayName when Name is
                ' empty.
                If p.DefaultMode = ActionArgumentDefaultMode.None Then
                    p.DefaultValueSource = "" 'no default
                ElseIf p.DefaultMode = ActionArgumentDefaultMode.Datagrid AndAlso String.IsNullOrEmpty(p.DefaultValueSource) Then
                    'try to infer
                    Dim tryName As String = IIf(String.IsNullOrEmpty(p.Name), p.DisplayName, p.Name?.Replace("@", ""))
                    p.DefaultValueSource = _Action.Parent.ColumnsNames.FuzzyMatch(tryName)
                End If
            End If
        Catch ex As Exception
            'not so important.. do nothing
        End Try
    End Sub

    ''' <summary>
    ''' Deserializes the file into the existing action object rather than creating a new one. If a
    ''' sibling already has the loaded ActionId, the GUIDs are regenerated and the user is told
    ''' after rebinding.
    ''' </summary>
    Private Sub LoadBtn_Click(sender As Object, e As EventArgs) Handles LoadBtn.Click


        Dim strFilename As String = GuiUtils.GetUserFile("Select an Action Component file", "Component Files|*.bsxc|All Files|*.*", True)
        If Not String.IsNullOrEmpty(strFilename) Then
            Try
                Dim bReChecked As Boolean = False
                _Action.DeserializeFile(strFilename)
                'Check if an action with this ID exists
                If _Action.Siblings.Any(Function(a) a.ActionId = _Action.ActionId) Then
                    _Action.RegenerateBranchGuids()
                    bReChecked = True
                End If
                ' Rebinding refreshes every control from the properties that were just loaded.
                BindAction(_Action)
                If bReChecked Then
                    MessageBox.Show("The imported action id was changed to avoid clash with an existing action.", "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

            Catch ex As Exception

                MessageBox.Show($"Action {strFilename} is invalid." & Constants.mnl(2) &
                           "Details:" & vbCrLf & ex.Message, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub

    Private Sub SaveBtn_Click(sender As Object, e As EventArgs) Handles SaveBtn.Click
        Try
            ' Offers the action name plus " - Action" as the suggested file name.
            GuiUtilities.SaveAsWithPrompt(_Action, _Action.Name & " - Action")
        Catch ex As Exception
            MessageBox.Show($"Action cannot be saved: {ex.Message}", "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Both F1 help and the walkthrough link open the same help topic.
    ''' </summary>
    Private Sub Me_HelpRequested() Handles Me.HelpRequested, WalkthroughLlbl.LinkClicked
        Gui.HelpMap.HelpMe(Me, "MicrosoftSQLServer.html#CreateDeleteAndOtherAdvancedOperations")
    End Sub
End Class
