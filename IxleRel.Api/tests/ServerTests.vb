Imports System.IO
Imports System.Reflection
Imports IxleRel.Api
Imports Xunit

''' <summary>
''' The server's seat rules. The tests start behind the licence check: no key exists, so the seats are put in
''' the server's pool directly, as FromFloatingFile would after a successful check.
''' </summary>
Public Class ServerTests

    ''' <summary>
    ''' Builds a server over a fresh directory and puts one lease manager per licence straight into
    ''' its private _Seats list by reflection. If that field is renamed, GetField returns Nothing
    ''' and the GetValue call throws, so every test that uses this helper fails.
    ''' </summary>
    Private Shared Function NewServer(unlockMinutes As Integer, ParamArray seats As Licence()) As Server
        ' A new Guid-named folder under the temp path keeps each test's server files apart from
        ' the others.
        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
        Dim srv As New Server(dir, "", "", unlockMinutes, 8)
        Dim pool = DirectCast(GetType(Server).GetField("_Seats", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(srv), List(Of LicenceLeaseManager))
        For Each s In seats
            pool.Add(New LicenceLeaseManager(s))
        Next
        Return srv
    End Function

    ''' <summary>
    ''' Each seat is a single Viewer seat that expires daysLeft days from today, and its Content
    ''' embeds the id so a test can tell which seat a lease returned.
    ''' </summary>
    Private Shared Function Seat(id As String, Optional daysLeft As Integer = 30) As Licence
        Return New Licence() With {.Id = id, .SeatNumber = 1, .Type = LicenceType.Viewer, .ExpiryDate = Today.AddDays(daysLeft), .Content = "<Licence Id='" & id & "'/>"}
    End Function

    <Fact>
    Public Sub LeasesOneSeatPerMachineAndReleasesIt()
        Dim srv = NewServer(10, Seat("A"))
        Dim first = srv.GetLicence("M1", LicenceType.Viewer, False)
        Assert.Equal(LicenceLeaseResponseType.Success, first.Status)
        Assert.Equal("<Licence Id='A'/>", first.Content)

        ' With seat A leased to M1, a second machine is refused, and a Developer request fails as
        ' well because the pool holds no Developer seat. The test expects that refused request to
        ' be recorded among the denials of service.
        Assert.Equal(LicenceLeaseResponseType.Failed, srv.GetLicence("M2", LicenceType.Viewer, False).Status)
        Assert.Equal(LicenceLeaseResponseType.Failed, srv.GetLicence("M1", LicenceType.Developer, False).Status)
        Assert.Contains(srv.GetDenialsOfService(), Function(d) d.Type = LicenceType.Developer)

        ' A release must come from the holder's machine: M2 is turned away and M1 succeeds. After
        ' that M2 can lease the seat, and the single log entry names M2.
        Assert.False(srv.ReleaseLicence("M2", "A"))
        Assert.True(srv.ReleaseLicence("M1", "A"))
        Assert.Equal(LicenceLeaseResponseType.Success, srv.GetLicence("M2", LicenceType.Viewer, False).Status)
        Assert.Equal("M2", srv.GetLicenceLogs().Single().Machine)
    End Sub

    <Fact>
    Public Sub FreesALeaseThatIsNotPingedWithinTheUnlockSpan()
        ' With an unlock span of zero minutes, the 20 ms sleep is enough to put the lease past its
        ' span. CheckLeases is private, so it is invoked by reflection here to run the expiry pass
        ' at once.
        Dim srv = NewServer(0, Seat("A"))
        srv.GetLicence("M1", LicenceType.Viewer, False)
        Assert.True(srv.IsValidLease("M1", "A"))
        Threading.Thread.Sleep(20)
        GetType(Server).GetMethod("CheckLeases", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(srv, Nothing)

        Assert.False(srv.IsValidLease("M1", "A"))
        Assert.Equal(LicenceLeaseResponseType.Success, srv.GetLicence("M2", LicenceType.Viewer, False).Status)
    End Sub

    <Fact>
    Public Sub BorrowsWithinTheLimitsAndOnlyReturnsABorrowedSeat()
        Dim srv = NewServer(10, Seat("A", 5))
        ' The seat expires in 5 days. The test expects a 9-day borrow to come back as Failed with
        ' a duration message, while a 7-day borrow throws ArgumentException instead.
        Dim tooLong = srv.BorrowLicence("M1", LicenceType.Viewer, Now.AddDays(9), False)
        Assert.Equal(LicenceLeaseResponseType.Failed, tooLong.Status)
        Assert.Contains("Maximum lease duration", tooLong.Message)
        Assert.Throws(Of ArgumentException)(Sub() srv.BorrowLicence("M1", LicenceType.Viewer, Now.AddDays(7), False))

        Dim borrowed = srv.BorrowLicence("M1", LicenceType.Viewer, Now.AddDays(2), False)
        Assert.Equal(LicenceLeaseResponseType.Success, borrowed.Status)
        ' A borrowed seat is not freed by ReleaseLicence; only ReturnLicence gives it back, after
        ' which another machine can lease it.
        Assert.False(srv.ReleaseLicence("M1", "A"))
        Assert.True(srv.ReturnLicence("M1", "A"))
        Assert.Equal(LicenceLeaseResponseType.Success, srv.GetLicence("M2", LicenceType.Viewer, False).Status)
    End Sub

    <Fact>
    Public Sub RefusesALicenceThatFailsTheCheck()
        ' The file written here must fail the licence check, so FromFloatingFile is expected to
        ' throw. A server built on that folder then has no seats: a lease fails and the logs are
        ' empty.
        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
        Dim file As String = Path.Combine(dir, "forged.lic")
        IO.File.WriteAllText(file, "<Licences><Licence Id='X' SeatNumber='1' Type='23' LicensedTo='Me' IssueDate='2026-01-01' ExpiryDate='2099-01-01'/></Licences>")
        Assert.ThrowsAny(Of Exception)(Function() Licence.FromFloatingFile(file, "", ""))

        Dim srv As New Server(dir, "", "", 10, 8)
        Assert.Equal(LicenceLeaseResponseType.Failed, srv.GetLicence("M1", LicenceType.Viewer, False).Status)
        Assert.Empty(srv.GetLicenceLogs())
    End Sub

End Class
