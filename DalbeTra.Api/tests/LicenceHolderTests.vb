Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports DalbeTra.Api
Imports IxleRel.Api
Imports Xunit

' The floating-seat test gives the holder a licence for a moment: no other test may run meanwhile.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class LicenceHolderTests

    Private Const ANY As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    <Fact>
    Public Sub HolderRefusesWithoutValidLicence()
        Dim h As LicenceHolder = LicenceHolder.Holder
        Assert.False(h.HasValidLicence(False))
        Assert.Equal(LicenceLevel.None, h.LicenceLevel)
        Assert.False(h.IsValidViewer(False, True))
        Assert.Throws(Of DalbeTraLicenseException)(Function() h.IsValidAdmin(True, True))

        ' An unsigned licence file is refused and leaves the holder as it was.
        Dim path As String = IO.Path.GetTempFileName()
        File.WriteAllText(path, "<Licences><Licence Id=""1"" SeatNumber=""1"" Type=""109"" LicensedTo=""Me"" IssueDate=""2020-01-01"" ExpiryDate=""2999-01-01"" /></Licences>")
        Assert.Throws(Of DalbeTraLicenseException)(Sub() h.GetLicenceFromFile(path))
        Assert.False(h.HasValidLicence(False))

        ' Without an Admin licence the configuration cannot change.
        Assert.Throws(Of DalbeTraLicenseException)(Sub()
                                                        Dim f As New ColorFilter()
                                                        f.Name = "x"
                                                    End Sub)
    End Sub

    ''' <summary>A 022 server whose pool holds the test's own seat, as FromFloatingFile would put it after its check.</summary>
    Public Shared Function SeatServer(seat As Licence) As Server
        Dim srv As New Server(Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString())).FullName, "", "", 10, 8)
        DirectCast(GetType(Server).GetField("_Seats", ANY).GetValue(srv), IList).Add(Activator.CreateInstance(GetType(Server).Assembly.GetType("IxleRel.Api.LicenceLeaseManager"), seat))
        Return srv
    End Function

    ''' <summary>
    ''' Runs act behind the licence checks: the seat leased from the server object (Mono's WCF can't carry the secure
    ''' binding) is set in client as its GetLicence sets it, and client is the holder's; the holder is given back as it was.
    ''' </summary>
    Public Shared Sub WithFloatingSeat(client As ServerClient, seat As Licence, act As Action)
        Dim setLicence = GetType(ServerClient).GetMethod("SetLicence", ANY, Nothing, {GetType(Licence), GetType(TimeSpan)}, Nothing)
        setLicence.Invoke(client, {seat, TimeSpan.FromHours(1)})
        Dim h As LicenceHolder = LicenceHolder.Holder
        Dim holderClient = GetType(LicenceHolder).GetProperty("_Client", ANY), oldClient = holderClient.GetValue(h), oldMode = h.Mode
        GetType(LicenceHolder).GetField("_Mode", ANY).SetValue(h, LicenceMode.Floating)
        holderClient.SetValue(h, client)
        Try
            act()
        Finally
            holderClient.SetValue(h, oldClient)
            GetType(LicenceHolder).GetField("_Mode", ANY).SetValue(h, oldMode)
            setLicence.Invoke(client, {Nothing, TimeSpan.Zero})
        End Try
    End Sub

    ''' <summary>
    ''' Behind the check, with the test's own seat; the server is stopped and the client's lease check runs as its
    ''' timer runs it, with no grace period left.
    ''' </summary>
    <Fact>
    Public Sub HolderLosesAFloatingSeatOnceItsLeaseHasExpired()
        Dim seat As New Licence() With {.Id = "F", .SeatNumber = 1, .Type = LicenceType.Developer, .LicensedTo = "Me", .ExpiryDate = Today.AddDays(30), .Content = "<Licence Id='F'/>"}
        Dim srv = SeatServer(seat)
        Dim free As New TcpListener(IPAddress.Loopback, 0)
        free.Start()
        Dim url As String = "http://127.0.0.1:" & CType(free.LocalEndpoint, IPEndPoint).Port & "/DalbeTraLicences"
        free.Stop()
        srv.Start(url)
        Assert.Equal(LicenceLeaseResponseType.Success, srv.GetLicence(Licence.GetMachineID(), LicenceType.Developer, False).Status)
        Dim client As New ServerClient(url & "/Server", "", False)
        WithFloatingSeat(client, seat,
            Sub()
                Dim h As LicenceHolder = LicenceHolder.Holder
                Assert.True(h.IsValidAuthor(False, False))
                srv.Stop()
                GetType(ServerClient).GetField("_ExpiryRecoveryDuration", ANY).SetValue(client, 0)
                GetType(ServerClient).GetMethod("CheckLease", ANY).Invoke(client, Nothing)
                Assert.False(h.HasValidLicence(False))
                Assert.False(h.IsValidAuthor(False, False))
            End Sub)
    End Sub

End Class
