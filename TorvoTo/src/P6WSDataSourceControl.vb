' Edits a P6WSDataSource through a settings panel. The server URL and timeout are two-way bound to
' the source, and the authentication sub-control is bound to the same source. Connect asks the
' server for its database instances and fills the combo box. Login then copies the chosen instance
' into the source and initializes it. The database group is enabled only after a successful
' connect, and any edit to the server text disables it again.
Imports DalbeTra.Api
Imports DalbeTra.Api.Gui
Imports TorvoTo.Primavera.WS


Public Class P6WSDataSourceControl
    Private _DataSource As P6WSDataSource
    Public Sub New(ByRef Source As P6WSDataSource)
        InitializeComponent()
        Me._DataSource = Source
        ' When a database was chosen before, the combo box gets one item built from the stored
        ' name and id, so that choice shows without contacting the server.
        If _DataSource.DatabaseName <> "" Then

            Me.InstancesCB.Items.Clear()
            Me.InstancesCB.Items.Add(New Authentication.ReadDatabaseInstancesResponseDatabaseInstance With {.DatabaseName = _DataSource.DatabaseName, .DatabaseInstanceId = _DataSource.DatabaseId})
            Me.InstancesCB.SelectedIndex = 0
        End If
        ServerTB.Text = Me._DataSource.ServerUrl
        GuiUtils.Bind(Me.ServerTB, "Text", Me._DataSource, "ServerUrl", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        TimeoutNud.Value = Me._DataSource.TimeOutDelay
        GuiUtils.Bind(Me.TimeoutNud, "Value", Me._DataSource, "TimeOutDelay", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        Me.AuthCtrl.BindSource(Me._DataSource)
    End Sub

    Private Sub ConnectBtn_Click(sender As Object, e As EventArgs) Handles ConnectBtn.Click
        Try
            ' The DataSource is detached first because a bound ComboBox does not allow its Items
            ' to be cleared.
            InstancesCB.DataSource = Nothing
            InstancesCB.DisplayMember = "DatabaseName"
            Me.InstancesCB.Items.Clear()
            _DataSource.ServerUrl = ServerTB.Text
            InstancesCB.DataSource = _DataSource.AuthenticationService.ReadDatabaseInstances("")

            If Me.InstancesCB.Items.Count > 0 Then
                ' Reselects the stored instance by id. If no id matches, the first instance is
                ' selected instead.
                For Each inst As Authentication.ReadDatabaseInstancesResponseDatabaseInstance In Me.InstancesCB.Items
                    If inst.DatabaseInstanceId = Me._DataSource.DatabaseId Then
                        Me.InstancesCB.SelectedItem = inst
                        Exit For
                    End If
                Next
                If Me.InstancesCB.SelectedIndex < 0 Then
                    Me.InstancesCB.SelectedIndex = 0
                End If
            Else
                MessageBox.Show("The server was found, but there is no visible database intance", "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            ' Enabled even when the list is empty, because the server did answer.
            Me.DatabaseGB.Enabled = True
        Catch ex As Exception
            ' A failed connect leaves no usable instance list, so Login is blocked.
            Me.DatabaseGB.Enabled = False
            MessageBox.Show(ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub LoginBtn_Click(sender As Object, e As EventArgs) Handles LoginBtn.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim selected As Authentication.ReadDatabaseInstancesResponseDatabaseInstance = CType(InstancesCB.SelectedItem, Authentication.ReadDatabaseInstancesResponseDatabaseInstance)
            _DataSource.DatabaseId = selected.DatabaseInstanceId
            _DataSource.DatabaseName = selected.DatabaseName
            _DataSource.Initialize()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on both success and failure, so the wait cursor never stays on.
            Me.Cursor = Cursors.Default
        End Try


    End Sub

    Private Sub ServerTB_TextChanged(sender As Object, e As EventArgs) Handles ServerTB.TextChanged
        ' A changed URL makes the loaded instances stale until Connect runs again.
        Me.DatabaseGB.Enabled = False
    End Sub

    Private Sub P6WSDataSourceControl_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
        HelpMap.HelpMe(Me, "PrimaveraP6WebServices.html")
        ' Marks help as handled so the request does not bubble to parent controls.
        hlpevent.Handled = True
    End Sub
End Class
