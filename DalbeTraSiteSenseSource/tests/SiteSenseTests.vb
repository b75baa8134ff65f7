Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports DalbeTra.Api
Imports DalbeTraSiteSenseSource
Imports Xunit

''' <summary>
''' The Site Sense source against the Site Sense stand-in (stubs/SiteSenseServer), started on a progress file made
''' here (projects P1 and P2) with the key K1/# and the login bob/pw. Without a licence the configuration cannot be
''' changed, so the source and its view are loaded from project XML.
''' </summary>
Public Class SiteSenseTests

    ''' <summary>
    ''' A shared read-only field is initialised once for the class, so one server answers every
    ''' test.
    ''' </summary>
    Private Shared ReadOnly ServerUrl As String = StartServer()

    Private Shared Function StartServer() As String
        ' Seven rows: one for P1, two for P2 and four for P3, whose rows include an empty, a short
        ' and a seven-character assembly for CleanMark's edge cases.
        Dim file As String = Path.Combine(Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName, "progress.csv")
        IO.File.WriteAllText(file, "project,ssguid,assm,date,percent,step" & vbLf &
                             "P1,6f9619ff-8b86-d011-b42d-00c04fc964ff,RH3-SD-123456ABC-SM01,2024-05-01T08:00:00,50,Delivered" & vbLf &
                             "P2,7f9619ff-8b86-d011-b42d-00c04fc964ff,RH3-SD-654321 XYZ-ST02,2024-05-02T09:00:00,100,Installed" & vbLf &
                             "P2,8f9619ff-8b86-d011-b42d-00c04fc964ff,RH3-SD-111222DEF,2024-05-03T10:00:00,25,Ordered" & vbLf &
                             "P3,9f9619ff-8b86-d011-b42d-00c04fc964ff,,2024-05-04T11:00:00,0,Planned" & vbLf &
                             "P3,af9619ff-8b86-d011-b42d-00c04fc964ff,RH3-SD-333444GHI-SM01,2024-05-05T12:00:00,75,Delivered" & vbLf &
                             "P3,bf9619ff-8b86-d011-b42d-00c04fc964ff,RH3-SD-12AB,2024-05-06T13:00:00,10,Planned" & vbLf &
                             "P3,cf9619ff-8b86-d011-b42d-00c04fc964ff,RH3-SD-1234567,2024-05-07T14:00:00,20,Planned" & vbLf)
        ' Port 0 lets the system pick a free port; the listener is stopped at once so the server
        ' can bind that port.
        Dim free As New TcpListener(IPAddress.Loopback, 0)
        free.Start()
        Dim port As Integer = CType(free.LocalEndpoint, IPEndPoint).Port
        free.Stop()
        ' A background thread does not keep the test process alive after the tests end.
        Dim t As New Thread(Sub() SiteSenseServer.Program.Main({$"http://127.0.0.1:{port}/", file, "--key", "K1/#", "--login", "bob:pw"})) With {.IsBackground = True}
        t.Start()
        ' Polls up to 50 times, 100 ms apart, until a TCP connection succeeds; if none does, the
        ' URL is still returned and the tests fail on their first request.
        For i = 1 To 50
            Try
                Using New TcpClient("127.0.0.1", port)
                End Using
                Exit For
            Catch ex As SocketException
                Thread.Sleep(100)
            End Try
        Next
        Return $"http://127.0.0.1:{port}"
    End Function

    Private Shared Function LoadView(byKey As Boolean, password As String, Optional projectId As String = Nothing) As SiteSenseDataView
        Dim doc As New Xml.XmlDocument()
        ' Interpolating a Boolean writes "True" or "False", which LoadXmlElementData parses; a
        ' Nothing projectId writes ProjectId="" with UseDefaultProject="True", so no project is
        ' requested.
        doc.LoadXml($"<SensDataSource SourceType=""DalbeTraSiteSenseSource.SiteSenseDataSource"" Name=""Site Sense"" Url=""{ServerUrl}"" AuthenticateByKey=""{byKey}"" Login=""bob""><DataViews>" &
                    $"<SensDataView Name=""Progress"" UseDefaultProject=""{projectId Is Nothing}"" ProjectId=""{projectId}"" /></DataViews></SensDataSource>")
        Dim source As New SiteSenseDataSource()
        ' A Nothing password leaves it unset, for the test of an absent key.
        If password IsNot Nothing Then source.Password = password
        source.LoadXmlElement(doc.DocumentElement)
        Return CType(source.DataViews(0), SiteSenseDataView)
    End Function

    Private Shared Function Rows(view As SiteSenseDataView) As String()
        ' Each row becomes the first two characters of its GUID, which tell the rows apart, then
        ' clean assm (empty for DBNull), date, percent and step.
        Return view.BaseTable.Rows.Cast(Of DataRow).Select(Function(r) $"{r("ssguid").ToString().Substring(0, 2)}|{r("clean assm")}|{r("date"):yyyy-MM-dd HH:mm}|{r("percent")}|{r("step")}").ToArray()
    End Function

    <Fact>
    Public Sub LoadsTheProgressOfTheProjectAskedByKeyOrByLogin()
        ' The key holds "/" and "#", so it reaches the server intact only because GetDataStream
        ' escapes it; with no project asked, the expected rows are P1's alone.
        Dim byKey = LoadView(True, "K1/#")
        byKey.Refresh(RefreshReason.User)
        Assert.Equal({"6f|123456-AB-C|2024-05-01 08:00|50|Delivered"}, Rows(byKey))

        ' By login with project P2, both of P2's rows come back, one of them cut at "-ST0" and
        ' stripped of its space.
        Dim byLogin = LoadView(False, "pw", "P2")
        byLogin.Refresh(RefreshReason.User)
        Assert.Equal({"7f|654321-XY-Z|2024-05-02 09:00|100|Installed", "8f|111222-DE-F|2024-05-03 10:00|25|Ordered"}, Rows(byLogin))
    End Sub

    <Fact>
    Public Sub ARowWithoutAnAssemblyOrWithAShortOneLeavesTheOtherMarksClean()
        Dim view = LoadView(False, "pw", "P3")
        view.Refresh(RefreshReason.User)
        Assert.Equal({"9f||2024-05-04 11:00|0|Planned", "af|333444-GH-I|2024-05-05 12:00|75|Delivered", "bf|12AB|2024-05-06 13:00|10|Planned", "cf|123456-7|2024-05-07 14:00|20|Planned"}, Rows(view))
    End Sub

    <Fact>
    Public Sub TellsTheServersErrorAndAsksForAMissingKey()
        ' The server's error body becomes the message: its message and detail joined by ": ".
        Dim ex = Assert.Throws(Of ArgumentException)(Sub() LoadView(True, "bad").Refresh(RefreshReason.User))
        Assert.Equal("Authentication failed: Invalid API key.", ex.Message)

        Dim noKey = LoadView(True, Nothing)
        Assert.True(noKey.ParentSource.AuthenticationRequired)
        Assert.Contains("Authentication failed", Assert.ThrowsAny(Of Exception)(Sub() noKey.Refresh(RefreshReason.User)).Message)
        Assert.False(noKey.ParentSource.IsInitialized)
    End Sub
End Class
