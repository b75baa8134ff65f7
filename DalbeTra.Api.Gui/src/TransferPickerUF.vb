' Runs a modal dialog that lists the data transfers touching one data view and lets the user
' create, copy, edit, delete, reorder, run or preview them. BindModel builds four tabs (view
' imports, view exports, cross-view transfers and viewer transfers), each wrapping one bindable
' list; the tabs are rows of TabMenuDG. Selecting a tab row, by the user or through SelectTab,
' sets _SelectedTab and rebinds TransfersDG and the command strip to that tab's list. Selecting
' transfer rows then drives the button states, and the click handlers read _SelectedTab or the
' transfer's Direction to decide which list to change. Admin and author licence checks gate
' editing and running both when buttons are enabled and again inside each handler.
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Linq
Imports DalbeTra.Api.Gui.TransferViewerExtension

Namespace DalbeTra.Api.Gui
Public Class TransferPickerUF

    ''' <summary>
    ''' Tab asked for by the ShowDialog overload; it stays Nothing when the plain ShowDialog is
    ''' used, and the Load handler then picks a tab itself.
    ''' </summary>
    Private _RequestedTab As TransferDirection?

    Private _ViewImportTab As GridViewTab
    Private _ViewExportTab As GridViewTab
    Private _ViewToViewTab As GridViewTab
    Private _ModelTransferTab As GridViewTab
    ''' <summary>
    ''' Tab whose list TransfersDG shows; set by SelectTab and by the tab grid's selection handler,
    ''' and compared by reference with the four tab fields above.
    ''' </summary>
    Private _SelectedTab As GridViewTab

    ''' <summary>
    ''' Rows of TabMenuDG, added in BindModel in the order import, export, cross view, model.
    ''' </summary>
    Private ReadOnly Tabs As New BindingList(Of GridViewTab)

    Private _Viewer As DalbeTraViewer
    Private _Dispatcher As SensDispatcher
    Private _View As SensDataView

    ''' <summary>
    ''' Cross-view transfers narrowed to those using _View; new and deleted cross transfers go
    ''' through this wrapper, not the full list.
    ''' </summary>
    Private _FilteredCrossTransfers As FilteredBindingListWrapper(Of DataTransferViewToView)
    Private _FilteredViewerTransfers As FilteredBindingListWrapper(Of DataTransfer)

    ''' <summary>
    ''' TabMenuDG is bound to the still-empty Tabs before BindModel runs, so each tab added there
    ''' appears as a row at once.
    ''' </summary>
    Public Sub New(viewer As DalbeTraViewer, view As SensDataView)
        InitializeComponent()

        TransfersDG.AutoGenerateColumns = False
        TabMenuDG.AutoGenerateColumns = False
        TransfersDG.ApplyDalbeTraStyle
        CommandsTS.ApplyDalbeTraStyle
        TabMenuDG.DataSource = Tabs


        BindModel(viewer, view)

    End Sub

    Public Overloads Function ShowDialog(defaultTab As TransferDirection) As Object

        ' Stored before the base ShowDialog because the Load event, which reads it, fires during
        ' that call.
        _RequestedTab = defaultTab
        Return MyBase.ShowDialog

    End Function

    ''' <summary>
    ''' Picks the opening tab: the requested one if any, or else the first tab after the import tab
    ''' that has transfers, checked in the order export, cross view, model. If the import tab has
    ''' transfers, or no tab has any, it returns without selecting and leaves the tab grid's
    ''' selection as it is.
    ''' </summary>
    Private Sub TransferPickerUF_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        If _RequestedTab.HasValue Then
            SelectTab(_RequestedTab.Value)
        ElseIf _ViewImportTab.Count > 0 Then
            Return
        ElseIf _ViewExportTab.Count > 0 Then
            SelectTab(TransferDirection.ViewExport)
        ElseIf _ViewToViewTab.Count > 0 Then
            SelectTab(TransferDirection.CrossViewTransfer)
        ElseIf _ModelTransferTab.Count > 0 Then
            SelectTab(TransferDirection.ModelExport)
        Else
            Return
        End If

    End Sub

    ''' <summary>
    ''' Maps a direction to its tab and selects that tab's row. Both model directions share the
    ''' model tab, and a direction not listed leaves _SelectedTab unchanged. ClearSelection raises
    ''' the grid's SelectionChanged with no rows, which that handler ignores; setting row.Selected
    ''' then raises it again, and the handler rebinds the transfer grid.
    ''' </summary>
    Public Sub SelectTab(direction As TransferDirection)

        TabMenuDG.ClearSelection

        Select Case direction
            Case TransferDirection.ModelImport, TransferDirection.ModelExport
                _SelectedTab = _ModelTransferTab

            Case TransferDirection.ViewImport
                _SelectedTab = _ViewImportTab

            Case TransferDirection.CrossViewTransfer
                _SelectedTab = _ViewToViewTab

            Case TransferDirection.ViewExport
                _SelectedTab = _ViewExportTab

        End Select

        ' Rows are matched by reference to the bound tab object; Exit For keeps the selection to a
        ' single row.
        For Each row As DataGridViewRow In TabMenuDG.Rows
            If row.DataBoundItem Is _SelectedTab Then
                row.Selected = True
                Exit For
            End If
        Next


    End Sub

    ''' <summary>
    ''' Stores the viewer, view and the view's parent dispatcher, then builds the four tabs in a
    ''' fixed order. A tab gets Nothing as its list when the view or viewer can't hold that kind of
    ''' transfer; its Count is then 0 and the Load handler skips it.
    ''' </summary>
    Private Sub BindModel(viewer As DalbeTraViewer, view As SensDataView)

        _Viewer = viewer
        _Dispatcher = view.ParentDispatcher()
        _View = view

        If LicenceHolder.Holder.IsValidAdmin(False, True) Then
            Me.EditableObject = _Dispatcher
        End If

        'Initialize Data Transfers

        If TypeOf _View Is SensEditDataView Then
            _ViewImportTab = New GridViewTab("View Import", My.Resources.Transfer_ViewImport, DirectCast(_View, SensEditDataView).DataImports)
        Else
            _ViewImportTab = New GridViewTab("View Import", My.Resources.Transfer_ViewImport, Nothing)
        End If

        Tabs.Add(_ViewImportTab)

        _ViewExportTab = New GridViewTab("View Export", My.Resources.Transfer_ViewExport, _View.DataExports)

        Tabs.Add(_ViewExportTab)

        ' Keeps only the cross-view transfers for which UsesView(_View) is true; the wrapper also
        ' receives the full list from the data node.
        Dim activeCrossTransfers = From tf As DataTransferViewToView In _Dispatcher.DataNode.CrossViewTransfers
                                   Where DirectCast(tf, DataTransfer).UsesView(_View)
        _FilteredCrossTransfers = New FilteredBindingListWrapper(Of DataTransferViewToView)(activeCrossTransfers, _Dispatcher.DataNode.CrossViewTransfers)

        _ViewToViewTab = New GridViewTab("Cross View", My.Resources.Transfer_CrossView, _FilteredCrossTransfers)
        Tabs.Add(_ViewToViewTab)

        ' Viewer transfers are filtered to this view the same way as the cross-view ones;
        ' non-transfer viewers get an empty model tab.
        If IsTransferViewer(_Viewer) Then
            Dim activeViewerTransfers = From t As DataTransfer In AsTransferViewer(_Viewer).Transfers Where t.UsesView(_View)
            _FilteredViewerTransfers = New FilteredBindingListWrapper(Of DataTransfer)(activeViewerTransfers, AsTransferViewer(_Viewer).Transfers)
            _ModelTransferTab = New GridViewTab("Model Transfers", My.Resources.Transfer_Viewer, _FilteredViewerTransfers)
        Else
            _ModelTransferTab = New GridViewTab("Model Transfers", My.Resources.Transfer_Viewer, Nothing)
        End If
        Tabs.Add(_ModelTransferTab)

        ' Non-admins get a read-only transfer grid; the buttons are gated separately.
        TransfersDG.ReadOnly = Not LicenceHolder.Holder.IsValidAdmin(False, True)

    End Sub

    ''' <summary>
    ''' Exceptions while binding are shown in a message box rather than leaving the event, so a
    ''' broken list does not bring down the dialog.
    ''' </summary>
    Private Sub TabDG_SelectionChanged(sender As Object, e As System.EventArgs) Handles TabMenuDG.SelectionChanged

        Try
            ' Hit by SelectTab's ClearSelection and by any moment when no tab row is selected;
            ' nothing is rebound then.
            If TabMenuDG.SelectedRows.Count = 0 Then
                Return
            End If

            _SelectedTab = DirectCast(TabMenuDG.SelectedRows(0).DataBoundItem, GridViewTab)

            BindSelectedTabTransfers

        Catch ex As Exception
            MessageBox.Show("Transfers cannot be loaded." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Binds the selected tab's list to the transfer grid, then resets the New button and template
    ''' controls to their defaults before each tab case adjusts them, so no state from the previous
    ''' tab remains. For example, on the export tab of a view with no export types and two
    ''' predefined exports, New is disabled with a tooltip but the commands stay visible so the two
    ''' exports can still be run.
    ''' </summary>
    Private Sub BindSelectedTabTransfers()

        TransfersDG.DataSource = _SelectedTab.SourceList

        NewBtn.ToolTipText = Nothing
        NewBtn.Enabled = LicenceHolder.Holder.IsValidAdmin(False, True)
        TemplateBtn.Visible = False
        TemplateSep.Visible = False

        ' Select Case True runs the first case whose reference test holds; a tab matching none of
        ' the four leaves the defaults set above.
        Select Case True
            Case _SelectedTab Is _ViewImportTab

                NewBtn.Text = "New Import"
                TemplateSep.Visible = True
                TemplateBtn.Visible = True

                ' Read-only view: nothing can be created or run, so the whole command strip is
                ' replaced by the message.
                If TypeOf _View IsNot SensEditDataView Then
                    Dim message As String = "The current view is read only and does not support Data Import."
                    NewBtn.ToolTipText = message
                    NewBtn.Enabled = False
                    DisableTransferControls(message)

                Else
                    Dim editView = DirectCast(_View, SensEditDataView)

                    ' With no import types, New is disabled; the commands stay available only
                    ' while existing imports remain to run.
                    If editView.ImportTypes.IsNullOrEmpty() Then
                        NewBtn.ToolTipText = "The current view has no Data Import to create."
                        NewBtn.Enabled = False
                        If editView.DataImports.Count = 0 Then
                            DisableTransferControls("The current view has no Data Import to create, and no predefined Data Import to run.")
                        Else
                            EnableTransferControls()
                        End If
                    Else
                        EnableTransferControls()
                    End If

                End If

            Case _SelectedTab Is _ViewExportTab

                NewBtn.Text = "New Export"

                If _View.ExportTypes.IsNullOrEmpty() Then
                    NewBtn.ToolTipText = "The current view has no Data Export to create."
                    NewBtn.Enabled = False
                    If _View.DataExports.Count = 0 Then
                        DisableTransferControls("The current view has no Data Export to create, and no predefined Data Export to run.")
                    Else
                        EnableTransferControls()
                    End If
                Else
                    EnableTransferControls()
                End If

            Case _SelectedTab Is _ViewToViewTab

                NewBtn.Text = "New Cross Transfer"
                EnableTransferControls()

            Case _SelectedTab Is _ModelTransferTab
                NewBtn.Text = "New Model Transfer"

                ' Checked on each bind because the model tab exists even when the viewer does not
                ' support transfers.
                If Not IsTransferViewer(_Viewer) Then
                    Dim message As String = "The current viewer does not support Data Transfers."
                    NewBtn.ToolTipText = message
                    NewBtn.Enabled = False
                    DisableTransferControls(message)

                Else
                    Dim tv = AsTransferViewer(_Viewer)

                    If tv.TransferTypes.IsNullOrEmpty Then
                        NewBtn.ToolTipText = "The current viewer has no Data Transfer to create."
                        NewBtn.Enabled = False
                        If _FilteredViewerTransfers.Count = 0 Then
                            DisableTransferControls("The current view has no Data Export to create, and no predefined Data Export to run.")
                        Else
                            EnableTransferControls()
                        End If
                    Else
                        EnableTransferControls()
                    End If
                End If

            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' Replaces the command strip with a status label showing why the tab's transfers can't be
    ''' used.
    ''' </summary>
    Private Sub DisableTransferControls(message As String)

        TransferStatuslbl.Text = message
        TransferStatuslbl.Show()

        CommandsTS.Hide
    End Sub

    ''' <summary>
    ''' Shows the command strip again; hides the status label that DisableTransferControls showed.
    ''' </summary>
    Private Sub EnableTransferControls()

        TransferStatuslbl.Hide()
        CommandsTS.Show()

        ' buttons states are set on selection changed

    End Sub


    ''' <summary>
    ''' Recomputes every command button from the current row selection and licence. Most actions
    ''' need exactly one selected row; AndAlso stops SelectedTransfer from being read when that is
    ''' not so, since it returns Nothing with no selection.
    ''' </summary>
    Private Sub TransfersDG_SelectionChanged(sender As Object, e As System.EventArgs) Handles TransfersDG.SelectionChanged

        Dim singleSelection As Boolean = TransfersDG.SelectedRows.Count = 1
        Dim canRunTransfer As Boolean = LicenceHolder.Holder.IsValidAuthor(False, True)
        Dim isAdmin As Boolean = LicenceHolder.Holder.IsValidAdmin(False, True)

        ' Preview needs the selected transfer's direction to report CanEditView as well as a run
        ' licence.
        Dim canPreview As Boolean = singleSelection AndAlso SelectedTransfer.Direction.CanEditView

        PreviewBtn.Enabled = canPreview AndAlso canRunTransfer
        RunBtn.Enabled = singleSelection AndAlso canRunTransfer
        EditBtn.Enabled = singleSelection AndAlso isAdmin
        ' The TypeOf test comes before the DirectCast so that only view imports that have a
        ' template enable the template button.
        TemplateBtn.Enabled = singleSelection AndAlso canRunTransfer AndAlso TypeOf SelectedTransfer Is DataTransferViewImport AndAlso DirectCast(SelectedTransfer, DataTransferViewImport).HasTemplate
        DeleteBtn.Enabled = singleSelection AndAlso isAdmin
        ' Not binds looser than =, so this reads Not (CanMoveSelectedRows(-1) = 0): a result of 0
        ' disables the button and any other value enables it for admins.
        UpBtn.Enabled = Not TransfersDG.CanMoveSelectedRows(-1) = 0 AndAlso isAdmin
        DownBtn.Enabled = Not TransfersDG.CanMoveSelectedRows(1) = 0 AndAlso isAdmin

    End Sub
    ''' <summary>
    ''' Gives the name column a tooltip with the transfer's description; RowIndex -1 is the header
    ''' row and is skipped.
    ''' </summary>
    Private Sub TransfersDG_CellToolTipTextNeeded(sender As Object, e As System.Windows.Forms.DataGridViewCellToolTipTextNeededEventArgs) Handles TransfersDG.CellToolTipTextNeeded

        If e.ColumnIndex = NameDGC.Index AndAlso e.RowIndex > -1 Then
            Dim transfer As DataTransfer = DirectCast(TransfersDG.Rows(e.RowIndex).DataBoundItem, DataTransfer)
            If transfer IsNot Nothing Then
                e.ToolTipText = transfer.GetDescription()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Moves the selected rows one place down; failures are reported, not raised.
    ''' </summary>
    Private Sub DownBtn_Click(sender As Object, e As System.EventArgs) Handles DownBtn.Click

        Try
            TransfersDG.MoveSelectedRows(1)
        Catch ex As Exception
            MessageBox.Show("Selected transfers cannot be moved." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub UpBtn_Click(sender As Object, e As System.EventArgs) Handles UpBtn.Click

        Try
            TransfersDG.MoveSelectedRows(-1)
        Catch ex As Exception
            MessageBox.Show("Selected transfers cannot be moved." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a transfer for the selected tab. With one row selected the user is asked whether to
    ''' copy it: Yes clones it, No falls through to a fresh transfer of a chosen type, Cancel
    ''' aborts. The admin check is repeated here because the handler runs whatever the button state.
    ''' </summary>
    Private Sub NewBtn_Click(sender As Object, e As System.EventArgs) Handles NewBtn.Click

        Try
            If Not LicenceHolder.Holder.IsValidAdmin(False, True) Then
                Return
            End If

            Dim tf As DataTransfer = Nothing

            If TransfersDG.SelectedRows.Count = 1 Then

                Select Case MessageBox.Show("Do you want to create a copy of the selected transfer?", "DalbeTra", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                    Case DialogResult.Cancel
                        Return

                    Case DialogResult.Yes
                        ' The clone, not the bound item, is configured and added, so the original
                        ' transfer stays unchanged.
                        tf = DirectCast(TransfersDG.SelectedRows(0).DataBoundItem.Clone(), DataTransfer)

                    Case Else
                        tf = Nothing

                End Select

            End If

            ' Select Case on tab objects relies on GridViewTab's shared = operator.
            Select Case _SelectedTab

                Case _ViewImportTab
                    NewImportTransfer(tf)

                Case _ViewExportTab
                    NewExportTransfer(tf)

                Case _ViewToViewTab
                    NewCrossViewTransfer(tf)

                Case _ModelTransferTab
                    NewViewerTransfer(tf)

            End Select

        Catch ex As Exception
            MessageBox.Show("The Data Transfer was not correctly created. " & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' The new import writes into this view, so its target id is set to the view's id before
    ''' configuration. It is added to the view's imports only when the configuration dialog returns
    ''' OK; on cancel it is dropped.
    ''' </summary>
    Private Sub NewImportTransfer(Optional transfer As DataTransfer = Nothing)

        ' This cast needs an editable view, and the import tab disables New for read-only views.
        Dim view As SensEditDataView = DirectCast(_View, SensEditDataView)

        If transfer Is Nothing Then
            transfer = GetNewTransfer(view.ImportTypes)

            If transfer Is Nothing Then
                Return
            End If

        End If

        transfer.TargetViewId = view.ViewId

        Using ucf As New TransferConfigurationUF(_Dispatcher, view, transfer)

            If ucf.ShowDialog = DialogResult.OK Then
                view.DataImports.Add(DirectCast(transfer, CsvDataImport))
            End If
        End Using

    End Sub

    ''' <summary>
    ''' Same flow as imports, with this view as the source of the export and the view's export list
    ''' as its destination.
    ''' </summary>
    Private Sub NewExportTransfer(Optional transfer As DataTransfer = Nothing)

        Dim view As SensDataView = _View

        If transfer Is Nothing Then
            transfer = GetNewTransfer(view.ExportTypes)

            If transfer Is Nothing Then
                Return
            End If

        End If

        transfer.SourceViewId = view.ViewId
        Using ucf As New TransferConfigurationUF(_Dispatcher, view, transfer)

            If ucf.ShowDialog = DialogResult.OK Then
                view.DataExports.Add(DirectCast(transfer, DataTransferViewExport))
            End If
        End Using


    End Sub

    ''' <summary>
    ''' Cross transfers have a single concrete type, so no type picker is shown. An editable view
    ''' becomes the target, a read-only one the source; the other end is left to the configuration
    ''' dialog.
    ''' </summary>
    Private Sub NewCrossViewTransfer(Optional transfer As DataTransfer = Nothing)

        If transfer Is Nothing Then
            transfer = New CrossViewsTransfer(_Dispatcher.DataNode)
        End If

        Dim view As SensDataView = _View

        If TypeOf view Is SensEditDataView Then
            transfer.TargetViewId = view.ViewId
        Else
            transfer.SourceViewId = view.ViewId
        End If

        Using ucf As New TransferConfigurationUF(_Dispatcher, view, transfer)

            If ucf.ShowDialog = DialogResult.OK Then
                ' Added through the filtered wrapper so the cross-view tab sees the new item.
                _FilteredCrossTransfers.Add(DirectCast(transfer, DataTransferViewToView))
            End If
        End Using

    End Sub

    ''' <summary>
    ''' Reached only from the model tab, whose New button is enabled only when the viewer supports
    ''' transfers.
    ''' </summary>
    Private Sub NewViewerTransfer(Optional transfer As DataTransfer = Nothing)

        Dim viewer As ITransferViewer = _Viewer

        If transfer Is Nothing Then
            transfer = GetNewTransfer(viewer.TransferTypes)

            If transfer Is Nothing Then
                Return
            End If

        End If

        ' For ModelImport this view is the source and for ModelExport the target; other directions
        ' leave both ids as they are.
        Select Case transfer.Direction
            Case TransferDirection.ModelImport
                transfer.SourceViewId = _View.ViewId
            Case TransferDirection.ModelExport
                transfer.TargetViewId = _View.ViewId
        End Select

        Using ucf As New TransferConfigurationUF(_Dispatcher, _View, transfer)

            If ucf.ShowDialog = DialogResult.OK Then
                _FilteredViewerTransfers.Add(transfer)
            End If

        End Using

    End Sub

    ''' <summary>
    ''' Returns Nothing for a null or empty type list. A single type is used directly without a
    ''' picker; several types open ItemPickerUF, and closing it without a choice shows a warning and
    ''' returns Nothing so callers abort. The chosen type is instantiated with a Nothing argument
    ''' and cast to DataTransfer.
    ''' </summary>
    Private Function GetNewTransfer(types As TypeDefinition()) As DataTransfer

        If types.IsNullOrEmpty() Then
            Return Nothing
        End If

        Dim t As TypeDefinition

        If types.Count = 1 Then
            t = types(0)
        Else
            t = ItemPickerUF.Pick(types, "New Transfer", "DisplayName", False, "AddDataTransfers.html")
            If t Is Nothing Then

                MessageBox.Show("Operation Cancelled.", "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                Return Nothing
            End If
        End If

        Return DirectCast(t.CreateInstance(Nothing), DataTransfer)

    End Function

    ''' <summary>
    ''' Also handles double clicks on the grid; opens the selected transfer in the configuration
    ''' dialog for admins. The dialog result is not used.
    ''' </summary>
    Private Sub EditBtn_Click(sender As Object, e As System.EventArgs) _
            Handles EditBtn.Click, TransfersDG.CellMouseDoubleClick

        Try
            If Not TransfersDG.SelectedRows.Count = 1 Then
                Return
            End If

            If Not LicenceHolder.Holder.IsValidAdmin(False, True) Then
                Return
            End If

            Dim tf As DataTransfer = DirectCast(TransfersDG.SelectedRows(0).DataBoundItem, DataTransfer)

            Using ucf As New TransferConfigurationUF(_Dispatcher, _View, tf)
                ucf.ShowDialog()
            End Using

        Catch ex As Exception
            MessageBox.Show("Data Transfer error: " & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Removes the selected transfer from the list its Direction belongs to after a Yes
    ''' confirmation. Directions that this view or viewer can't hold raise ArgumentException, which
    ''' the catch below shows as a message.
    ''' </summary>
    Private Sub DeleteBtn_Click(sender As Object, e As System.EventArgs) Handles DeleteBtn.Click

        Try
            If Not TransfersDG.SelectedRows.Count = 1 Then
                Return
            End If

            If Not LicenceHolder.Holder.IsValidAdmin(False, True) Then
                Return
            End If

            Dim tf As DataTransfer = DirectCast(TransfersDG.SelectedRows(0).DataBoundItem, DataTransfer)

            If MessageBox.Show(String.Format("Delete the transfer '{0}'?", tf.TransferName), "DalbeTra", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                Select Case tf.Direction
                    Case TransferDirection.ViewExport
                        _View.DataExports.Remove(DirectCast(tf, DataTransferViewExport))
                    Case TransferDirection.ViewImport
                        If TypeOf _View Is SensEditDataView Then
                            DirectCast(_View, SensEditDataView).DataImports.Remove(DirectCast(tf, CsvDataImport))
                        Else
                            Throw New ArgumentException("Transfer type not supported by the active View: " & tf.GetType.Name)
                        End If
                    Case TransferDirection.CrossViewTransfer
                        _FilteredCrossTransfers.Remove(DirectCast(tf, DataTransferViewToView))
                    Case TransferDirection.ModelImport, TransferDirection.ModelExport
                        If IsTransferViewer(_Viewer) Then
                            _FilteredViewerTransfers.Remove(tf)
                        Else
                            Throw New ArgumentException("Transfer type not supported by the active Viewer: " & tf.GetType.Name)
                        End If

                    Case Else
                        Throw New ArgumentException("Transfer type not supported: " & tf.GetType.Name)

                End Select

            End If

        Catch ex As Exception
            MessageBox.Show("Data Transfer could not be removed. " & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub RunBtn_Click(sender As Object, e As System.EventArgs) Handles RunBtn.Click

        TryRunSelectedTransfer(withPreview:=False)

    End Sub

    Private Sub PreviewBtn_Click(sender As Object, e As System.EventArgs) Handles PreviewBtn.Click

        TryRunSelectedTransfer(withPreview:=True)

    End Sub

    ''' <summary>
    ''' Runs the one selected transfer for an author, optionally asking the user to review changes
    ''' first. Event handlers are attached just before Execute and detached in Finally, so a failed
    ''' or cancelled run leaves no handler on the transfer and repeated runs don't stack them.
    ''' </summary>
    Private Sub TryRunSelectedTransfer(withPreview as Boolean)

        Dim tf As DataTransfer = Nothing
        Try
            If Not TransfersDG.SelectedRows.Count = 1 Then
                Return
            End If

            If Not LicenceHolder.Holder.IsValidAuthor(False, True) Then
                Return
            End If

            Me.Cursor = Cursors.WaitCursor

            tf = DirectCast(TransfersDG.SelectedRows(0).DataBoundItem, DataTransfer)

            ' Missing inputs requested by the transfer during Execute are filled through
            ' GuiUtilities.
            AddHandler tf.InputsNeeded, AddressOf Transfer_NeedInput

            If withPreview Then
                AddHandler tf.TranferPreviewAvailable, AddressOf Transfer_Preview
            End If

            ' Execute receives the data node and the viewer, so model transfers reach the viewer.
            tf.Execute(_Dispatcher.DataNode, _Viewer)

            'Refresh Views
            If tf.Direction = TransferDirection.ViewImport OrElse tf.Direction = TransferDirection.ModelExport Then
                _View.Refresh(RefreshReason.DataChanged)
            ElseIf tf.Direction = TransferDirection.CrossViewTransfer Then
                Dim targetView As SensDataView = _Dispatcher.DataNode.GetView(tf.TargetViewId, True)
                If targetView IsNot Nothing Then
                    targetView.Refresh(RefreshReason.DataChanged)
                End If
            End If

            MessageBox.Show("Transfer Complete.", "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As WarningException
            If My.Settings.WARN_ON_CANCELLED Then
                MessageBox.Show("Transfer Cancelled.", "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        Catch ex As Exception
            MessageBox.Show("Data Transfer Exception: " & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            If tf IsNot Nothing Then
                RemoveHandler tf.InputsNeeded, AddressOf Transfer_NeedInput
                ' Removing the preview handler is harmless when it was never added for a plain
                ' run.
                RemoveHandler tf.TranferPreviewAvailable, AddressOf Transfer_Preview
            End If

            Me.Cursor = Cursors.[Default]
        End Try

    End Sub

    ''' <summary>
    ''' Looks up a view by id through the dispatcher's data node, passing True as the run method
    ''' does.
    ''' </summary>
    Private Function GetView(id As Guid) As SensDataView

        Return _Dispatcher.DataNode.GetView(id, True)

    End Function

    Private Sub Transfer_NeedInput(sender As Object, e As TransferInputsNeededEventArgs)
        GuiUtilities.FillMissingTransferInputs(e)
    End Sub

    ''' <summary>
    ''' Shows the pending changes for review; a negative answer sets e.Cancel so the transfer stops.
    ''' </summary>
    Private Sub Transfer_Preview(sender As Object, e As TransferPreviewEventArgs)
        Dim response As Boolean = GuiUtilities.ReviewChanges(e.ChangesTable, e.IdColumns, {"#ITRNLCLMN_VIEWER_SHOW"}, Me)
        e.Cancel = Not response
    End Sub

    ''' <summary>
    ''' Saves the selected import's template to a file the user picks, named after the transfer with
    ''' the template's extension.
    ''' </summary>
    Private Sub TemplateBtn_Click(sender As Object, e As EventArgs) Handles TemplateBtn.Click

        Try
            Dim t = DirectCast(SelectedTransfer, DataTransferViewImport)

            ' DirectCast on no selection yields Nothing, which ends here; a selected transfer of
            ' another type makes the cast throw, and the catch reports it.
            If t Is Nothing Then
                Return
            End If

            Dim res = GuiUtils.SaveTextToFileWithPrompt(New IO.StreamReader(t.GetTemplate()).ReadToEnd(), "Save Template As...", $"{t.TransferName} - Import Template{t.TemplateFileExtension}", "", False, "", True)


        Catch ex As Exception
            MessageBox.Show("The template failed to save." & vbCrLf & ex.Message, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the first selected row's transfer, or Nothing when no row is selected.
    ''' </summary>
    Private Function SelectedTransfer() As DataTransfer

        If TransfersDG.SelectedRows.Count = 0 Then
            Return Nothing
        Else
            Return DirectCast(TransfersDG.SelectedRows(0).DataBoundItem, DataTransfer)
        End If

    End Function

    ''' <summary>
    ''' One row of the tab menu: a name, an image and an optional bindable list of transfers. It
    ''' raises PropertyChanged for Count when its list's structure changes so the tab grid can
    ''' refresh that value.
    ''' </summary>
    Private Class GridViewTab
        Implements INotifyPropertyChanged
        Implements IDisposable

        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' The ListChanged handler is attached only when a list is given; Dispose detaches it.
        ''' </summary>
        Public Sub New(name As String, image As Bitmap, Optional source As IBindingList = Nothing)

            _Name = name
            _Image = image
            If source IsNot Nothing Then
                _SourceList = source
                AddHandler SourceList.ListChanged, AddressOf SourceListCountChanged
            End If

        End Sub
        Public ReadOnly Property Image As Image
        Public ReadOnly Property Name As String
        Public ReadOnly Property SourceList As IBindingList

        ''' <summary>
        ''' Count is announced only for change types that the StructureChanged extension reports as
        ''' true when called with False.
        ''' </summary>
        Private Sub SourceListCountChanged(sender As Object, e As ListChangedEventArgs)
            If e.ListChangedType.StructureChanged(False) Then
                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Count"))
            End If
        End Sub

        ''' <summary>
        ''' 0 when the tab has no list, so tabs without one count as empty.
        ''' </summary>
        Public ReadOnly Property Count As Integer
            Get
                If _SourceList Is Nothing Then
                    Return 0
                Else
                    Return _SourceList.Count
                End If
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return Name
        End Function

        ''' <summary>
        ''' Shared Object.Equals compares by reference here, as the class does not override Equals;
        ''' this operator is what lets Select Case work on tab objects.
        ''' </summary>
        Public Shared Operator =(obj1 As GridViewTab, obj2 As GridViewTab)
            Return Object.Equals(obj1, obj2)
        End Operator

        Public Shared Operator <>(obj1 As GridViewTab, obj2 As GridViewTab)
            Return Not (obj1 = obj2)
        End Operator

#Region "IDisposable Support"
        Private disposedValue As Boolean ' Pour détecter les appels redondants

        ''' <summary>
        ''' Detaches from the source list so it no longer holds a reference to this tab, then clears
        ''' the list; later calls do nothing.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                    If _SourceList IsNot Nothing Then
                        RemoveHandler _SourceList.ListChanged, AddressOf SourceListCountChanged
                        _SourceList = Nothing
                    End If
                End If
            End If
            Me.disposedValue = True
        End Sub

        ' Code ajouté par Visual Basic pour implémenter correctement le modèle Disposable.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Ne modifiez pas ce code. Placez le code de nettoyage dans Dispose(disposing As Boolean).
            Dispose(True)
        End Sub

#End Region

    End Class


End Class
End Namespace
