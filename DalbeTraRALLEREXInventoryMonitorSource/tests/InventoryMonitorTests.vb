Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading
Imports DalbeTra.Api
Imports DalbeTraRALLEREXInventoryMonitorSource
Imports Xunit

''' <summary>
''' The inventory monitor source against the RALLEREX stand-in (stubs/RallerexServer), started on an export file
''' made here and asking for the key k1. Without a licence the configuration cannot be changed, so the source and
''' its view are loaded from project XML.
''' </summary>
Public Class InventoryMonitorTests

    ''' <summary>
    ''' Initialised once for the class, so every test shares one server and one export file.
    ''' </summary>
    Private Shared ReadOnly ExportUrl As String = StartServer()

    Private Shared Function StartServer() As String
        ' Five rows. With the filters in LoadView (projects 3 and 7, type 1, actioned after the
        ' date filter), only PUMP-02 and PUMP-04 qualify. PUMP-01 matches project and type but was
        ' actioned before the date, VALVE-07 is type 2, and PUMP-03 is project 9.
        Dim file As String = Path.Combine(Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName, "inventory.csv")
        IO.File.WriteAllText(file, "project,type,item,action,actioned" & vbLf &
                             "3,1,PUMP-01,received,2024-05-01 08:00:00" & vbLf &
                             "3,2,VALVE-07,installed,2024-05-03 09:30:00" & vbLf &
                             "7,1,PUMP-02,received,2024-05-04 10:00:00" & vbLf &
                             "9,1,PUMP-03,received,2024-05-05 10:00:00" & vbLf &
                             "3,1,PUMP-04,installed,2024-05-06 11:00:00" & vbLf)
        ' Lets the system choose a free port, then releases it for the server.
        Dim free As New TcpListener(IPAddress.Loopback, 0)
        free.Start()
        Dim port As Integer = CType(free.LocalEndpoint, IPEndPoint).Port
        free.Stop()
        ' Runs the server in this process on a background thread, so the thread does not keep the
        ' test process alive. The server is given the prefix, the export file and the key it
        ' accepts.
        Dim t As New Thread(Sub() RallerexServer.Program.Main({$"http://127.0.0.1:{port}/export/", file, "--key", "k1"})) With {.IsBackground = True}
        t.Start()
        ' Tries to connect up to 50 times, 100 ms apart (about five seconds). If the server never
        ' answers, the loop simply ends and the requests in the tests fail.
        For i = 1 To 50
            Try
                Using New TcpClient("127.0.0.1", port)
                End Using
                Exit For
            Catch ex As SocketException
                Thread.Sleep(100)
            End Try
        Next
        ' Has no query string. LoadView appends "?key=...&amp;" so the Url ends in "&amp;", as the
        ' source's views expect.
        Return $"http://127.0.0.1:{port}/export/"
    End Function

    ''' <summary>
    ''' LoadXmlElement builds the source and its views from XML, which sets the filters without
    ''' going through the configuration.
    ''' </summary>
    Private Shared Function LoadSource(xml As String) As RALLEREXInventoryMonitorDataSource
        Dim doc As New Xml.XmlDocument()
        doc.LoadXml(xml)
        Dim source As New RALLEREXInventoryMonitorDataSource()
        source.LoadXmlElement(doc.DocumentElement)
        Return source
    End Function

    Private Shared Function LoadView(key As String) As RALLEREXInventoryMonitorDataView
        ' The "&amp;" in the Url attribute is XML escaping for "&". DateFilter uses the same
        ' "yyyy/MM/dd HH:mm:ss" form that the view saves.
        Return CType(LoadSource($"<SensDataSource SourceType=""DalbeTraRALLEREXInventoryMonitorSource.RALLEREXInventoryMonitorDataSource"" Name=""Inventory"" Url=""{ExportUrl}?key={key}&amp;""><DataViews>" &
                    "<SensDataView Name=""Pumps"" FilterByDate=""True"" DateFilter=""2024/05/02 00:00:00"">" &
                    "<Projects><Project>3</Project><Project>7</Project></Projects><Types><Type>1</Type></Types></SensDataView></DataViews></SensDataSource>").DataViews(0), RALLEREXInventoryMonitorDataView)
    End Function

    <Fact>
    Public Sub LoadsTheActionsOfTheProjectsTypesAndDatesAskedAndKeepsTheFilters()
        Dim view = LoadView("k1")
        view.Refresh(RefreshReason.User)
        ' Columns come from the header line, in file order.
        Assert.Equal({"project", "type", "item", "action", "actioned"}, view.BaseTable.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
        Assert.Equal({"PUMP-02", "PUMP-04"}, view.BaseTable.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("item"))))

        ' Saved behind the licence check, through the unsecured save.
        Dim saved As String = Path.GetTempFileName()
        ' SaveAsUnsecured is a non-public method of XmlSerializable, called by reflection to write
        ' the source to a temporary file that is then loaded back.
        GetType(XmlSerializable).GetMethod("SaveAsUnsecured", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(view.ParentSource, {saved})
        Dim reloaded = CType(LoadSource(IO.File.ReadAllText(saved)).DataViews(0), RALLEREXInventoryMonitorDataView)
        ' The ids are joined without spaces, so this shows that projects, types and
        ' IncludeAttributes all survived the round trip.
        Assert.Equal("Project: 3,7, Types: 1, Attributes: False", reloaded.Info)
        ' DateFilter is saved only because FilterByDate is on, so this also shows the attribute
        ' was written.
        Assert.Equal(New Date(2024, 5, 2), reloaded.DateFilter)
        Assert.Equal(view.ParentSource.Url, reloaded.ParentSource.Url)
    End Sub

    <Fact>
    Public Sub AWrongKeyIsRefused()
        ' GetReader calls GetResponse, which throws on the server's error status. The exception's
        ' Response still carries the HTTP status code.
        Dim ex = Assert.Throws(Of WebException)(Sub() LoadView("bad").Refresh(RefreshReason.User))
        Assert.Equal(HttpStatusCode.Forbidden, CType(ex.Response, HttpWebResponse).StatusCode)
    End Sub
End Class
