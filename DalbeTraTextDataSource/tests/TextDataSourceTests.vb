Imports System.IO
Imports System.Reflection
Imports DalbeTra.Api
Imports DalbeTra.Api.Gui
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The text source as the program opens it: a project (.bsxp) whose source type the
''' SensDataSourcesProvider finds, a view on a csv file next to the project. Edits are written
''' behind the licence check of EditRows, through the view's own EditRowsData.
''' </summary>
Public Class TextDataSourceTests

    ''' <summary>A copy of the test project and its csv file in a folder of its own.</summary>
    Private Shared Function OpenPeople() As TextDataView
        ' A new folder per call, so each test edits its own copy of the project and its csv.
        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
        ' Every file of the data folder next to the test assembly is copied, keeping the csv
        ' beside the project that names it by a relative path.
        For Each f In Directory.GetFiles(Path.Combine(Path.GetDirectoryName(GetType(TextDataSourceTests).Assembly.Location), "data"))
            File.Copy(f, Path.Combine(dir, Path.GetFileName(f)))
        Next
        Return Reopen(Path.Combine(dir, "People.bsxp"))
    End Function

    Private Shared Function Reopen(projectPath As String) As TextDataView
        ' The dispatcher loads the project from its path; Single fails unless the project holds
        ' exactly one text view.
        Dim view = New SensDispatcher(Nothing, projectPath).DataNode.GetViews(False).OfType(Of TextDataView).Single()
        ' Refresh reads the file, filling the AllRecords and BaseColumns that the tests inspect.
        view.Refresh(RefreshReason.User)
        Return view
    End Function

    ''' <summary>The test project on a csv text of the test's own, with text qualification as given.</summary>
    Private Shared Function OpenCsv(csv As String, textQualified As Boolean) As TextDataView
        ' A fresh copy is opened first; its project path tells where to write the test's own csv.
        Dim projectPath = OpenPeople().ParentDispatcher.SerializedFilePath
        File.WriteAllText(Path.Combine(Path.GetDirectoryName(projectPath), "People.csv"), csv)
        ' A plain text replace: with True it changes nothing, and it relies on the project holding
        ' TextQualified="True" in exactly that form.
        File.WriteAllText(projectPath, File.ReadAllText(projectPath).Replace("TextQualified=""True""", $"TextQualified=""{textQualified}"""))
        Return Reopen(projectPath)
    End Function

    <Fact>
    Public Sub LoadsTheFileWithTypesAndParameters()
        ' The provider finds the source by its full type name, and the display name comes from the
        ' SensDataSource attribute.
        Assert.Equal("Text File", SensDataSourcesProvider.Provider.GetSourceInstantiator(GetType(TextDataSource).FullName).DisplayName)
        Dim view = OpenPeople()

        Assert.IsType(Of TextDataSource)(view.Parent)
        Assert.Equal({"Ann", "Bob", "Cid"}, view.AllRecords.Select(Function(r) CStr(r("Name"))))
        ' Types are inferred from the file's values: String, Date, Integer, Double and String for
        ' the five columns.
        Assert.Equal({GetType(String), GetType(Date), GetType(Integer), GetType(Double), GetType(String)}, view.BaseColumns.Select(Function(c) c.DataType))
        Assert.Equal(New Date(1990, 4, 12), view.AllRecords.First()("Born"))
        ' The quoted note keeps its comma and its quotes as one value.
        Assert.Equal("Likes ""tea"", coffee", view.AllRecords.First()("Note"))
        ' An empty cell reads as DBNull.
        Assert.True(IsDBNull(view.AllRecords(1)("Note")))
        Assert.Equal("People.csv", view.ParametersStore.GetParameter("SourceFileName").Value)
    End Sub

    <Fact>
    Public Sub EditsAddsAndDeletesRowsInTheFile()
        Dim view = OpenPeople()
        Dim projectPath = view.ParentDispatcher.SerializedFilePath

        Dim form As New SensForm(view, "Age")
        form.Fields(0).Value = 35
        ' EditRowsData is not public, so it is called by reflection with the rows, the form, a
        ' user name and a time; the form sets Ann's Age to 35.
        GetType(TextDataView).GetMethod("EditRowsData", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(view, New Object() {New DataRow() {view.AllRecords.First()}, form, "tester", Now})

        ' Only Name and Age are given; the other cells of Dan's row are left empty.
        Dim create = view.Actionables.Single(Function(a) a.ActionType = ActionableType.Create)
        create.Argument("Name").Value = "Dan"
        create.Argument("Age").Value = 52
        create.ExecuteAction()

        Dim delete = view.Actionables.Single(Function(a) a.ActionType = ActionableType.Delete)
        ' Loading the delete action from row 1 makes Bob's row its target.
        delete.LoadArguments(True, view.AllRecords(1), Nothing, True)
        delete.ExecuteAction()

        ' Reopening the project reads the rewritten file, so the asserts check what was saved: Bob
        ' gone, Ann's age changed, Dan appended and the quoted note kept.
        Dim reloaded = Reopen(projectPath)
        Assert.Equal({"Ann", "Cid", "Dan"}, reloaded.AllRecords.Select(Function(r) CStr(r("Name"))))
        Assert.Equal({35, 29, 52}, reloaded.AllRecords.Select(Function(r) CInt(r("Age"))))
        Assert.Equal("Likes ""tea"", coffee", reloaded.AllRecords.First()("Note"))
    End Sub

    <Fact>
    Public Sub KeepsLaterRowsThatDoNotFitTheTypesOfTheFirstRows()
        ' Ten rows with dates 1990-04-01 to 1990-04-10 ({i:00} pads the day) and integers, then
        ' "unknown" and "n/a" in the eleventh row.
        Dim view = OpenCsv("Name,Born,Age" & vbLf & String.Concat(Enumerable.Range(1, 10).Select(Function(i) $"P{i},1990-04-{i:00},{i}" & vbLf)) & "P11,unknown,n/a" & vbLf, True)

        ' The eleventh row fits neither Date nor Integer, so all three columns are String and its
        ' values are kept.
        Assert.Equal({GetType(String), GetType(String), GetType(String)}, view.BaseColumns.Select(Function(c) c.DataType))
        Assert.Equal("unknown", view.AllRecords(10)("Born"))
        Assert.Equal("n/a", view.AllRecords(10)("Age"))
    End Sub

    <Fact>
    Public Sub SavesQuotesAndSemicolonsAsTheyAreWithoutTextQualification()
        ' The note holds a double quote and a semicolon, which must come back unchanged after the
        ' file is rewritten without text qualification.
        Dim view = OpenCsv("Name,Note" & vbLf & "Ann,5"" tall; fair" & vbLf, False)
        Dim form As New SensForm(view, "Name")
        form.Fields(0).Value = "Anna"
        GetType(TextDataView).GetMethod("EditRowsData", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(view, New Object() {New DataRow() {view.AllRecords.First()}, form, "tester", Now})

        Dim reloaded = Reopen(view.ParentDispatcher.SerializedFilePath)
        Assert.Equal("Anna", reloaded.AllRecords.First()("Name"))
        Assert.Equal("5"" tall; fair", reloaded.AllRecords.First()("Note"))
    End Sub

    <Fact>
    Public Sub ConfigurationControlShowsTheSettings()
        ' The view itself is the configurable part; the control is disposed at the end.
        Using control = CType(OpenPeople(), IUserConfigurable).GetConfigurationControl()
            ' Find searches nested controls too; the box shows the relative file name stored in
            ' the project.
            Assert.Equal("People.csv", control.Controls.Find("SourcePathTB", True).Single().Text)
            Assert.True(CType(control.Controls.Find("TextQualifiedCbx", True).Single(), CheckBox).Checked)
        End Using
    End Sub

End Class
