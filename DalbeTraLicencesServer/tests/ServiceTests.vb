Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports DalbeTraLicencesServer
Imports IxleRel.Api
Imports Xunit

''' <summary>
''' The service as mono-service runs it: OnStart reads settings.ini beside the executable and starts the licence
''' server. Mono's WCF client cannot open the server's secure-session binding, so the leases are asked of the server
''' object that the service built.
''' </summary>
Public Class ServiceTests

    ''' <summary>
    ''' Each call gets its own new folder under the temp path, named by a GUID, so tests never share
    ''' licence or log files.
    ''' </summary>
    Private Shared Function NewDir() As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
    End Function

    ''' <summary>
    ''' OnStart and OnStop are non-public instance members, so they are reached by reflection. The
    ''' TargetInvocationException wrapper is removed so that Assert.Throws sees the exception the
    ''' service itself raised.
    ''' </summary>
    Private Shared Sub CallService(svc As DalbeTraLicencesService, name As String, ParamArray args As Object())
        Try
            GetType(DalbeTraLicencesService).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(svc, args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Sub

    ''' <summary>
    ''' Writes all four keys the service reads to the settings.ini path that AppSettings uses, then
    ''' calls OnStart with an empty argument array. The file sits beside the test assembly, so each
    ''' call replaces whatever an earlier test wrote.
    ''' </summary>
    Private Shared Function StartService(licDir As String, port As Integer) As DalbeTraLicencesService
        File.WriteAllLines(AppSettings.GetSettingsPath(), {"LIC_DIR=" & licDir, "SRV_ADDRESS=http://127.0.0.1:" & port & "/DalbeTraLicences",
                                                           "LEASE_CHECK_INTERVAL=10", "LEASE_MAX_DURATION=8"})
        Dim svc As New DalbeTraLicencesService()
        CallService(svc, "OnStart", New Object() {New String() {}})
        Return svc
    End Function

    ''' <summary>
    ''' Binding port 0 lets the system choose an unused port. The listener is stopped at once so
    ''' that the service can bind the same port.
    ''' </summary>
    Private Shared Function FreePort() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        FreePort = DirectCast(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
    End Function

    <Fact>
    Public Sub RefusesEveryLeaseWhenNoLicencePassesTheCheck()
        Dim licDir As String = NewDir(), logDir As String = NewDir()
        ' The service must fail to load this licence, which leaves zero seats, and the log checks
        ' below confirm both outcomes.
        File.WriteAllText(Path.Combine(licDir, "forged.lic"), "<Licences><Licence Id='X' SeatNumber='1' Type='23' LicensedTo='Me' IssueDate='2026-01-01' ExpiryDate='2099-01-01'/></Licences>")
        ' With a local: path, Mono writes event log entries as files under logDir, and those files
        ' are read back further down.
        Environment.SetEnvironmentVariable("MONO_EVENTLOG_TYPE", "local:" & logDir)
        Dim port As Integer = FreePort()
        Dim svc = StartService(licDir, port)
        Try
            ' The connection succeeds only if the server is listening on the configured port.
            Using client As New TcpClient()
                client.Connect(IPAddress.Loopback, port)
            End Using
            Dim srv = DirectCast(GetType(DalbeTraLicencesService).GetField("_Server", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(svc), Server)
            For Each type In {LicenceType.Viewer, LicenceType.Contributor, LicenceType.Developer}
                Assert.Equal(LicenceLeaseResponseType.Failed, srv.GetLicence("M1", type, False).Status)
                Assert.Equal(LicenceLeaseResponseType.Failed, srv.BorrowLicence("M1", type, Now.AddDays(1), False).Status)
            Next
            ' Reads every .log file in any subfolder of logDir, because the test does not fix
            ' where Mono puts them.
            Dim log As String = String.Join("", Directory.GetFiles(logDir, "*.log", SearchOption.AllDirectories).Select(Function(f) File.ReadAllText(f)))
            Assert.Contains("Failed to load licence from file", log)
            Assert.Contains("0 seat(s) loaded from 1 file(s)", log)
        Finally
            ' Runs in Finally so that a failed assertion still clears the variable and stops the
            ' server.
            Environment.SetEnvironmentVariable("MONO_EVENTLOG_TYPE", Nothing)
            CallService(svc, "OnStop")
        End Try
    End Sub

    <Fact>
    Public Sub DoesNotStartWithoutItsLicenceFolder()
        Dim port As Integer = FreePort()
        ' The licence folder does not exist, so OnStart throws before it opens the port.
        Dim ex = Assert.Throws(Of ArgumentException)(Sub() StartService(Path.Combine(NewDir(), "missing"), port))
        Assert.Contains("Configuration Assistant", ex.Message)
        ' A refused connection shows that nothing is listening on the port.
        Assert.Throws(Of SocketException)(Sub() Call New TcpClient().Connect(IPAddress.Loopback, port))
    End Sub

End Class
