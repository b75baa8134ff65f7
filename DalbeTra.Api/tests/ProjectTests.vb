Imports System.IO
Imports System.Reflection
Imports DalbeTra.Api
Imports Xunit

''' <summary>
''' Projects (.bsxp) with sources, views, relations and parameters. Without a licence a project
''' cannot be saved through Save; the tests save behind that check, through the unsecured save that
''' shared files use.
''' </summary>
Public Class ProjectTests

    ''' <summary>
    ''' The fixed view ids tie the views in the project xml to the ViewReference elements of the
    ''' relation, and let each test find a view again through GetView, including after a save and
    ''' reopen.
    ''' </summary>
    Private Const PEOPLE_ID As String = "11111111-1111-1111-1111-111111111111"
    Private Const CITIES_ID As String = "22222222-2222-2222-2222-222222222222"

    ''' <summary>A project folder with two csv files and a project that reads them.</summary>
    Private Shared Function NewProject() As String
        ' Each call makes a new folder under the temp path, so no two tests share csv files, saved
        ' copies or export output.
        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
        ' Four people over three cities, two of them in Paris; the first line gives the column
        ' names Name and City.
        File.WriteAllLines(Path.Combine(dir, "people.csv"), {"Name,City", "Ann,Paris", "Bob,Lyon", "Cid,Rome", "Dan,Paris"})
        File.WriteAllLines(Path.Combine(dir, "cities.csv"), {"City,Country", "Paris,France", "Lyon,France", "Rome,Italy"})
        Dim project As String = Path.Combine(dir, "Test.bsxp")
        ' The project holds one source with two csv views and a second source of type
        ' Missing.Plugin.Source. A RightToLeft relation joins the City columns of People and
        ' Cities. The Country parameter is France by default, and the Italy configuration changes
        ' it to Italy.
        File.WriteAllText(project,
            "<SensDispatcher Name=""Test"" BackupOnSave=""Never""><SensDataNode><DataSources>" &
            "<SensDataSource SourceType=""DalbeTra.Api.Tests.CsvTestSource"" Name=""Files""><DataViews>" &
            $"<SensDataView ViewType=""DalbeTra.Api.Tests.CsvTestView"" ViewId=""{PEOPLE_ID}"" Name=""People"" FileName=""people.csv"" />" &
            $"<SensDataView ViewType=""DalbeTra.Api.Tests.CsvTestView"" ViewId=""{CITIES_ID}"" Name=""Cities"" FileName=""cities.csv"" />" &
            "</DataViews></SensDataSource>" &
            "<SensDataSource SourceType=""Missing.Plugin.Source"" Name=""Elsewhere"" /></DataSources>" &
            "<Relations><SensViewRelation Direction=""RightToLeft"">" &
            $"<ViewReference1 ViewId=""{PEOPLE_ID}"" ColumnName=""City"" /><ViewReference2 ViewId=""{CITIES_ID}"" ColumnName=""City"" />" &
            "</SensViewRelation></Relations></SensDataNode>" &
            "<ParametersStore><SensParameter Name=""Country"" Expression=""France"" /><Configurations>" &
            "<ParametersStoreConfiguration Name=""Italy""><ParametersValues><ParameterConfigurationValue ParamaterName=""Country"" Expression=""Italy"" /></ParametersValues></ParametersStoreConfiguration>" &
            "</Configurations></ParametersStore></SensDispatcher>")
        ' The csv files sit beside the returned project file, so a caller gets to them through
        ' Path.GetDirectoryName.
        Return project
    End Function

    ''' <summary>
    ''' GetMethod is asked on XmlSerializable itself with NonPublic and Instance, so it finds
    ''' SaveAsUnsecured only where that type declares it; if the method is absent, GetMethod gives
    ''' Nothing and Invoke throws a NullReferenceException.
    ''' </summary>
    Public Shared Sub SaveUnsecured(project As SensDispatcher, path As String)
        GetType(XmlSerializable).GetMethod("SaveAsUnsecured", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(project, {path})
    End Sub

    ''' <summary>
    ''' Row order matters to the callers, which compare the result with ordered arrays of names.
    ''' </summary>
    Private Shared Function Names(view As SensDataView) As String()
        Return view.GetFilteredRows().Select(Function(r) CStr(r("Name"))).ToArray
    End Function

    <Fact>
    Public Sub OpensFiltersSavesAndReopensAProject()
        ' Opening the project does not read the csv files; the views stay unloaded until Refresh,
        ' as the DataLoaded check below shows.
        Dim project As New SensDispatcher(Nothing, NewProject())
        Dim people = project.DataNode.GetView(Guid.Parse(PEOPLE_ID), False)
        ' FullPath joins the source name and the view name with a backslash.
        Assert.Equal("Files\People", people.FullPath)
        Assert.False(people.DataLoaded)

        ' The first Refresh reads people.csv and also initialises the parent source.
        people.Refresh(RefreshReason.User)
        Assert.True(people.Parent.IsInitialized)
        Assert.Equal({"Ann", "Bob", "Cid", "Dan"}, Names(people))

        Dim filterEvents As Integer = 0
        ' Counts the RowFilterChanged events, so the test can show that one SetColumnValuesFilter
        ' call raises exactly one.
        AddHandler people.RowFilterChanged, Sub(s, e) filterEvents += 1
        ' Keeps the rows whose City is Paris, Ann and Dan, while AllRecords still counts all four:
        ' a filter hides rows without removing them.
        people.FilterBuilder.SetColumnValuesFilter("City", {"Paris"}, True)
        Assert.Equal({"Ann", "Dan"}, Names(people))
        Assert.Equal(1, filterEvents)
        Assert.Equal(4, people.AllRecords.Count)

        ' SerializedDirectory is the folder of the project file, so the copy lands beside the csv
        ' files and its FileName values, given without a folder, still find them when reopened.
        Dim copy As String = Path.Combine(project.SerializedDirectory, "Copy.bsxp")
        SaveUnsecured(project, copy)
        ' A source whose type the test assemblies do not define is still written back when the
        ' project is saved.
        Assert.Contains("Missing.Plugin.Source", File.ReadAllText(copy))

        Dim reopened As New SensDispatcher(Nothing, copy)
        Dim views = reopened.DataNode.GetViews(False)
        ' Reopening keeps the view order, People then Cities, and each view keeps its ViewId.
        Assert.Equal({"People", "Cities"}, views.Select(Function(v) v.Name))
        Assert.Equal(Guid.Parse(CITIES_ID), views(1).ViewId)
        Assert.Equal(1, reopened.DataNode.Relations.Count)
        Assert.Equal("Italy", reopened.ParametersStore.Configurations.Single().Name)
        ' Views of the reopened project start unloaded too; Refresh reads the four csv rows again.
        views(0).Refresh(RefreshReason.User)
        Assert.Equal(4, views(0).RecordsCount)
    End Sub

    <Fact>
    Public Sub ViewOfAnotherProjectIsFoundBesideTheProject()
        Dim project As New SensDispatcher(Nothing, NewProject())
        ' Writes a second project, Other.bsxp, into the same folder.
        SaveUnsecured(project, Path.Combine(project.SerializedDirectory, "Other.bsxp"))
        ' A board element names the other project by a path relative to this one.
        Dim cities = project.DataNode.GetView(Guid.Parse(CITIES_ID), "Other.bsxp")
        Assert.Equal("Cities", cities.Name)
        Assert.NotSame(project.DataNode.GetView(Guid.Parse(CITIES_ID), False), cities)
    End Sub

    <Fact>
    Public Sub FilterOfAViewCrossesItsRelation()
        Dim project As New SensDispatcher(Nothing, NewProject())
        Dim people = project.DataNode.GetView(Guid.Parse(PEOPLE_ID), False)
        Dim cities = project.DataNode.GetView(Guid.Parse(CITIES_ID), False)
        people.Refresh(RefreshReason.User)
        cities.Refresh(RefreshReason.User)

        ' Cities is filtered to France, which leaves Paris and Lyon; through the relation, People
        ' loses Cid, whose city is Rome, and keeps Ann, Bob and Dan.
        cities.FilterBuilder.SetColumnValuesFilter("Country", {"France"}, True)
        Assert.Equal({"Ann", "Bob", "Dan"}, Names(people))

        ' The relation runs from the cities to the people only.
        people.FilterBuilder.SetColumnValuesFilter("Name", {"Cid"}, True)
        ' People narrowed to Cid alone would leave Cities only Rome if the filter crossed back;
        ' Cities keeps its two France rows instead.
        Assert.Equal(2, cities.RecordsCount)
    End Sub

    <Fact>
    Public Sub ParametersResolveThroughTheStoresAndTheActiveConfiguration()
        Dim project As New SensDispatcher(Nothing, NewProject())
        Dim people = project.DataNode.GetView(Guid.Parse(PEOPLE_ID), False)
        ' {#Country} takes its value from the project's store, France; Nothing passes no extra
        ' replacements.
        Assert.Equal("[Country] = 'France'", people.ResolveParams("[Country] = '{#Country}'", Nothing))

        Dim changed As New List(Of String)
        ' The event gives the parameter by its system name, in the {#Name} form.
        AddHandler people.ParametersStore.ParameterValueChanged, Sub(s, e) changed.Add(e.ParameterSystemName)
        ' Making the Italy configuration active replaces the Country value with Italy and raises
        ' ParameterValueChanged.
        project.ParametersStore.ActiveConfiguration = project.ParametersStore.Configurations(0)
        ' {#Country} first becomes Italy; the extra pair then replaces each "a" with "''a", which
        ' turns Italy into It''aly.
        Assert.Equal("It''aly", people.ResolveParams("{#Country}", {New KeyValuePair(Of String, String)("a", "''a")}))
        Assert.Contains("{#Country}", changed)

        ' A missing parameter is asked for, up the stores, before it fails.
        Assert.Throws(Of ParameterException)(Function() people.ResolveParams("{#Year}", Nothing))
        ' The handler is on the project's store, not the view's, yet it answers the view's
        ' request, so a missing value is looked for up the chain of stores.
        AddHandler project.ParametersStore.ParameterValueMissing, Sub(s, e) e.Value = "2024"
        Assert.Equal("Y2024", people.ResolveParams("Y{#Year}", Nothing))
        ' AsSystemName wraps a plain name as {#Name}, the form ResolveParams looks for.
        Assert.Equal("{#Year}", SensParameter.AsSystemName("Year"))
    End Sub

    <Fact>
    Public Sub ProviderConfiguresASourceFromAFile()
        ' GetSourceInstantiator looks a source up by the full name of its type, and gives Nothing
        ' for a name no source has.
        Dim provider = SensDataSourcesProvider.Provider
        Dim creator = provider.GetSourceInstantiator(GetType(CsvTestSource).FullName)
        Assert.Equal("Test CSV", creator.DisplayName)
        Assert.Null(provider.GetSourceInstantiator("No.Such.Source"))

        Dim file As String = Path.Combine(Path.GetDirectoryName(NewProject()), "people.csv")
        ' Given the csv file, the provider builds a CsvTestSource whose first view reads that
        ' file, four rows once refreshed; for data.xyz it throws an ArgumentException.
        Dim source = provider.GetSourceForFile(file, Nothing)
        Assert.IsType(Of CsvTestSource)(source)
        source.DataViews(0).Refresh(RefreshReason.User)
        Assert.Equal(4, source.DataViews(0).RecordsCount)
        Assert.Throws(Of ArgumentException)(Function() provider.GetSourceForFile("data.xyz", Nothing))
    End Sub

    <Fact>
    Public Sub BookmarkWithResetReplacesTheOtherFilters()
        Dim project As New SensDispatcher(Nothing, NewProject())
        Dim people = project.DataNode.GetView(Guid.Parse(PEOPLE_ID), False)
        people.Refresh(RefreshReason.User)
        Dim doc As New Xml.XmlDocument
        ' A bookmark is read from its xml: a name and a row filter expression.
        doc.LoadXml("<RowFilterBookmark Name=""Paris""><RowFilter>[City] = 'Paris'</RowFilter></RowFilterBookmark>")
        people.Bookmarks.Add(New RowFilterBookmark(doc.DocumentElement))
        ' On its own, the Custom filter would leave Bob, Cid and Dan.
        people.FilterBuilder.SetDirectFilter("Custom", "[Name] <> 'Ann'", False)

        ' As the automation program's "-b Paris -reset" does.
        people.SetBookmark("Paris", True, False)
        ' With reset, the Custom filter is dropped, so Ann comes back: the result is Ann and Dan,
        ' where both filters together would leave only Dan.
        Assert.Equal({"Ann", "Dan"}, Names(people))
    End Sub

    <Fact>
    Public Sub TransactionListsTheChangedRows()
        Dim project As New SensDispatcher(Nothing, NewProject())
        Dim people = project.DataNode.GetView(Guid.Parse(PEOPLE_ID), False)
        people.Refresh(RefreshReason.User)
        ' Outside a transaction there is no changes table; the call gives Nothing.
        Assert.Null(people.GetTransactionChangesTable({"Name"}))

        ' After BeginTransaction, one row is updated, one deleted and one added, so each
        ' RowComparisonStatus appears once.
        people.BeginTransaction()
        people.BaseTable.Rows(1)("City") = "Nice"
        people.BaseTable.Rows(2).Delete()
        ' The values go in by column order, Name then City.
        people.BaseTable.Rows.Add("Eve", "Oslo")
        Dim changes = people.GetTransactionChangesTable({"Name"})
        ' Rows are told apart by the Name column passed as key; Ann and Dan are unchanged and do
        ' not appear, which leaves three entries.
        Dim status = changes.Rows.Cast(Of DataRow).ToDictionary(Function(r) CStr(r("Name")), Function(r) CType(r("Status"), RowComparisonStatus))
        Assert.Equal(3, status.Count)
        Assert.Equal(RowComparisonStatus.Updated, status("Bob"))
        Assert.Equal(RowComparisonStatus.Deleted, status("Cid"))
        Assert.Equal(RowComparisonStatus.New, status("Eve"))

        ' A rollback reloads the data from the source.
        people.RollbackTransaction()
        ' A rollback also ends the transaction.
        Assert.False(people.IsInTransaction)
        Assert.Equal({"Ann", "Bob", "Cid", "Dan"}, Names(people))
    End Sub

    <Fact>
    Public Sub ViewShowsOnlyTheViewerRowsWhileTheyAreSet()
        Dim people = New SensDispatcher(Nothing, NewProject()).DataNode.GetView(Guid.Parse(PEOPLE_ID), False)
        people.Refresh(RefreshReason.User)
        ' The rows are taken before any viewer rows are set; indexes 0 and 2 are Ann and Cid.
        Dim rows = people.AllRecords.ToArray
        ' As a match viewer does on a selection of two elements: their rows, then every row shown.
        people.FilterBuilder.SetViewerRows("2 elements", Function() {rows(0), rows(2)})
        ' SelectAll selects only the rows shown, so with viewer rows set the selection is those
        ' two rows.
        people.SelectAll()
        Assert.Equal({"Ann", "Cid"}, people.GetSelectedRows.Select(Function(r) CStr(r("Name"))))
        ' Passing Nothing for both the name and the row function removes the viewer rows, and all
        ' four rows show again.
        people.FilterBuilder.SetViewerRows(Nothing, Nothing)
        Assert.Equal({"Ann", "Bob", "Cid", "Dan"}, Names(people))
    End Sub

    <Fact>
    Public Sub CsvExportIsSavedWithTheProjectAndWritesTheFilteredRows()
        Dim project As New SensDispatcher(Nothing, NewProject())
        Dim people = project.DataNode.GetView(Guid.Parse(PEOPLE_ID), False)
        ' Created as the Export tab creates it, from the types the view offers.
        Dim export = DirectCast(people.ExportTypes.Single().CreateInstance(), CsvDataExport)
        ' Configured as a saved transfer is loaded (setting it needs a licence).
        Dim doc As New Xml.XmlDocument
        ' The semicolon delimiter and the column order, City then Name, set the header line
        ' City;Name checked below.
        doc.LoadXml($"<FileDataExport SourceViewId=""{PEOPLE_ID}"" Delimiter=""Semicolon""><ColumnsFilter><CsvExportColumnFormat ColumnName=""City"" /><CsvExportColumnFormat ColumnName=""Name"" /></ColumnsFilter></FileDataExport>")
        export.LoadXmlElement(doc.DocumentElement)
        ' The export belongs to the view, so the project writes it when it is saved and reads it
        ' back when reopened.
        people.DataExports.Add(export)
        Dim copy As String = Path.Combine(project.SerializedDirectory, "Copy.bsxp")
        SaveUnsecured(project, copy)

        Dim reopened = New SensDispatcher(Nothing, copy).DataNode.GetView(Guid.Parse(PEOPLE_ID), False)
        reopened.Refresh(RefreshReason.User)
        reopened.FilterBuilder.SetColumnValuesFilter("City", {"Paris"}, True)
        Dim file As String = Path.Combine(project.SerializedDirectory, "out", "people.csv")
        ' The out folder does not exist yet, and ExportFile still writes the file there. The
        ' Filtered scope writes only the rows the filter keeps, here the Paris rows, Ann and Dan.
        DirectCast(reopened.DataExports.Single(), CsvDataExport).ExportFile(reopened.ParentDispatcher.DataNode, DataExportScope.Filtered, file)
        Assert.Equal({"City;Name"}.Concat(reopened.GetFilteredRows().Select(Function(r) CStr(r("City")) & ";" & CStr(r("Name")))), IO.File.ReadAllLines(file))
        ' The file starts with the UTF-8 byte order mark.
        Assert.Equal({&HEF, &HBB, &HBF}, IO.File.ReadAllBytes(file).Take(3).Select(Function(b) CInt(b)))
    End Sub

End Class
