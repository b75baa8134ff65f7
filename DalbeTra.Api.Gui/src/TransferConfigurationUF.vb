' Hosts a transfer's own configuration control in a dialog and lets the user rename, run, preview,
' save or load that transfer. The constructor binds the name box and subscribes to the transfer's
' configuration requests. It then asks the transfer for its editor control and fits the form
' around it. A run hides the form and listens for input and preview events only while Execute is
' running. Loading a file replaces the transfer's state, points it at the active view and rebuilds
' the hosted control.
Namespace DalbeTra.Api.Gui
Public Class TransferConfigurationUF

    Private _Dispatcher As SensDispatcher
    Private _Transfer As DataTransfer
    Private _ActiveView As SensDataView

    Sub New(ByVal dispatcher As SensDispatcher, ByVal activeView As SensDataView, ByVal transfer As DataTransfer)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _Dispatcher = dispatcher
        _Transfer = transfer
        EditableObject = _Transfer
        _ActiveView = activeView

        ' Lets the transfer ask this form to open a configuration dialog for something it holds,
        ' such as a view, while the form is open.
        AddHandler _Transfer.ConfigurationRequested, AddressOf Transfer_ConfigurationRequested
        NameLE.Text = _Transfer.TransferName
        ' Both update modes are OnPropertyChanged, so each keystroke writes TransferName, and
        ' changes made elsewhere show up in the box at once.
        GuiUtils.Bind(NameLE, "Text", _Transfer, "TransferName", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        GetTransferControl(transfer)
        ' Preview is offered only when the transfer's direction allows editing a view.
        PreviewBtn.Enabled = transfer.Direction.CanEditView

    End Sub

    Private Sub GetTransferControl(ByVal transfer As DataTransfer)
        ' Clears out the previously hosted control before the new one is added, so a reload
        ' replaces it rather than adding beside it.
        For i = 0 To ControlHostPnl.Controls.Count - 1
            Dim c = ControlHostPnl.Controls.Item(i)
            ControlHostPnl.Controls.Remove(c)
            c.Dispose()
        Next

        Dim transferControl = transfer.GetConfigurationControl(_Dispatcher.DataNode, _Dispatcher.Viewer, _ActiveView)
        If transferControl Is Nothing Then
            Throw New ArgumentException("Invalid or missing configuration control for transfer '" & transfer.TransferName & "'")
        End If
        ' Grows or shrinks the form by the size difference between the new control and the panel,
        ' clamped to 400..1200. For example, a 500 high form with a 300 panel and a 600 control
        ' gives 800, while a 100 control gives 300, which is raised to 400.
        Me.Height = Math.Max(400, Math.Min(1200, Me.Height + transferControl.Height - ControlHostPnl.Height))
        Me.Width = Math.Max(400, Math.Min(1000, Me.Width + transferControl.Width - ControlHostPnl.Width))
        transferControl.Dock = DockStyle.Fill
        ControlHostPnl.Controls.Add(transferControl)
    End Sub

    Private Sub RunBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RunBtn.Click
        TryRunTransfer(False)
    End Sub

    Private Sub PreviewBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviewBtn.Click
        TryRunTransfer(True)
    End Sub

    Private Sub TryRunTransfer(ByVal withPreview As Boolean)
        ' The form stays hidden during execution and is shown again only when the run fails or is
        ' cancelled, so the user can adjust the settings and retry.
        Me.Hide()
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Handlers are attached per run and removed in Finally, so repeated runs never stack
            ' duplicate subscriptions.
            AddHandler _Transfer.InputsNeeded, AddressOf Transfer_NeedInput
            If withPreview Then
                AddHandler _Transfer.TranferPreviewAvailable, AddressOf Transfer_Preview
            End If
            _Transfer.Execute(_Dispatcher.DataNode, _Dispatcher.Viewer)
            MessageBox.Show("Transfer complete.", "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Edits are committed to the transfer only after Execute returns without throwing.
            _Transfer.EndEditObject()
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As ComponentModel.WarningException
            Me.Show()
            Me.DialogResult = DialogResult.None
            If My.Settings.WARN_ON_CANCELLED Then
                MessageBox.Show("Transfer Cancelled.", "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            Me.Show()
            Me.DialogResult = DialogResult.None
            MessageBox.Show("Transfer ended with an error and might be incomplete." & Constants.mnl(2) & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Removing a handler that was never added has no effect in VB, so the preview handler
            ' is removed even when the run was not a preview.
            RemoveHandler _Transfer.InputsNeeded, AddressOf Transfer_NeedInput
            RemoveHandler _Transfer.TranferPreviewAvailable, AddressOf Transfer_Preview
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub Transfer_NeedInput(ByVal sender As Object, ByVal e As TransferInputsNeededEventArgs)
        FillMissingTransferInputs(e)
    End Sub

    Private Sub Transfer_Preview(ByVal sender As Object, ByVal e As TransferPreviewEventArgs)
        ' ReviewChanges returns whether the user accepted the shown changes, and a rejection sets
        ' Cancel on the event.
        Dim ok = ReviewChanges(e.ChangesTable, e.IdColumns, New String() {"#ITRNLCLMN_VIEWER_SHOW"}, Me)
        e.Cancel = Not ok
    End Sub

    Private Sub Transfer_ConfigurationRequested(ByVal sender As Object, ByVal e As TransferConfigurationRequestedEventArgs)
        ' Select Case True runs the first case whose condition holds; only SensDataView
        ' configurables open a dialog, and everything else is ignored.
        Select Case True
            Case e.Configurable Is Nothing
                ' do nothing
            Case TypeOf e.Configurable Is SensDataView
                Using cuf As New DataViewConfigurationUF(DirectCast(e.Configurable, SensDataView))
                    cuf.ShowDialog()
                End Using
            Case Else
                ' do nothing
        End Select
    End Sub

    ''' <summary>
    ''' OK and Cancel both just close the form; the name edit has already reached the transfer
    ''' through the binding.
    ''' </summary>
    Private Sub CancelBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelBtn.Click, OKBtn.Click
        Me.Close()
    End Sub

#Region " Save/Load Configuration "

    Private Sub LoadBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadBtn.Click
        Dim filename = GuiUtils.GetUserFile("Select a Transfer Component file", "Component Files|*.bsxc|All Files|*.*", True)

        If Not String.IsNullOrEmpty(filename) Then
            Try
                _Transfer.DeserializeFile(filename)
                ' change view if different
                Select Case _Transfer.Direction
                    Case TransferDirection.ViewerToView, TransferDirection.ViewImport
                        _Transfer.TargetViewId = _ActiveView.ViewId
                        MessageBox.Show("The target View of the imported transfer was automatically changed to the current View.", "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Case TransferDirection.ViewToViewer, TransferDirection.ViewExport
                        _Transfer.SourceViewId = _ActiveView.ViewId
                        MessageBox.Show("The source View of the imported transfer was automatically changed to the current View.", "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Case TransferDirection.ViewToView
                        If Not _Transfer.UsesView(_ActiveView) Then
                            MessageBox.Show("The imported transfer does not use the current View. If this is not intended change either the source or target view.", "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                End Select
                ' The hosted control is rebuilt because deserializing changed the transfer state
                ' it was built from.
                GetTransferControl(_Transfer)
            Catch ex As Exception
                MessageBox.Show("Transfer in """ & filename & """ is invalid." & Constants.mnl(2) &
                                "Details:" & vbCrLf & ex.Message, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub

    Private Sub SaveBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveBtn.Click
        Using sfd As New SaveFileDialog With {
            .AddExtension = True,
            .Filter = "Component Files|*.bsxc|All Files|*.*",
            .DefaultExt = ".bsxc",
            .FileName = _Transfer.TransferName & " - Transfer"}
            If sfd.ShowDialog = DialogResult.OK Then
                Try
                    _Transfer.SaveAs(sfd.FileName)
                Catch ex As Exception
                    MessageBox.Show("Timeliner phrase cannot be saved." & Constants.mnl(2) &
                                    "Details:" & vbCrLf & ex.Message, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
            End If
        End Using
    End Sub

    Private Sub ImportExportBtn_DropDownOpened(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImportExportBtn.DropDownOpened
        ' Validating before the menu opens pushes any pending edit in the focused control into the
        ' transfer before it is saved or replaced.
        Me.ValidateChildren()
    End Sub

#End Region

    Private Sub TransferConfigurationUF_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' The help page is chosen by the runtime type of the transfer.
        If TypeOf _Transfer Is CsvDataImport Then
            HelpMap.HelpMe(Me, "CsvDataImport.html")
        Else
            HelpMap.HelpMe(Me, "AddDataTransfers.html")
        End If
    End Sub

End Class
End Namespace
