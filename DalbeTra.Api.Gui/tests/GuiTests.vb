Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports DalbeTra.Api
Imports DalbeTra.Api.Tests
Imports Xunit

''' <summary>
''' The panel and its forms built for real in a window (run under Xvfb). There is no licence here,
''' so what a licence opens is seen to stay shut, or reached behind the check (BehindTheLicenceCheck).
''' </summary>
Public Class GuiTests

    ''' <summary>A viewer with no model, as the standalone program has.</summary>
    Private Class TestViewer
        Inherits DalbeTraViewer
        ''' <summary>
        ''' The viewer gets a fixed name. Nothing else of the base viewer is changed.
        ''' </summary>
        Public Overrides ReadOnly Property Name As String
            Get
                Return "Test"
            End Get
        End Property
    End Class

    ''' <summary>Shows the control in a window, runs the check and closes the window.</summary>
    Private Shared Sub InWindow(control As Control, check As Action)
        ' Disposing the form at the end of the Using block also disposes the control that was
        ' added to it. Each test therefore hands in a control it does not need afterwards.
        Using form As New Form With {.Width = 900, .Height = 600}
            control.Dock = DockStyle.Fill
            form.Controls.Add(control)
            ' The form is shown and one round of messages is processed before the check, so
            ' handles and the first layout exist when the check runs.
            form.Show()
            Application.DoEvents()
            check()
        End Using
    End Sub

    ''' <summary>Lets the window work until the condition holds or two seconds have passed.</summary>
    Private Shared Function Pump(condition As Func(Of Boolean)) As Boolean
        ' The deadline uses the wall clock. A condition that is still false after two seconds
        ' makes Pump return False, and the caller asserts on that.
        Dim until = Now.AddSeconds(2)
        ' The condition is tested again every 20 ms, and waiting messages are processed between
        ' tests so asynchronous loads can post their results.
        While Not condition() AndAlso Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Return condition()
    End Function

    ''' <summary>Runs act while a timer hands each modal window that opens to answer, which closes it.</summary>
    Private Shared Sub WithDialogs(answer As Action(Of Form), act As Action)
        Using timer As New Timer With {.Interval = 100}
            ' A Windows Forms timer ticks on the UI thread, and it keeps ticking inside a
            ' ShowDialog loop. On each tick every modal form still open is handed to answer. An
            ' answer that leaves a form open gets that form again on the next tick.
            AddHandler timer.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList().ForEach(answer)
            timer.Start()
            ' act runs on this thread. Any dialog it opens is answered from within that dialog's
            ' own modal loop.
            act()
        End Using
    End Sub

    ''' <summary>
    ''' The search is depth-first and returns the first match in control order. The parent itself is
    ''' never tested, and Nothing comes back when no descendant is a T.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(parent As Control) As T
        For Each c As Control In parent.Controls
            If TypeOf c Is T Then Return DirectCast(c, T)
            Dim inner = Find(Of T)(c)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub PanelLoadsTheSampleProject()
        Dim controller As New DalbeTraController(New TestViewer)
        Dim panel As New DalbeTraControl(controller)
        InWindow(panel,
            Sub()
                ' The path is taken relative to the working directory, so the samples folder has
                ' to sit beside the test run.
                controller.AddProjectFromFile(Path.GetFullPath(Path.Combine("samples", "Sample.bsxp")))
                Assert.Equal("Sample", controller.Dispatchers.Single().Name)
                Dim tree = Find(Of DalbeTraTree)(panel)
                ' The tree fills after the project is added, so the test pumps messages until the
                ' one project node appears.
                Assert.True(Pump(Function() tree.Nodes.Count = 1))
                Assert.Equal("Sample", tree.Nodes(0).Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub FileMenuOffersToClearTheMissingRecentFiles()
        Dim controller As New DalbeTraController(New TestViewer)
        Dim panel As New DalbeTraControl(controller)
        Dim sample = Path.GetFullPath(Path.Combine("samples", "Sample.bsxp"))
        ' The recent list is emptied first, so the counts below see only the two files added here.
        controller.RemoveRecentFiles()
        ' A fresh GUID name in the temporary folder gives a recent file that does not exist on
        ' disk.
        controller.AddRecentFile(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".bsxp"))
        controller.AddRecentFile(sample)
        Dim messages As New List(Of String)
        InWindow(panel,
            Sub() WithDialogs(Sub(f)
                                  messages.Add(f.Text)
                                  f.Close()
                              End Sub,
                Sub()
                    ' Opening the Home drop-down builds the recent-files submenu that is read
                    ' next.
                    DirectCast(MenuItem(panel, "HomeMI"), ToolStripDropDownItem).ShowDropDown()
                    Dim recent = DirectCast(MenuItem(panel, "RecentProjectsMI"), ToolStripMenuItem)
                    ' Both recent entries are listed at this point, the missing file included.
                    Assert.Equal(2, recent.DropDownItems.OfType(Of FileMenuItem).Count())
                    Assert.Contains(MenuItem(panel, "ClearAllMI"), recent.DropDownItems.Cast(Of ToolStripItem))
                    MenuItem(panel, "ClearMissingMI").PerformClick()
                    ' Clear Missing leaves only the existing sample file, both in the menu and in
                    ' the controller's list.
                    Assert.Equal({sample}, recent.DropDownItems.OfType(Of FileMenuItem).Select(Function(i) i.FilePath).ToArray())
                    Assert.Equal({sample}, controller.GetAllRecentFiles())
                End Sub))
        ' No dialog was handed to the timer, so clearing asked no confirmation and reported no
        ' error.
        Assert.Empty(messages)
    End Sub

    ''' <summary>A loaded view of four people and their city.</summary>
    Private Shared Function PeopleView() As SensDataView
        ' The view has a header and four rows. Two of the rows are in Paris, at positions 0 and 3.
        Return CsvView("Name,City", "Ann,Paris", "Bob,Lyon", "Cid,Rome", "Dan,Paris")
    End Function

    ''' <summary>A loaded view of a csv file holding the given lines.</summary>
    Private Shared Function CsvView(ParamArray lines As String()) As SensDataView
        ' Each call gets its own new directory, so views made by different tests never share a
        ' file.
        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
        Dim file As String = Path.Combine(dir, "people.csv")
        IO.File.WriteAllLines(file, lines)
        Dim source As New CsvTestSource()
        source.LoadSourceFile(file)
        Dim view = source.DataViews(0)
        ' The file is loaded into the view before the view is returned.
        view.Refresh(RefreshReason.User)
        Return view
    End Function

    ''' <summary>A click of the mouse on a cell (row -1: on a column header) of the grid.</summary>
    Private Shared Sub Click(grid As DataGridView, onEvent As String, column As Integer, row As Integer, button As MouseButtons)
        ' This calls a protected handler of DataGridView by reflection, for example
        ' OnCellMouseClick. The arguments give the column and row, a location of 1,1, and a single
        ' click of the given button.
        GetType(DataGridView).GetMethod(onEvent, BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(grid, {New DataGridViewCellMouseEventArgs(column, row, 1, 1, New MouseEventArgs(button, 1, 1, 1, 0))})
    End Sub

    ''' <summary>A tool strip item of the control: an item of its menus, a label of its status strip.</summary>
    Private Shared Function MenuItem(control As Control, name As String) As ToolStripItem
        ' The item is read as a non-public instance property named, for example, FindSameMI. Only
        ' items the control exposes that way can be reached.
        Return DirectCast(control.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(control), ToolStripItem)
    End Function

    <Fact>
    Public Sub QuickSearchFiltersTheViewShown()
        Dim view = PeopleView()

        ' ShowSearch has to be set for the quick search button and box to be on the toolbar.
        Dim control As New DalbeTraDataControl(view, New TestViewer) With {.ShowSearch = True}
        InWindow(control,
            Sub()
                Dim grid = Find(Of DalbeTraSearchGridView)(control)
                Assert.Equal(4, grid.Rows.Count)
                Dim toolbar = Find(Of ToolStripQuickAccess)(control)
                Dim searchBtn = toolbar.Items("QuickSearchBtn")
                Dim searchBox = toolbar.Items("QuickSearchTB")
                ' The first click shows the box. Each later click applies whatever text the box
                ' holds.
                searchBtn.PerformClick()
                Assert.True(searchBox.Visible)
                searchBox.Text = "paris"
                searchBtn.PerformClick()
                ' The grid updates after the filter, so the test pumps until two rows show. The
                ' lower-case "paris" matching "Paris" shows the search ignores case.
                Assert.True(Pump(Function() grid.Rows.Count = 2))
                Assert.Equal({"Ann", "Dan"}, view.GetFilteredRows().Select(Function(r) CStr(r("Name"))).ToArray())
                Assert.Equal("paris", grid.SearchValue)
                ' An empty search text followed by a click brings back all four rows.
                searchBox.Text = ""
                searchBtn.PerformClick()
                Assert.True(Pump(Function() grid.Rows.Count = 4))
            End Sub)
    End Sub

    <Fact>
    Public Sub GridAndViewShareTheirSelection()
        Dim view = PeopleView()
        Dim changes = 0
        Dim control As New DalbeTraDataControl(view, New TestViewer)
        InWindow(control,
            Sub()
                Assert.Empty(view.GetSelectedRows())
                ' The handler is attached after the initial check, so only changes made later are
                ' counted.
                AddHandler view.SelectionChanged, Sub() changes += 1
                Dim grid = Find(Of DalbeTraSearchGridView)(control)
                grid.ClearSelection()
                grid.Rows(0).Selected = True
                grid.Rows(3).Selected = True
                ' The two grid rows selected here reach the view's selection. The names are
                ' sorted, so the order of selection does not matter.
                Assert.Equal({"Ann", "Dan"}, view.GetSelectedRows().Select(Function(r) CStr(r("Name"))).OrderBy(Function(n) n).ToArray())
                ' The counter is reset so that only the SetSelection call below is counted.
                changes = 0
                view.SetSelection({view.Table.Rows(1), view.Table.Rows(2)})
                Assert.Equal({1, 2}, grid.SelectedRows.Cast(Of DataGridViewRow).Select(Function(r) r.Index).OrderBy(Function(i) i).ToArray())
                ' Setting two rows at once on the view raises SelectionChanged exactly once, and
                ' the grid selects the same two rows.
                Assert.Equal(1, changes)
                Assert.Equal({"Bob", "Cid"}, view.GetSelectedRows().Select(Function(r) CStr(r("Name"))).ToArray())
            End Sub)
    End Sub

    <Fact>
    Public Sub ColumnFilterShowsTheValuesOfTheLastColumnAsked()
        ' The view has 8000 rows. Every name is distinct, and the city alternates between Paris
        ' and Rome, starting with Paris.
        Dim view = CsvView({"Name,City"}.Concat(Enumerable.Range(0, 8000).Select(Function(i) $"N{i},{If(i Mod 2 = 0, "Paris", "Rome")}")).ToArray())
        Dim control As New ViewColumnValuesFilterControl(True)
        InWindow(control,
            Sub()
                Dim tree = Find(Of TreeViewSearch)(control)
                Dim watch = Diagnostics.Stopwatch.StartNew()
                control.LoadValuesPreview(view, "Name", 1)
                Assert.True(Pump(Function() tree.Nodes.Count = 1))
                ' took is the time the first request for Name takes to put one node in the tree.
                ' The waits below are scaled from it.
                Dim took = watch.Elapsed
                ' The filter opened on Name, then on City while the names still load.
                control.LoadValuesPreview(view, "Name", 1)
                Dim started = Now
                ' The test waits a quarter of took, so the Name load started just before is still
                ' running when City is asked for.
                Pump(Function() Now > started + TimeSpan.FromTicks(took.Ticks \ 4))
                control.LoadValuesPreview(view, "City", 1)
                ' The test then waits twice took, long enough for a late Name result to arrive.
                ' The tree must still hold City's single value, Paris.
                Pump(Function() Now > started + took + took)
                Assert.Equal({"Paris"}, tree.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
            End Sub)
    End Sub

    <Fact>
    Public Sub LayoutEditorNeedsALicence()
        Dim source As New CsvTestSource()
        Dim view As New CsvTestView(source)
        ' Without a licence, constructing the layout form throws, before any window is shown.
        Assert.Throws(Of DalbeTraLicenseException)(Function() New LayoutConfigurationUF(view.NewLayout("Sample")))
    End Sub

    <Fact>
    Public Sub GridMenusFilterOnTheClickedValue()
        Dim view = PeopleView()
        Dim control As New DalbeTraDataControl(view, New TestViewer)
        ' The names are sorted so the comparisons do not depend on the grid's order.
        Dim names = Function() view.GetFilteredRows().Select(Function(r) CStr(r("Name"))).OrderBy(Function(n) n).ToArray()
        InWindow(control,
            Sub()
                Dim grid = Find(Of DalbeTraSearchGridView)(control)
                ' Filter Same on Ann's city keeps Paris; Exclude on her name leaves her out too.
                Click(grid, "OnCellMouseClick", 1, 0, MouseButtons.Left)
                ' The click before this lands on column 1, the city, of row 0. Find Same then
                ' keeps the rows with that city.
                MenuItem(control, "FindSameMI").PerformClick()
                Assert.Equal({"Ann", "Dan"}, names())
                Click(grid, "OnCellMouseClick", 0, 0, MouseButtons.Left)
                MenuItem(control, "FilterExcludeMI").PerformClick()
                ' Exclude on the name in row 0 removes that person, leaving one Paris row.
                Assert.Equal({"Dan"}, names())
                ' Clearing the city's filters keeps the exclusion, which a second Exclude extends.
                Click(grid, "OnColumnHeaderMouseClick", 1, -1, MouseButtons.Right)
                ' The header right-click picks the City column. Clearing that column's filters
                ' brings Lyon and Rome back, while the exclusion on Name stays.
                MenuItem(control, "ClearColumnFiltersMI").PerformClick()
                Assert.Equal({"Bob", "Cid", "Dan"}, names())
                ' The row for Bob is searched by its value, because filtering has changed which
                ' grid row holds each record.
                Click(grid, "OnCellMouseClick", 0, grid.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = "Bob").Index, MouseButtons.Left)
                MenuItem(control, "FilterExcludeMI").PerformClick()
                Assert.Equal({"Cid", "Dan"}, names())
                ' The grid shows exactly the two rows that are left after the second exclusion.
                Assert.Equal(2, grid.Rows.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub ActionAsksForItsArgumentsAndPostsThem()
        ' The AIMS stand-in, on a bridge (uaid 100) holding a pier (101).
        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
        ' The asset file and the field definitions are written for the server to read; the server
        ' also saves the asset file.
        Dim assets = Path.Combine(dir, "assets.xml"), definitions = Path.Combine(dir, "definitions.csv")
        IO.File.WriteAllText(assets, "<assets><asset uaid='100' name='Bridge' class='Structure'><constituents><asset uaid='101' name='Pier 1' class='Pier'/></constituents></asset></assets>")
        IO.File.WriteAllLines(definitions, {"code,name,group,dataType,writeMode,values", "name,Name,General,strAttr,Root,"})
        ' Listening on port 0 gets a free port from the system. The listener is stopped again so
        ' the server can bind that port.
        Dim free As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        free.Start()
        Dim url = $"http://127.0.0.1:{DirectCast(free.LocalEndpoint, Net.IPEndPoint).Port}/"
        free.Stop()
        ' The server runs on a background thread, so it does not keep the test process alive after
        ' the tests end.
        Dim server As New Threading.Thread(Sub() AimsServer.Program.Main({url, assets, definitions, "--login", "surveyor:secret"})) With {.IsBackground = True}
        server.Start()
        Dim doc As New Xml.XmlDocument()
        doc.LoadXml($"<SensDataSource Name='AIMS' Login='surveyor' ServerAddress='{url}' ApiVersion='v1'><DataViews>" &
            "<SensDataView ViewType='DalbeTraAIMSDataSource.AIMSDataView' Name='Bridge' Item='100' MaxLevel='5'>" &
            "<CallParameters><UrlParameter Name='expandConstituents' Value='true'/></CallParameters></SensDataView></DataViews></SensDataSource>")
        Dim source As New DalbeTraAIMSDataSource.AIMSDataSource With {.Password = "secret"}
        source.LoadXmlElement(doc.DocumentElement)
        Dim view = source.DataViews(0)
        ' The refresh is retried until the server answers or two seconds pass. An exception counts
        ' as the server not being ready yet.
        Assert.True(Pump(Function()
                             Try
                                 view.Refresh(RefreshReason.User)
                                 Return True
                             Catch ex As Exception
                                 Return False
                             End Try
                         End Function))

        ' Create Asset on the pier, past its licence check: the form asks for the asset's element and name.
        Dim control As New DalbeTraDataControl(view, New TestViewer)
        ' The view offers exactly one action, which creates an asset.
        Dim create = DirectCast(view, IActionables).Actionables.Single()
        ' The pier row is the one with uaid 101, the constituent of the bridge.
        Dim pier = view.BaseTable.Rows.Cast(Of DataRow).Single(Function(r) CStr(r("uaid")) = "101")
        Dim asked As New List(Of String)
        InWindow(control,
            Sub() WithDialogs(Sub(f)
                                  asked.Add(f.GetType().Name)
                                  ' The form's text editors are taken in the order of FieldsTLP.
                                  ' The test depends on editor 1 being the element and editor 3
                                  ' the name.
                                  Dim editors = f.Controls.Find("FieldsTLP", True)(0).Controls.OfType(Of TextEditingControl).ToArray()
                                  editors(1).Text = "E-9"
                                  editors(3).Text = "Pier 2"
                                  ' Clicking the accept button posts the action with the two
                                  ' values that were typed.
                                  f.AcceptButton.PerformClick()
                              End Sub,
                Sub() GetType(DalbeTraDataControl).GetMethod("ExecuteUserActionLoop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {create, New DataRow() {pier}})))
        ' Exactly one form was shown, the action form.
        Assert.Equal({"ActionUF"}, asked)
        Dim saved = IO.File.ReadAllText(assets)
        ' The new asset's name, class and element are read back from the file the server saved.
        Assert.Contains("name=""Pier 2"" class=""Pier""", saved)
        Assert.Contains("elementID=""E-9""", saved)
    End Sub

    ''' <summary>An action that asks for a note and counts its runs.</summary>
    Private Class CountingAction
        Inherits Actionable
        ''' <summary>
        ''' This counts the calls to OnExecuteAction.
        ''' </summary>
        Public Runs As Integer
        Public Sub New(view As SensDataView)
            MyBase.New(view, "Count", False, ActionableType.Modify, "", ActionLocations.GridMenu)
            ' The single optional string argument makes the action form ask before each run.
            Arguments.Add(New ActionArgument("Note", GetType(String), ActionArgumentEditMode.Optional, ActionArgumentDefaultMode.Null, "", "Note"))
        End Sub
        Public Overrides ReadOnly Property XML_ROOT As String
            Get
                Return "Count"
            End Get
        End Property
        Protected Overrides Sub OnExecuteAction()
            Runs += 1
        End Sub
    End Class

    <Fact>
    Public Sub CancelInTheActionFormSaysWhatRan()
        Dim view = PeopleView()
        Dim control As New DalbeTraDataControl(view, New TestViewer)
        Dim rows = view.BaseTable.Rows.Cast(Of DataRow).ToArray()
        ' Runs the loop, clicking the form's buttons in turn; gives the runs done and the loop's warning (Nothing when it returned).
        Dim run = Function(loopRows As DataRow(), buttons As String()) As String
                      ' Each dialog takes the next button name from the queue. A dialog beyond the
                      ' names given makes Dequeue throw.
                      Dim action As New CountingAction(view), answers As New Queue(Of String)(buttons), message As String = Nothing
                      WithDialogs(Sub(f) DirectCast(f.Controls.Find(answers.Dequeue(), True)(0), Button).PerformClick(),
                          Sub()
                              Try
                                  ' The private loop is invoked by reflection, so any exception it
                                  ' throws arrives wrapped in TargetInvocationException. The
                                  ' warning is read from the inner exception.
                                  GetType(DalbeTraDataControl).GetMethod("ExecuteUserActionLoop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {action, loopRows})
                              Catch ex As TargetInvocationException
                                  message = ex.InnerException.Message
                              End Try
                          End Sub)
                      ' The result joins the run count and the warning. A loop that returns
                      ' normally leaves message as Nothing, which joins as empty, giving for
                      ' example "1:".
                      Return action.Runs & ":" & message
                  End Function
        InWindow(control,
            Sub()
                ' Cancel on the first of two rows runs nothing.
                Assert.Equal("0:User canceled all.", run(rows.Take(2).ToArray(), {"CancelBtn"}))
                ' OK Next runs the action on the first row, and Cancel then stops before the
                ' second. The warning counts the one successful run.
                Assert.Equal("1:User canceled after successful execution on 1 record(s).", run(rows.Take(2).ToArray(), {"OKNextBtn", "CancelBtn"}))
                ' With a single row, Cancel gives the shorter warning.
                Assert.Equal("0:User canceled.", run({rows(0)}, {"CancelBtn"}))
                ' Cancel ends the repeats on one row: the runs done are kept.
                Assert.Equal("1:", run({rows(0)}, {"OKRepeatBtn", "CancelBtn"}))
            End Sub)
    End Sub

    <Fact>
    Public Sub ColorFilterColoursTheCellsOfItsColumn()
        Dim view = PeopleView()
        ' A filter as a project holds it (its name is set behind the licence check).
        Dim doc As New Xml.XmlDocument()
        ' The filter is loaded from XML, as a project file would hold it.
        doc.LoadXml("<ColorFilter Name='Cities' FilteredProperty='City'/>")
        Dim filter As New ColorFilter(view, "City")
        filter.LoadXmlElement(doc.DocumentElement)
        ' Paris is coloured red. No other value gets a colour.
        filter.ColoredValues.Add(New ColorValue("Paris", Color.Red, True))
        view.ColorFilters.Add(filter)
        Dim layout = view.NewLayout("Colours")
        layout.SynchronizeColumns()
        ' Every column is shown, and the City column is tied to the filter through the filter's
        ' name.
        layout.Columns.ToList().ForEach(Sub(c) c.Show = True)
        layout.GetLayoutColumn("City").ColorFilterName = "Cities"
        Dim control As New DalbeTraDataControl(view, New TestViewer)
        InWindow(control,
            Sub()
                control.ApplyLayout(layout)
                Dim grid = Find(Of DalbeTraSearchGridView)(control)
                ' The grid is drawn into a bitmap. Pixels are sampled 3 px inside the top-left
                ' corner of the City cell in row 0 (Paris) and row 1 (Lyon).
                Using image As New Bitmap(grid.Width, grid.Height)
                    grid.DrawToBitmap(image, grid.ClientRectangle)
                    Dim pixel = Function(row As Integer) image.GetPixel(grid.GetCellDisplayRectangle(1, row, False).X + 3, grid.GetCellDisplayRectangle(1, row, False).Y + 3).ToArgb()
                    Assert.Equal(Color.Red.ToArgb(), pixel(0))
                    Assert.NotEqual(Color.Red.ToArgb(), pixel(1))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub StatusStripCountsTheRowsShownFilteredAndSelected()
        Dim view = PeopleView()
        Dim control As New DalbeTraDataControl(view, New TestViewer)
        InWindow(control,
            Sub()
                Dim grid = Find(Of DalbeTraSearchGridView)(control)
                ' The three status labels are joined with " | ", in the order of data, filter,
                ' then grid.
                Dim status = Function() String.Join(" | ", {"DataStatusLbl", "FilterStatusLbl", "GridStatusLbl"}.Select(Function(n) MenuItem(control, n).Text))
                ' The date in the text uses the format d/MM HH:mm:ss, taken from the view's own
                ' RefreshDate.
                Assert.StartsWith($"Refreshed {view.RefreshDate:d/MM HH:mm:ss}, 4 items | Showing all | ", status())
                ' The search is set on the view's filter builder, not through the grid. SelectAll
                ' then selects only the rows that are shown.
                view.FilterBuilder.SetSearchValue("paris")
                grid.SelectAll()
                ' The status strip updates later, so the test pumps until it reports the two Paris
                ' rows as both filtered and selected.
                Assert.True(Pump(Function() status().EndsWith("| 2 Filtered | 2 Selected")))
            End Sub)
    End Sub

    <Fact>
    Public Sub CsvImportShowsItsConfiguration()
        Dim doc As New Xml.XmlDocument
        ' The import reads a semicolon-delimited file and has one id mapping, from column Id to
        ' Name.
        doc.LoadXml("<CsvDataImport FilePath=""scores.csv"" Delimiter=""Semicolon""><Mappings><ImportMapping SourceColumnName=""Id"" TargetName=""Name"" IsIdMapping=""True"" /></Mappings></CsvDataImport>")
        ' The control that TransferConfigurationUF hosts once its licence check has passed.
        Dim control = New CsvDataImport(doc.DocumentElement).GetConfigurationControl(Nothing, New TestViewer, PeopleView())
        InWindow(control,
            Sub()
                Assert.Equal("scores.csv", control.Controls.Find("FilePathTB", True).Single().Text)
                Assert.Equal("Semicolon", control.Controls.Find("DelimiterCB", True).Single().Text)
                Dim grid = DirectCast(control.Controls.Find("MappingsDGV", True).Single(), DataGridView)
                ' The first mapping row shows the source column, the target, and the id flag.
                Assert.Equal({"Id", "Name", True}, grid.Rows(0).Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value))
            End Sub)
    End Sub

    <Fact>
    Public Sub CrossViewTransferLoadsItsSourceView()
        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
        ' Country is empty in People. The transfer is meant to fill it from Cities, matching rows
        ' on City.
        File.WriteAllLines(Path.Combine(dir, "People.csv"), {"Name,City,Country", "Ann,Paris,", "Cid,Rome,"})
        File.WriteAllLines(Path.Combine(dir, "Cities.csv"), {"City,Country", "Paris,France", "Rome,Italy"})
        ' In this template, {0} is the view id, and {1} is both the view name and the csv file's
        ' base name.
        Dim view = "<SensDataView ViewType=""DalbeTraTextDataSource.TextDataView"" ViewId=""{0}"" Name=""{1}"" SourceFilePath=""{1}.csv"" Delimiter="","" HasHeaders=""True"" />"
        Dim people As String = Guid.NewGuid().ToString(), cities As String = Guid.NewGuid().ToString()
        File.WriteAllText(Path.Combine(dir, "Test.bsxp"),
            "<SensDispatcher Name=""Test""><SensDataNode><DataSources><SensDataSource SourceType=""DalbeTraTextDataSource.TextDataSource"" Name=""Files""><DataViews>" &
            String.Format(view, people, "People") & String.Format(view, cities, "Cities") & "</DataViews></SensDataSource></DataSources><CrossViewTransfers>" &
            $"<CrossViewsTransfer TransferType=""{GetType(CrossViewsTransfer).AssemblyQualifiedName}"" SourceViewId=""{cities}"" TargetViewId=""{people}"">" &
            "<IdMappings><CrossViewsIdMapping SourceFieldName=""City"" TargetName=""City"" /></IdMappings><Mappings><CrossViewsTransferMapping SourceFieldName=""Country"" TargetName=""Country"" /></Mappings>" &
            "</CrossViewsTransfer></CrossViewTransfers></SensDataNode></SensDispatcher>")
        Dim node = New SensDispatcher(Nothing, Path.Combine(dir, "Test.bsxp")).DataNode
        ' views(0) is People and views(1) is Cities, in the order the project file lists them.
        Dim views = node.GetViews(False).OfType(Of DalbeTraTextDataSource.TextDataView).ToList()
        ' Only the target view, People, is active: the transfer reads Cities, then stops at the
        ' licence check of the edits it makes.
        views(0).Refresh(RefreshReason.User)
        ' Executing the transfer throws the licence exception.
        Assert.Throws(Of DalbeTraLicenseException)(Sub() node.CrossViewTransfers.Single().Execute(node, New TestViewer))
        ' Cities was loaded by the transfer even though it was never refreshed here.
        Assert.True(views(1).DataLoaded)
    End Sub

    ''' <summary>A project of four people, their city and team, with two bookmarks.</summary>
    Private Shared Function PeopleProject() As SensDispatcher
        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
        ' The file holds four people in two teams, A and B, with Paris rows for both teams.
        File.WriteAllLines(Path.Combine(dir, "people.csv"), {"Name,City,Team", "Ann,Paris,A", "Bob,Lyon,B", "Cid,Rome,A", "Dan,Paris,B"})
        ' BackupOnSave is set to Never, so a save writes no backup file.
        File.WriteAllText(Path.Combine(dir, "Test.bsxp"),
            $"<SensDispatcher Name=""Test"" BackupOnSave=""Never""><SensDataNode><DataSources><SensDataSource SourceType=""{GetType(CsvTestSource).FullName}"" Name=""Files""><DataViews>" &
            $"<SensDataView ViewType=""{GetType(CsvTestView).FullName}"" Name=""People"" FileName=""people.csv""><Bookmarks>" &
            "<RowFilterBookmark Name=""Paris""><RowFilter>[City] = 'Paris'</RowFilter></RowFilterBookmark>" &
            "<RowFilterBookmark Name=""Lyon""><RowFilter>[City] = 'Lyon'</RowFilter></RowFilterBookmark>" &
            "</Bookmarks></SensDataView></DataViews></SensDataSource></DataSources></SensDataNode></SensDispatcher>")
        Return New SensDispatcher(Nothing, Path.Combine(dir, "Test.bsxp"))
    End Function

    ''' <summary>
    ''' Runs act behind the licence checks, as 017's tests get there: the test's own seat is put in a
    ''' 022 server's pool, leased from the server object and set in the holder's client as its
    ''' GetLicence sets it; the holder is given back as it was.
    ''' </summary>
    Private Shared Sub BehindTheLicenceCheck(act As Action)
        ' The seat is a developer licence that expires 30 days from today.
        Dim seat As New IxleRel.Api.Licence() With {.Id = "G", .SeatNumber = 1, .Type = IxleRel.Api.LicenceType.Developer, .LicensedTo = "Me", .ExpiryDate = Today.AddDays(30), .Content = "<Licence Id='G'/>"}
        ' The lease on the seat server has to succeed before act is run.
        Assert.Equal(IxleRel.Api.LicenceLeaseResponseType.Success, LicenceHolderTests.SeatServer(seat).GetLicence(IxleRel.Api.Licence.GetMachineID(), IxleRel.Api.LicenceType.Developer, False).Status)
        ' WithFloatingSeat runs act with the seat in place and then gives the holder back as it
        ' was.
        LicenceHolderTests.WithFloatingSeat(New IxleRel.Api.ServerClient("http://127.0.0.1/DalbeTraLicences/Server", "", False), seat, act)
    End Sub

    <Fact>
    Public Sub BookmarksButtonListsAndAppliesTheViewsBookmarks()
        Dim view = PeopleProject().DataNode.GetViews(False).Single()
        view.Refresh(RefreshReason.User)
        Dim control As New DalbeTraDataControl(view, New TestViewer)
        Dim managed As New List(Of String)
        InWindow(control,
            Sub()
                Dim button = DirectCast(Find(Of ToolStripQuickAccess)(control).Items("BookmarksBtn"), ToolStripDropDownButton)
                Dim texts = Function() button.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray()
                Assert.True(button.Visible)
                ' The bookmarks are listed in project order, followed by the manage item.
                Assert.Equal({"Paris", "Lyon", "Manage Bookmarks..."}, texts())
                ' Clicking the Paris bookmark applies its row filter to the view at once. The grid
                ' follows after pumping.
                button.DropDownItems(0).PerformClick()
                Assert.Equal({"Ann", "Dan"}, view.GetFilteredRows().Select(Function(r) CStr(r("Name"))))
                Assert.True(Pump(Function() Find(Of DalbeTraSearchGridView)(control).Rows.Count = 2))
                view.Bookmarks.RemoveAt(0)
                ' Removing a bookmark from the view updates the drop-down straight away.
                Assert.Equal({"Lyon", "Manage Bookmarks..."}, texts())
                ' The manage item is now at index 1. The form is closed without any change.
                WithDialogs(Sub(f)
                                managed.Add(f.GetType().Name)
                                f.Close()
                            End Sub,
                    Sub() button.DropDownItems(1).PerformClick())
            End Sub)
        ' The form opened on the bookmark leaves its name as it was.
        Assert.Equal({"BookmarkConfigurationUF"}, managed)
        ' Only Lyon is left, and its name is unchanged.
        Assert.Equal("Lyon", view.Bookmarks.Single().Name)
    End Sub

    <Fact>
    Public Sub CopiedRowQuotesAValueHoldingATab()
        ' The Note value holds both double quotes and a tab.
        Dim control As New DalbeTraDataControl(CsvView("Name,Note", "Ann,say ""hi""" & vbTab & "twice"), New TestViewer)
        InWindow(control,
            Sub()
                Click(Find(Of DalbeTraSearchGridView)(control), "OnCellMouseClick", 1, 0, MouseButtons.Left)
                MenuItem(control, "CopyRowValueMI").PerformClick()
                ' The copy is a header line and then the row. The value holding the tab is wrapped
                ' in quotes, with its inner quotes doubled.
                Assert.Equal("Name" & vbTab & "Note" & vbCrLf & "Ann" & vbTab & """say """"hi""""" & vbTab & "twice""", Clipboard.GetText())
            End Sub)
    End Sub

    <Fact>
    Public Sub PivotItemSetsThePivotShownAndSavedWithTheProject()
        Dim project = PeopleProject()
        Dim view = project.DataNode.GetViews(False).Single()
        view.Refresh(RefreshReason.User)
        Dim control As New DalbeTraDataControl(view, New TestViewer)
        ' The expected pivot columns are City, then one column per team, each named with the team,
        ' a line break and "Name (Count)".
        Dim pivoted = {"City", "A" & vbCrLf & "Name (Count)", "B" & vbCrLf & "Name (Count)"}
        Dim editedGroup As Boolean = False
        ' One row group, one column group (opened in its own form, whose timer runs while the pivot form's waits) and one data field.
        Dim setPivot = Sub(f As Form)
                           ' Both timers see every modal form, so each answer ignores the forms
                           ' that belong to the other.
                           If TypeOf f IsNot PivotConfigurationUF Then Return
                           For Each columnAndButton In {"City:AddRowGroupBtn", "Team:AddColumnGroupBtn", "Name:AddDataFieldBtn"}
                               ' For each column and button pair, the column is picked in ColumnCB
                               ' and then the add button is pressed.
                               DirectCast(f.Controls.Find("ColumnCB", True).Single(), ComboBox).SelectedItem = columnAndButton.Split(":"c)(0)
                               DirectCast(f.Controls.Find(columnAndButton.Split(":"c)(1), True).Single(), Button).PerformClick()
                           Next
                           ' This opens the column group form, which the editGroup timer accepts
                           ' while this form waits.
                           DirectCast(f.Controls.Find("EditColumnGroupBtn", True).Single(), Button).PerformClick()
                           f.AcceptButton.PerformClick()
                       End Sub
        Dim editGroup = Sub(f As Form)
                            If TypeOf f IsNot PivotColumnGroupConfigurationUF Then Return
                            editedGroup = True
                            f.AcceptButton.PerformClick()
                        End Sub
        InWindow(control,
            Sub()
                ' The editGroup timer wraps the setPivot timer. Both tick during the Pivot item's
                ' click, and all of it runs with the seat leased.
                BehindTheLicenceCheck(Sub() WithDialogs(editGroup, Sub() WithDialogs(setPivot, Sub() MenuItem(control, "PivotMI").PerformClick())))
                Dim grid = Find(Of DalbeTraSearchGridView)(control)
                Assert.Equal(pivoted, grid.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.DataPropertyName))
                ' The row groups come out in order of first appearance in the data: Paris, Lyon,
                ' Rome.
                Assert.Equal({"Paris", "Lyon", "Rome"}, grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)))
            End Sub)
        Assert.True(editedGroup)
        ' Saved behind the save's licence check, as 017's tests save, and opened again.
        Dim copy As String = Path.Combine(project.SerializedDirectory, "Copy.bsxp")
        ' The project is saved to a copy in its own folder. The copy is reopened, and its view
        ' shows the same pivot columns.
        ProjectTests.SaveUnsecured(project, copy)
        Dim reopened = New SensDispatcher(Nothing, copy).DataNode.GetViews(False).Single()
        reopened.Refresh(RefreshReason.User)
        Assert.Equal(pivoted, reopened.ColumnsNames())
    End Sub

    <Fact>
    Public Sub ResourcePictureBoxLetsGoOfItsDeletedImage()
        Dim node = PeopleProject().DataNode
        ' A second image is added as well, so the removed logo is not the only image in the
        ' project.
        node.Images.Add(New SensImage("Icon", New Bitmap(4, 4)))
        Dim logo As New SensImage("Logo", New Bitmap(8, 8))
        node.Images.Add(logo)
        Dim box As New ProjectResourcePictureBox With {.Node = node, .ResourceId = logo.ImageId}
        ' The box shows the very same Image instance that the project holds.
        Assert.Same(logo.Image, box.Image)
        node.Images.Remove(logo)
        ' Removing the image from the project empties the box.
        Assert.Null(box.Image)
    End Sub

    <Fact>
    Public Sub GridMovesTheSelectedRecordOfATableWithDeletedRows()
        Dim table As New DataTable()
        table.Columns.Add("Name")
        For Each name In {"Ann", "Bob", "Cid", "Dan"}
            table.Rows.Add(name)
        Next
        table.AcceptChanges()
        ' Row 0 is deleted after AcceptChanges, so the grid shows only Bob, Cid and Dan.
        table.Rows(0).Delete()
        Dim grid As New DalbeTraGridView With {.AllowUserToAddRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .DataSource = table}
        InWindow(grid,
            Sub()
                grid.ClearSelection()
                grid.Rows(0).Selected = True
                ' Moving Bob down by one swaps him with Cid. The deleted row does not throw the
                ' positions off.
                grid.MoveSelectedRows(1)
                Assert.Equal({"Cid", "Bob", "Dan"}, grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)))
                ' The selection follows the moved record, so exactly one row is selected and it is
                ' Bob's.
                Assert.Equal("Bob", CStr(grid.SelectedRows.Cast(Of DataGridViewRow).Single().Cells(0).Value))
            End Sub)
    End Sub

End Class
