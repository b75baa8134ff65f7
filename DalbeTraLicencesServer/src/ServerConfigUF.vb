''' <summary>
''' Configuration assistant of the licence server, opened when a person runs the executable: edits the settings
''' that the service reads when it starts, installs, uninstalls, starts and stops the service and shows its state.
''' </summary>
Public Class ServerConfigUF

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        LicDirTxt.Text = AppSettings.GetSettingValue(DalbeTraLicencesService.SETT_LIC_DIR)
        AddressTxt.Text = AppSettings.GetSettingValue(DalbeTraLicencesService.SETT_SRV_ADDRESS)
        Dim value As Integer
        If Integer.TryParse(AppSettings.GetSettingValue(DalbeTraLicencesService.SETT_SRV_LEASE_CHECK_INTERVAL), value) Then IntervalNum.Value = value
        If Integer.TryParse(AppSettings.GetSettingValue(DalbeTraLicencesService.SETT_SRV_LEASE_MAX_DURATION), value) Then MaxDurationNum.Value = value
    End Sub

    Private Sub SaveSettings()
        AppSettings.SetSettingValue(DalbeTraLicencesService.SETT_LIC_DIR, LicDirTxt.Text)
        AppSettings.SetSettingValue(DalbeTraLicencesService.SETT_SRV_ADDRESS, AddressTxt.Text)
        AppSettings.SetSettingValue(DalbeTraLicencesService.SETT_SRV_LEASE_CHECK_INTERVAL, CInt(IntervalNum.Value).ToString())
        AppSettings.SetSettingValue(DalbeTraLicencesService.SETT_SRV_LEASE_MAX_DURATION, CInt(MaxDurationNum.Value).ToString())
    End Sub

    Private Sub ShowServiceState()
        Dim installed As Boolean = DalbeTraLicencesService.IsInstalled()
        Dim running As Boolean = installed AndAlso DalbeTraLicencesService.IsRunning()
        StateValueLbl.Text = If(running, "Running", If(installed, "Stopped", "Not installed"))
        InstallBtn.Enabled = Not installed
        UninstallBtn.Enabled = installed
        StartBtn.Enabled = installed
        StopBtn.Enabled = running
    End Sub

    ''' <summary>
    ''' The service helpers throw with a message meant for the user: it is shown and the assistant stays open.
    ''' </summary>
    Private Sub RunAction(action As Action)
        Try
            Cursor = Cursors.WaitCursor
            action()
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
            ShowServiceState()
        End Try
    End Sub

    Private Sub ServerConfigUF_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ShowServiceState()
    End Sub

    Private Sub BrowseBtn_Click(sender As Object, e As EventArgs) Handles BrowseBtn.Click
        Using dlg As New FolderBrowserDialog With {.SelectedPath = LicDirTxt.Text}
            If dlg.ShowDialog(Me) = DialogResult.OK Then LicDirTxt.Text = dlg.SelectedPath
        End Using
    End Sub

    Private Sub InstallBtn_Click(sender As Object, e As EventArgs) Handles InstallBtn.Click
        RunAction(Sub() DalbeTraLicencesService.ExecuteCommands({"-i"}))
    End Sub

    Private Sub UninstallBtn_Click(sender As Object, e As EventArgs) Handles UninstallBtn.Click
        RunAction(Sub() DalbeTraLicencesService.ExecuteCommands({"-u"}))
    End Sub

    ' The service reads its settings when it starts, so they are saved first and a running service is restarted.
    Private Sub StartBtn_Click(sender As Object, e As EventArgs) Handles StartBtn.Click
        RunAction(Sub()
                      SaveSettings()
                      DalbeTraLicencesService.StartService(True)
                  End Sub)
    End Sub

    Private Sub StopBtn_Click(sender As Object, e As EventArgs) Handles StopBtn.Click
        RunAction(Sub() DalbeTraLicencesService.StopService())
    End Sub

    Private Sub OKBtn_Click(sender As Object, e As EventArgs) Handles OKBtn.Click
        RunAction(Sub()
                      SaveSettings()
                      DialogResult = DialogResult.OK
                  End Sub)
    End Sub

End Class
