Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports System.Windows.Forms
Imports DalbeTra.Api
Imports Xunit

''' <summary>
''' The Asite source against the Asite stand-in (stubs/AsiteServer), started on a folder made here: workspaces
''' "Other" and "Site A", the latter with folders Drawings (holding Level1) and Reports. Without a licence the
''' configuration cannot be changed, so the source and its view are loaded from project XML.
''' </summary>
Public Class AsiteTests

    ''' <summary>
    ''' A new temporary folder with a GUID name is made once per test class. It holds the server's
    ''' files and the downloads.
    ''' </summary>
    Private Shared ReadOnly Root As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName
    ''' <summary>
    ''' Shared initializers run in text order, so Root exists before StartServer writes into it.
    ''' </summary>
    Private Shared ReadOnly ServerUrl As String = StartServer()

    Private Shared Function StartServer() As String
        ' Each key is workspace/folders/file under Root\ws. The contents are what the download
        ' test reads back.
        Dim files As New Dictionary(Of String, String) From {
            {"ws/Site A/Drawings/plan.pdf", "plan"}, {"ws/Site A/Drawings/Level1/level1.dwg", "level 1"},
            {"ws/Site A/Reports/report.docx", "report"}, {"ws/Other/notes.txt", "notes"}}
        For Each f In files
            Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(Root, f.Key)))
            File.WriteAllText(Path.Combine(Root, f.Key), f.Value)
        Next
        ' Binding to port 0 lets the system pick a free port. The listener is stopped so the
        ' server can bind that port.
        Dim free As New TcpListener(IPAddress.Loopback, 0)
        free.Start()
        Dim url As String = $"http://127.0.0.1:{CType(free.LocalEndpoint, IPEndPoint).Port}/"
        free.Stop()
        ' IsBackground keeps the server thread from holding the test process open. The login given
        ' to the server matches the Login in LoadView's XML together with the password "secret".
        Dim t As New Thread(Sub() AsiteServer.Program.Main({url, Path.Combine(Root, "ws"), "--login", "me@site.example:secret"})) With {.IsBackground = True}
        t.Start()
        ' Waits until the server takes connections.
        SpinWait.SpinUntil(Function()
                               Try
                                   ' Call is required in VB to use a member of a New expression as
                                   ' a statement.
                                   Call New TcpClient("127.0.0.1", New Uri(url).Port).Close()
                                   Return True
                               Catch ex As SocketException
                                   Return False
                               End Try
                           End Function, 10000)
        Return url
    End Function

    Private Shared Function LoadView(password As String) As AsiteDataView
        Dim doc As New Xml.XmlDocument()
        ' FolderPath uses the GetPath(True) form: workspace "Site A", root folder "Site A", then
        ' Drawings. Recursive brings in Level1 but not the sibling Reports.
        doc.LoadXml($"<SensDataSource SourceType=""TelbeVia.AsiteDataSource"" Name=""Asite"" Login=""me@site.example"" Url=""{ServerUrl}""><DataViews>" &
                    $"<SensDataView ViewType=""TelbeVia.AsiteDataView"" Name=""Drawings"" WorkspaceName=""Site A"" FolderPath=""Site A\Site A\Drawings"" Recursive=""True"" " &
                    $"UseCustomDownloadDirectory=""True"" CustomDownloadDirectory=""{Path.Combine(Root, "downloads")}"" /></DataViews></SensDataSource>")
        ' The password is set on the source, not in the XML, so each test chooses the one used for
        ' login.
        Dim source As New AsiteDataSource() With {.Password = password}
        source.LoadXmlElement(doc.DocumentElement)
        Return CType(source.DataViews(0), AsiteDataView)
    End Function

    <Fact>
    Public Sub LoadsTheDocumentsOfAFolderAndItsSubFolders()
        Dim view = LoadView("secret")
        view.Refresh(RefreshReason.User)
        ' The order follows AddDocuments: Drawings' own documents first, then Level1's.
        Assert.Equal({"plan.pdf|Site A\Site A\Drawings", "level1.dwg|Site A\Site A\Drawings\Level1"},
                     view.BaseTable.Rows.Cast(Of DataRow).Select(Function(r) r("File_Name") & "|" & r("Folder")))

        Using picker As New FoldersUF(view.Workspace)
            Dim tree = CType(picker.Controls.Find("FoldersTvw", True).Single(), TreeView)
            Dim drawings = tree.Nodes("Site A").Nodes("Drawings")
            tree.SelectedNode = drawings.Nodes("Level1")
            ' The picker must give back the same path form that FolderPath stores.
            Assert.Equal("Site A\Site A\Drawings\Level1", picker.SelectedFolder.GetPath(True))
        End Using
    End Sub

    <Fact>
    Public Sub DownloadsTheDocumentOfARow()
        Dim view = LoadView("secret")
        view.Refresh(RefreshReason.User)
        ' Single fails if the view exposes anything other than exactly one action.
        Dim download = CType(view, IActionables).Actionables.Single()
        ' Row 1 is level1.dwg, per the order checked in the first test.
        download.LoadArguments(True, view.BaseTable.Rows(1), Nothing, True)
        download.ExecuteAction()
        Assert.Equal("level 1", File.ReadAllText(Path.Combine(Root, "downloads", "level1.dwg")))
    End Sub

    <Fact>
    Public Sub ABadLoginIsRefused()
        Dim view = LoadView("wrong")
        Dim ex = Assert.ThrowsAny(Of Exception)(Sub() view.Refresh(RefreshReason.User))
        Assert.Contains("Login failed", ex.Message)
        ' The source must stay uninitialized after a refused login, so the Workspace property
        ' tries to initialize it again on the next read.
        Assert.False(view.ParentSource.IsInitialized)
    End Sub
End Class
