Imports System.IO

Imports Autodesk.Navisworks.Api
Imports Autodesk.Navisworks.Api.Timeliner
Imports DalbeTra.Api
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The pane's viewer on the stand-in document and the host example's sample project, opened and run
''' as the add-in's command line does (-p, -a, -t). There is no licence: the transfers that edit the
''' view are seen to stop at the licence check of the view's edit.
''' </summary>
Public Class TransferTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts from a freshly built
    ''' document, Timeliner and project copy.
    ''' </summary>
    Private ReadOnly Cube, Box As ModelItem
    Private ReadOnly Columns, Walls As TimelinerTask
    Private ReadOnly Timeliner As New DocumentTimeliner
    Private ReadOnly Viewer As NavisworksDalbeTraViewer
    Private ReadOnly Project As SensDispatcher
    Private ReadOnly View As SensDataView
    Private ReadOnly CsvPath As String

    ''' <summary>
    ''' Builds a root with two elements, Cube (Id 101) and Box (Id 102), and a Construction task
    ''' with one child task attached to each.
    ''' </summary>
    Public Sub New()
        Dim root As New ModelItem("Site.nwd", "File")
        Cube = root.Add(Element("Cube", 101))
        Box = root.Add(Element("Box", 102))
        Dim doc As New Document With {.FileName = "Site.nwd"}
        doc.Models.Add(New Model(root, Units.Meters, "Site.nwd"))
        Dim construction As New TimelinerTask With {.DisplayName = "Construction"}
        construction.Children.Add(Task("Columns", Cube))
        construction.Children.Add(Task("Walls", Box))
        ' TaskAddCopy adds a copy, so Columns and Walls are read back from the Timeliner below
        ' rather than taken from the tasks just built.
        Timeliner.TaskAddCopy(construction)
        doc.Timeliner = Timeliner
        ' ActiveDocument is shared by all tests, which is why test parallelization is disabled for
        ' the assembly.
        Application.ActiveDocument = doc
        Columns = Timeliner.Tasks.First().Children(0)
        Walls = Timeliner.Tasks.First().Children(1)

        ' Each instance copies the Site folder next to the test assembly into its own temporary
        ' directory named by a new GUID, so transfers that write project files touch neither the
        ' originals nor other tests.
        Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), "TalsaRenTests", Guid.NewGuid().ToString())
        Directory.CreateDirectory(dir)
        For Each f In Directory.GetFiles(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(TransferTests).Assembly.Location), "Site"))
            File.Copy(f, IO.Path.Combine(dir, IO.Path.GetFileName(f)))
        Next
        CsvPath = IO.Path.Combine(dir, "Elements.csv")
        ' The text data source library is loaded before the project opens, so its views can be
        ' read.
        SensDataSourcesProvider.Provider.LoadLibrary(GetType(DalbeTraTextDataSource.TextDataSource).Assembly.Location)
        Viewer = New NavisworksDalbeTraViewer(New DalbeTraNWPlugin())
        Project = New SensDispatcher(Viewer, IO.Path.Combine(dir, "Site.bsxp"))
        ' The first view of the project, connected once here for the tests that use it.
        View = Project.DataNode.GetViews(True).First()
        View.Refresh(RefreshReason.Connect)
    End Sub

    Private Shared Function Element(name As String, id As Integer) As ModelItem
        Dim item As New ModelItem(name, "Geometry", New ModelGeometry({0, 0, 0, 1, 0, 0, 0, 1, 0}))
        ' The Id property is what the id match pairs with a row's Id column: selecting row 102
        ' selects Box.
        item.PropertyCategories.AddCategory("Element").Add("Id", VariantData.FromInt32(id))
        Return item
    End Function

    Private Shared Function Task(name As String, item As ModelItem) As TimelinerTask
        Dim t As New TimelinerTask With {.DisplayName = name, .PlannedStartDate = #2024-01-08#, .PlannedEndDate = #2024-01-19#}
        ' Attaching the task to the item is what lets progress rows that match the item reach the
        ' task.
        t.Selection.CopyFrom({item})
        Return t
    End Function

    Private Sub Run(transferName As String)
        ' Runs the first transfer of that name; First throws when none has it.
        Viewer.Transfers.First(Function(t) t.TransferName = transferName).Execute(Project.DataNode, Viewer)
    End Sub

    Private Shared Function Tab(item As ModelItem) As Dictionary(Of String, String)
        ' Gives Nothing when the item has no DalbeTra tab; ToDictionary throws if two properties
        ' share a display name.
        Return item.PropertyCategories.FindCategoryByDisplayName("DalbeTra")?.Properties.ToDictionary(Function(p) p.DisplayName, Function(p) p.Value.ToDisplayString())
    End Function

    <Fact>
    Public Sub ViewToPropertiesWritesEachMatchedRecordIntoItsItem()
        Run("Transfer to Properties")

        Assert.Equal("Built", Tab(Cube)("Status"))
        Assert.Equal("In progress", Tab(Box)("Status"))
        Assert.Equal("1", Tab(Box)("Matches Count"))
        Assert.Equal("L1", Tab(Box)("Level"))
    End Sub

    <Fact>
    Public Sub ProgressReportSetsProgressAndActualDatesOfTheTasks()
        Run("Progress Report to Timeliner")

        ' Read back from the active document, so the children come in the order Columns, Walls.
        Dim tasks = DirectCast(Application.ActiveDocument.Timeliner, DocumentTimeliner).Tasks.First().Children.Cast(Of TimelinerTask)().ToList()
        ' Columns is fully done and gets both actual dates; Walls is partly done and gets only an
        ' actual start.
        Assert.Equal({100.0, 40.0}, tasks.Select(Function(t) t.ProgressPercent))
        Assert.Equal(#2024-01-08#, tasks(0).ActualStartDate.Value)
        Assert.Equal(#2024-01-19#, tasks(0).ActualEndDate.Value)
        Assert.Equal(#2024-01-22#, tasks(1).ActualStartDate.Value)
        Assert.Null(tasks(1).ActualEndDate)
    End Sub

    <Fact>
    Public Sub ProgressReportLeavesNoActualEndWhenTheFinishedRowsHaveNoFinishDate()
        ' The project's progress report, read with a finish column that is empty on every row.
        Viewer.Transfers.First(Function(t) t.TransferName = "Progress Report to Timeliner").LoadXmlString(
            "<ProgressTransferToTimeliner TransferType=""TalsaRen.ProgressTransferToTimeliner, TalsaRen"" TransferName=""Progress Report to Timeliner"" SourceViewId=""3c9d2f4e-8a1b-4c6d-9e2f-7a5b1c3d4e60"" PreferredRoot=""Construction"" " &
            "StartPropertyName=""Start"" FinishPropertyName=""PlannedStart"" IsCalculatedProgress=""True"" ProgressPropertyName=""Progress"" ProgressDivisor=""100"" NoMatchWeight=""0"" />")
        ' Progress still reaches 100 on the first task, so only the empty finish column keeps its
        ' actual end unset.
        Run("Progress Report to Timeliner")

        Dim task = DirectCast(Application.ActiveDocument.Timeliner, DocumentTimeliner).Tasks.First().Children.Cast(Of TimelinerTask)().First()
        Assert.Equal(100.0, task.ProgressPercent)
        Assert.Null(task.ActualEndDate)
    End Sub

    <Fact>
    Public Sub TimelinerToViewStopsAtTheViewsLicenceCheckAndLeavesTheFile()
        ' Read before the run so the file can be compared after the licence exception.
        Dim before = File.ReadAllText(CsvPath)

        Assert.Throws(Of DalbeTraLicenseException)(Sub() Run("Transfer from Timeliner"))
        Assert.Equal(before, File.ReadAllText(CsvPath))
    End Sub

    <Fact>
    Public Sub IdMatchSelectsTheItemsOfRowsAndTheRowsOfSelectedItems()
        Dim match = Viewer.GetIdMatch(View)
        Viewer.SelectMatches(View.AllRecords.Where(Function(r) CInt(r("Id")) = 102), match)
        Assert.Equal({Box}, Application.ActiveDocument.CurrentSelection.SelectedItems)

        Application.ActiveDocument.CurrentSelection.CopyFrom({Cube})
        Assert.Equal({101}, Viewer.GetViewerSelectionRows(match, False, False).Select(Function(r) CInt(r("Id"))))
        ' With Cube selected only row 101 is returned, and row 104, which no item carries, is the
        ' orphan.
        Assert.Equal({104}, Viewer.GetOrphanRows(match).Select(Function(r) CInt(r("Id"))))
    End Sub

    <Fact>
    Public Sub HideAndColourUnselectedReachOnlyTheOtherItems()
        Application.ActiveDocument.CurrentSelection.CopyFrom({Cube})
        ' Cube is selected, so only Box is hidden.
        Viewer.HideUnselected(False)
        Assert.True(Box.IsHidden)
        Assert.False(Cube.IsHidden)

        ' Colouring the unselected items also shows Box again, while Cube keeps its original
        ' colour.
        Viewer.ColorizeUnselected(System.Drawing.Color.Red)
        Assert.False(Box.IsHidden)
        Assert.Equal(Color.Red, Box.Geometry.ActiveColor)
        Assert.Equal(Cube.Geometry.OriginalColor, Cube.Geometry.ActiveColor)
    End Sub

    <Fact>
    Public Sub EachTransferBuildsItsConfigurationPanel()
        For Each t In Viewer.Transfers
            ' Each panel is put on a shown form and messages are pumped so Visible reflects the
            ' shown state; the transfer name is the assertion message.
            Using form As New Windows.Forms.Form, panel = t.GetConfigurationControl(Project.DataNode, Viewer, View)
                form.Controls.Add(panel)
                form.Show()
                Windows.Forms.Application.DoEvents()
                Assert.True(panel.Visible, t.TransferName)
            End Using
        Next
    End Sub

End Class
