Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports System.Windows.Forms
Imports DalbeTra.Api
Imports TorvoTo.Primavera.WS
Imports Xunit

''' <summary>
''' The P6 source against the P6 web services stand-in (stubs/P6Server), started on data made here: one database
''' instance, an EPS tree, two projects, their activities, user-defined fields and activity codes. Without a licence
''' the configuration cannot be changed, so sources and views are loaded from project XML, as a project opens them.
''' </summary>
Public Class P6WSTests

    ''' <summary>
    ''' The server starts once, when this shared field is first read, and every test builds its
    ''' sources on the base URL it returns.
    ''' </summary>
    Private Shared ReadOnly ServerUrl As String = StartServer()

    Private Shared Function StartServer() As String
        ' Each run writes its data to a new temporary folder named by a fresh GUID, so runs never
        ' share files.
        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName
        ' Each value packs one CSV file into a string: "|" separates rows and the first row is the
        ' header, so the Project entry becomes a header and two rows. Empty cells leave a column
        ' blank; the Phase code type, for one, has no ProjectObjectId, unlike Area (100) and Zone
        ' (101).
        Dim files As New Dictionary(Of String, String) From {
            {"DatabaseInstance", "DatabaseInstanceId,DatabaseName|7,PMDB"},
            {"EPS", "ObjectId,Id,Name,ParentObjectId|10,ENT,Enterprise,|11,NORTH,North,10"},
            {"Project", "ObjectId,Id,Name,ParentEPSObjectId,Status|100,P-100,Bridge,11,Active|101,P-101,Tunnel,11,What-If"},
            {"Activity", "ObjectId,Id,Name,ProjectObjectId,PlannedStartDate,PlannedFinishDate|1000,A1000,Foundations,100,2024-03-01T08:00:00,2024-03-20T17:00:00|1001,A1010,Deck,100,2024-03-21T08:00:00,2024-04-30T17:00:00|1002,T1000,Boring,101,2024-05-01T08:00:00,2024-06-01T17:00:00"},
            {"UDFType", "ObjectId,Title,DataType,SubjectArea|1,Contractor,Text,Activity|2,Weight,Double,Activity|3,Budget,Cost,Project"},
            {"UDFValue", "ForeignObjectId,ProjectObjectId,UDFTypeTitle,Text,Double|1000,100,Contractor,ACME,|1001,100,Weight,,3.5|1002,101,Contractor,Other,"},
            {"ActivityCodeType", "ObjectId,Name,ProjectObjectId|1,Phase,|2,Area,100|3,Zone,101"},
            {"ActivityCodeAssignment", "ActivityObjectId,ProjectObjectId,ActivityCodeTypeName,ActivityCodeValue|1000,,Phase,Design|1001,100,Area,A2|1002,101,Zone,Z9"}}
        For Each f In files
            ' Replacing "|" by a line feed turns each packed value into the lines of a file named
            ' after its key.
            File.WriteAllText(Path.Combine(dir, f.Key & ".csv"), f.Value.Replace("|", vbLf))
        Next
        ' Port 0 lets the system choose a free port; its number is read and the listener stopped
        ' so the server can bind that port next.
        Dim free As New TcpListener(IPAddress.Loopback, 0)
        free.Start()
        Dim url As String = $"http://127.0.0.1:{CType(free.LocalEndpoint, IPEndPoint).Port}/"
        free.Stop()
        ' The server runs on a background thread so it does not keep the test process alive; its
        ' arguments are the URL, the data folder and the one login it accepts.
        Dim t As New Thread(Sub() P6Server.Program.Main({url, dir, "--login", "planner:secret"})) With {.IsBackground = True}
        t.Start()
        ' Waits until the server takes connections.
        SpinWait.SpinUntil(Function()
                               Try
                                   ' A connection that opens and closes means the server listens;
                                   ' a refused one throws SocketException and the wait goes on,
                                   ' for at most ten seconds.
                                   Call New TcpClient("127.0.0.1", New Uri(url).Port).Close()
                                   Return True
                               Catch ex As SocketException
                                   Return False
                               End Try
                           End Function, 10000)
        ' The trailing slash is dropped before the URL goes into the ServerUrl attribute of each
        ' source.
        Return url.TrimEnd("/"c)
    End Function

    ''' <summary>
    ''' Builds a source as a project file opens it: one view of project 100 whose FieldsFilter holds
    ''' the given fields. The password is set on the object, not in the XML.
    ''' </summary>
    Private Shared Function LoadSource(password As String, Optional fields As String = "") As P6WSDataSource
        Dim doc As New Xml.XmlDocument()
        doc.LoadXml($"<SensDataSource SourceType=""TorvoTo.P6WSDataSource"" Name=""P6"" Login=""planner"" ServerUrl=""{ServerUrl}"" DatabaseId=""7"" DatabaseName=""PMDB""><DataViews>" &
                    $"<SensDataView ViewType=""TorvoTo.P6WSDataView"" Name=""Bridge"" ProjectInternalId=""100""><FieldsFilter>{fields}</FieldsFilter></SensDataView></DataViews></SensDataSource>")
        Dim source As New P6WSDataSource() With {.Password = password}
        source.LoadXmlElement(doc.DocumentElement)
        Return source
    End Function

    ''' <summary>
    ''' The login of OnSourceInitializing, up to its licence check: marking the source configured needs an Admin
    ''' licence, so the test logs in as it does, then marks the source initialised.
    ''' </summary>
    Private Shared Sub LogIn(source As P6WSDataSource)
        ' The id comes from DatabaseId in the XML; DatabaseInstanceIdSpecified must be True, or
        ' the XML serializer leaves the id out of the request.
        source.AuthenticationService.Login(New Authentication.Login With {.UserName = source.Login, .Password = "secret", .DatabaseInstanceId = source.DatabaseId, .DatabaseInstanceIdSpecified = True})
        ' SetInitialized is not public, so it is reached by reflection on the base type; renaming
        ' it or changing its parameter breaks this only at run time.
        GetType(SensDataSource).GetMethod("SetInitialized", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(source, {True})
    End Sub

    <Fact>
    Public Sub LoadsTheActivitiesOfTheProjectWithTheirUserFieldsAndCodes()
        ' UDFValue and ActivityCodeAssignment fields are named by the title of the UDF type or
        ' code type, and the UDF fields also give the storage type matching the DataType in the
        ' UDFType data.
        Dim source = LoadSource("secret",
            "<PrimaveraField ReferenceService=""Activity"" WebServiceName=""Id"" /><PrimaveraField ReferenceService=""Activity"" WebServiceName=""ObjectId"" />" &
            "<PrimaveraField ReferenceService=""Activity"" WebServiceName=""Name"" /><PrimaveraField ReferenceService=""Activity"" WebServiceName=""PlannedStartDate"" />" &
            "<PrimaveraField ReferenceService=""UDFValue"" WebServiceName=""Contractor"" StorageType=""Text"" />" &
            "<PrimaveraField ReferenceService=""UDFValue"" WebServiceName=""Weight"" StorageType=""Double"" />" &
            "<PrimaveraField ReferenceService=""ActivityCodeAssignment"" WebServiceName=""Phase"" />")
        Assert.Equal("PMDB", source.AuthenticationService.ReadDatabaseInstances("").Single().DatabaseName)
        LogIn(source)
        Dim view = source.DataViews(0)
        view.Refresh(RefreshReason.User)

        ' Only activities of project 100 are expected, so T1000 of project 101 must be absent.
        Dim rows = view.BaseTable.Rows.Cast(Of DataRow).ToDictionary(Function(r) r("Id"))
        Assert.Equal({"A1000", "A1010"}, rows.Keys)
        Assert.Equal("Foundations", rows("A1000")("Name"))
        Assert.Equal(New Date(2024, 3, 21, 8, 0, 0), rows("A1010")("PlannedStartDate"))
        Assert.Equal("ACME", rows("A1000")("Contractor"))
        Assert.Equal(3.5, rows("A1010")("Weight"))
        Assert.Equal("Design", rows("A1000")("Phase"))
        ' A1010 (ObjectId 1001) has only an Area assignment, so its Phase cell is DBNull.
        Assert.True(IsDBNull(rows("A1010")("Phase")))

        source.Terminate()
        ' After Terminate the session is gone, so a later EPS read is refused.
        Assert.Contains("Not logged in", Assert.ThrowsAny(Of Exception)(Sub() source.EPSService.ReadEPS(New EPS.ReadEPS())).Message)
    End Sub

    <Fact>
    Public Sub ABadLoginIsRefused()
        Dim source = LoadSource("wrong")
        ' The wrong password fails at login, so the source is never marked configured.
        Dim ex = Assert.ThrowsAny(Of Exception)(Sub() source.Initialize())
        Assert.Contains("Login failed", ex.Message)
        Assert.False(source.IsConfigured)
        ' Opened from a project, the source has no password yet: the program asks for it.
        Assert.True(LoadSource(Nothing).AuthenticationRequired)
    End Sub

    <Fact>
    Public Sub PicksAProjectInTheEpsTreeAndOffersItsFields()
        Dim source = LoadSource("secret")
        LogIn(source)
        Using picker As New P6WSDataSourceProjectPickerUF(source)
            picker.Show()
            Dim tree = CType(picker.Controls.Find("ProjectsTv", True).Single(), TreeView)
            ' The tree has one root, ENT, whose only child is NORTH; node texts join fields with a
            ' bar between two spaces on each side.
            Dim north As TreeNode = tree.Nodes.Cast(Of TreeNode).Single().Nodes.Cast(Of TreeNode).Single()
            Assert.Equal("NORTH  |  North", north.Text)
            tree.SelectedNode = north
            ' Only the Active project P-100 is listed, though the What-If project P-101 has the
            ' same parent EPS node.
            Assert.Equal({"100  |  P-100  |  Bridge"}, north.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        End Using

        Using control As New P6WSProjectConfigurationControl(CType(source.DataViews(0), P6WSDataView))
            Dim fields = CType(control.Controls.Find("AvailableFieldsTree", True).Single(), TreeView).Nodes
            ' Budget is absent because its subject area is Project, and Zone belongs to project
            ' 101; the expected lists are in name order, Area before Phase.
            Assert.Equal({"Contractor", "Weight"}, fields("User Defined").Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            Assert.Equal({"Area", "Phase"}, fields("Activity Codes").Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            Assert.Null(fields("General").Nodes("Id"))
        End Using
    End Sub
End Class
