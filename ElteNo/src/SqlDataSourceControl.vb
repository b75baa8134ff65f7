' Lets the user edit a SqlDataSource's connection settings. The constructor binds each control to
' a source property so edits reach the source as they happen. The server list starts from a
' semicolon-separated setting, merged with the source's own address. It is saved after a
' successful connection test, after a forget action, and when the hosting form closes. Database
' names are fetched only when their drop-down opens, with authentication first if the source
' requires it.
Imports System.ComponentModel
Imports DalbeTra.Api
Imports DalbeTra.Api.Gui

Public Class SqlDataSourceControl

    Public Sub New(Source As SqlDataSource)
        InitializeComponent()

        BindSource(Source)
    End Sub

    Private Sub BindSource(Source As SqlDataSource)
        ' _DataSource must be set before LoadKnownServers, which reads its address to merge it
        ' into the list.
        Me._DataSource = Source
        LoadKnownServers()
        ServerCB.DataSource = _Servers
        ' The selection is set before binding so the box shows the current address. It only
        ' matches an exact string in the list, which LoadKnownServers ensures.
        ServerCB.SelectedItem = _DataSource.ServerAddress
        GuiUtils.Bind(ServerCB, "SelectedItem", _DataSource, "ServerAddress", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged).FormattingEnabled = True

        DatabaseCB.Text = _DataSource.Database
        GuiUtils.Bind(DatabaseCB, "Text", _DataSource, "Database", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        EncryptCBx.Checked = _DataSource.Encrypt
        GuiUtils.Bind(EncryptCBx, "Checked", _DataSource, "Encrypt", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        TrustCertificateCBx.Checked = _DataSource.TrustServerCertificate
        GuiUtils.Bind(TrustCertificateCBx, "Checked", _DataSource, "TrustServerCertificate", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        AuthCtrl.BindSource(_DataSource)

        TimeoutNUD.Value = _DataSource.CommandTimeOut
        Dim bind = GuiUtils.Bind(TimeoutNUD, "Value", _DataSource, "CommandTimeOut", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        bind.FormattingEnabled = True
    End Sub

    Private Sub SqlDataSourceControl_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
        HelpMap.HelpMe(Me, "MicrosoftSQLServer.html")
    End Sub

    Private ReadOnly _Servers As New BindingList(Of String)
    Private _DataSource As SqlDataSource

    Private Sub LoadKnownServers()
        _Servers.Clear()

        If Not String.IsNullOrWhiteSpace(My.Settings.SERVERS) Then
            ' Entries that differ only in case are merged and the first spelling is kept. For
            ' example, "a;A;b" gives a and b.
            My.Settings.SERVERS.Split(";"c).Distinct(StringComparer.InvariantCultureIgnoreCase).ToList().ForEach(Sub(s) _Servers.Add(s))
        End If

        If _DataSource IsNot Nothing AndAlso Not String.IsNullOrEmpty(_DataSource.ServerAddress) Then
            ' The search ignores case, so "SRV" and "srv" count as the same server.
            Dim i = _Servers.ToList().FindIndex(Function(s) String.Equals(s, _DataSource.ServerAddress, StringComparison.InvariantCultureIgnoreCase))
            If i < 0 Then
                _Servers.Add(_DataSource.ServerAddress)
            Else
                ' Use the source's own spelling so that SelectedItem can find it.
                _Servers(i) = _DataSource.ServerAddress
            End If
        End If
    End Sub

    Private Sub SaveServers()
        My.Settings.SERVERS = String.Join(";", _Servers)
        My.Settings.Save()
    End Sub

    Private Sub DatabaseCB_DropDown(sender As Object, e As EventArgs) Handles DatabaseCB.DropDown
        ' The current name is captured first so it can be restored whether the lookup succeeds or
        ' fails.
        Dim current = _DataSource.Database
        Try
            If _DataSource.AuthenticationRequired Then
                SourceAuthenticator.Authenticator.AuthenticateSource(_DataSource)
            End If
            Me.Cursor = Cursors.WaitCursor
            ' Assigning the fetched names replaces the box's contents. Reselecting current
            ' restores the user's database when it appears in the list.
            DatabaseCB.DataSource = _DataSource.GetDatabasesNames()
            DatabaseCB.SelectedItem = current
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Clearing DataSource returns the box to free text, and then the captured name is put
            ' back.
            DatabaseCB.DataSource = Nothing
            DatabaseCB.Text = current
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub TestConnectionBtn_Click(sender As Object, e As EventArgs) Handles TestConnectionBtn.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            _DataSource.TryConnection()
            MessageBox.Show("Connection Successful.")
            ' Servers are saved only after a connection succeeds, so a failed test does not write
            ' the list here.
            SaveServers()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private _Form As Form
    Private Sub SqlDataSourceControl_ParentChanged(sender As Object, e As EventArgs) Handles Me.ParentChanged
        ' Detaching from the previous form stops it from saving the list for a control that has
        ' left it.
        If _Form IsNot Nothing Then
            RemoveHandler _Form.FormClosed, AddressOf ParentFormClosed
        End If
        _Form = Me.ParentForm
        If _Form IsNot Nothing Then
            AddHandler _Form.FormClosed, AddressOf ParentFormClosed
        End If
    End Sub

    Private Sub ParentFormClosed(sender As Object, e As FormClosedEventArgs)
        SaveServers()
    End Sub

    Private Sub ServerCB_Leave(sender As Object, e As EventArgs) Handles ServerCB.Leave
        Dim Server = ServerCB.Text
        ' A typed name that is not yet listed is added when focus leaves the box. The check
        ' ignores case, so a different capitalization does not create a duplicate.
        If Not String.IsNullOrEmpty(Server) AndAlso Not _Servers.Contains(Server, StringComparer.InvariantCultureIgnoreCase) Then
            _Servers.Add(Server)
            ServerCB.SelectedItem = Server
        End If
    End Sub

    Private Sub ForgetMI_Click(sender As Object, e As EventArgs) Handles ForgetMI.Click
        Dim Server As String = ServerCB.SelectedItem
        If Not String.IsNullOrEmpty(Server) Then
            ' Remove compares exact strings and removes the selected entry as it is spelled in the
            ' list.
            _Servers.Remove(Server)
            SaveServers()
        End If
    End Sub

    Private Sub ForgetAllMI_Click(sender As Object, e As EventArgs) Handles ForgetAllMI.Click
        ' The list is cleared only on Yes. No and Cancel leave it unchanged.
        If MessageBox.Show("Are you sure you want to forget all server names?", "Confirm Servers Reset", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning) = DialogResult.Yes Then
            _Servers.Clear()
            SaveServers()
        End If
    End Sub
End Class
