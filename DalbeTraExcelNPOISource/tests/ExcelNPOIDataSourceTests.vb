Imports System.IO
Imports System.Reflection
Imports DalbeTra.Api
Imports DalbeTra.Api.Gui
Imports System.Windows.Forms
Imports NPOI.SS.UserModel
Imports NPOI.XSSF.UserModel
Imports Xunit

''' <summary>
''' The Excel source as the program opens it: a project (.bsxp) whose source type the
''' SensDataSourcesProvider finds, a view on a sheet of a workbook next to the project. Edits are
''' written behind the licence check of EditRows, through the view's own EditRowsData.
''' </summary>
Public Class ExcelNPOIDataSourceTests

    ''' <summary>A copy of the test project and its files in a folder of its own.</summary>
    Private Shared Function OpenPeople() As ExcelNPOIDataView
        ' Each test copies the data folder next to the test assembly into a new temp folder, so
        ' edits, backups and renamed sheets never reach the shared files or other tests.
        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
        For Each f In Directory.GetFiles(Path.Combine(Path.GetDirectoryName(GetType(ExcelNPOIDataSourceTests).Assembly.Location), "data"))
            File.Copy(f, Path.Combine(dir, Path.GetFileName(f)))
        Next
        ' The copied project is opened the same way Reopen opens it, so rows are loaded when the
        ' view is returned.
        Return Reopen(Path.Combine(dir, "TextAndExcel.bsxp"))
    End Function

    Private Shared Function Reopen(projectPath As String) As ExcelNPOIDataView
        ' Single() needs the project to hold exactly one Excel view; OfType skips views of other
        ' types.
        Dim view = New SensDispatcher(Nothing, projectPath).DataNode.GetViews(False).OfType(Of ExcelNPOIDataView).Single()
        view.Refresh(RefreshReason.User)
        Return view
    End Function

    ''' <summary>
    ''' Values come in record order, raw and typed as loaded.
    ''' </summary>
    Private Shared Function Column(view As SensDataView, name As String) As Object()
        Return view.AllRecords.Select(Function(r) r(name)).ToArray
    End Function

    <Fact>
    Public Sub LoadsTheSheetWithTypesAndValidationList()
        Assert.Equal("Excel", SensDataSourcesProvider.Provider.GetSourceInstantiator(GetType(ExcelNPOIDataSource).FullName).DisplayName)
        Dim view = OpenPeople()

        Assert.Equal({"Ann", "Bob", "Cid"}, Column(view, "Name"))
        Assert.Equal({GetType(String), GetType(DateTime), GetType(Integer), GetType(Double), GetType(String), GetType(Integer)}, view.BaseColumns.Select(Function(c) c.DataType))
        Assert.Equal({New Date(1990, 4, 12), New Date(1983, 11, 2), New Date(1995, 1, 30)}, Column(view, "Born"))
        Assert.Equal({12.75, 9.5, 7.0}, Column(view, "Score"))
        Assert.Equal({408, 492, 348}, Column(view, "Months"))
        ' The allowed values of City come from the sheet's validation list, in list order; Madrid
        ' is not on the list, so it is refused.
        Assert.Equal({"Paris", "Lyon", "Rome", "Oslo"}, view.GetAllowedValues("City", Nothing).Select(Function(v) v.Value))
        Assert.True(view.IsAllowedValue("City", Nothing, "Oslo"))
        Assert.False(view.IsAllowedValue("City", Nothing, "Madrid"))
        ' The view shows its worksheet name as a parameter of its own store.
        Assert.Equal("People", view.ParametersStore.GetParameter(ExcelNPOIDataView.PARAM_WORKSHEET).Value)
    End Sub

    <Fact>
    Public Sub EditsAddsAndDeletesRowsInTheWorkbook()
        Dim view = OpenPeople()
        Dim projectPath = view.ParentDispatcher.SerializedFilePath

        ' The form edits only the Age column, which makes it field 0.
        Dim form As New SensForm(view, "Age")
        form.Fields(0).Value = 35
        GetType(ExcelNPOIDataView).GetMethod("EditRowsData", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(view, New Object() {New DataRow() {view.AllRecords.First()}, form, "tester", Now})

        Dim delete = view.Actionables.Single(Function(a) a.ActionType = ActionableType.Delete)
        ' The second record, Bob, is loaded into the Delete action before it runs.
        delete.LoadArguments(True, view.AllRecords(1), Nothing, True)
        delete.ExecuteAction()

        ' The Create action takes one argument per column, set by column name.
        Dim create = view.Actionables.Single(Function(a) a.ActionType = ActionableType.Create)
        create.Argument("Name").Value = "Dan"
        create.Argument("Age").Value = 52
        create.Argument("City").Value = "Oslo"
        create.ExecuteAction()

        ' Reopening reads the workbook again from disk, so the asserts check what the edits wrote
        ' to the file.
        Dim reloaded = Reopen(projectPath)
        Assert.Equal({"Ann", "Cid", "Dan"}, Column(reloaded, "Name"))
        Assert.Equal({35, 29, 52}, Column(reloaded, "Age"))
        ' Months follows Age at twelve per year: Ann's new age, 35, gives 420, and Cid's 29 gives
        ' 348.
        Assert.Equal({420, 348}, Column(reloaded, "Months").Take(2))
        Assert.Equal("Oslo", Column(reloaded, "City")(2))
        ' Saving leaves a backup copy of the workbook beside it, named People.xlsx.bak0.
        Assert.True(File.Exists(Path.Combine(Path.GetDirectoryName(projectPath), "People.xlsx.bak0")))
    End Sub

    <Fact>
    Public Sub SavesTheNewFormulaResultsOfAnEdit()
        Dim view = OpenPeople()
        Dim form As New SensForm(view, "Age")
        form.Fields(0).Value = 35
        GetType(ExcelNPOIDataView).GetMethod("EditRowsData", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(view, New Object() {New DataRow() {view.AllRecords.First()}, form, "tester", Now})

        Using s = File.OpenRead(view.ParentSource.WorkbookAbsolutePath)
            ' Read straight from the file with NPOI, row 1 (the first data row under the headers)
            ' cell 5 already holds 420, so the formula result is saved with the edit.
            Assert.Equal(420.0, WorkbookFactory.Create(s).GetSheet("People").GetRow(1).GetCell(5).NumericCellValue)
        End Using
    End Sub

    <Fact>
    Public Sub ReloadsTheWorkbookChangedOutside()
        Dim view = OpenPeople()
        Dim workbookPath = view.ParentSource.WorkbookAbsolutePath
        Dim wb As IWorkbook
        Using s = File.OpenRead(workbookPath)
            wb = WorkbookFactory.Create(s)
        End Using
        wb.GetSheet("People").GetRow(1).GetCell(0).SetCellValue("Anna")
        Using s = File.Create(workbookPath)
            wb.Write(s)
        End Using
        ' The write time is moved a minute ahead, so Refresh treats the workbook as changed
        ' outside and reads it again.
        File.SetLastWriteTime(workbookPath, Now.AddMinutes(1))

        view.Refresh(RefreshReason.User)
        Assert.Equal({"Anna", "Bob", "Cid"}, Column(view, "Name"))
    End Sub

    ''' <summary>
    ''' The validation formula may name a range on another sheet, with a quoted name when it holds a
    ''' space; the whole range gives four values, and a single cell gives one.
    ''' </summary>
    <Theory>
    <InlineData("City list", "'City list'!$A$1:$A$4", "Paris,Lyon,Rome,Oslo")>
    <InlineData("Lists", "Lists!$A$4", "Oslo")>
    Public Sub ReadsTheAllowedValuesOfAValidationRange(sheetName As String, formula As String, values As String)
        Dim projectPath = OpenPeople().ParentDispatcher.SerializedFilePath
        Dim workbookPath = Path.Combine(Path.GetDirectoryName(projectPath), "People.xlsx")
        Dim wb As IWorkbook
        Using s = File.OpenRead(workbookPath)
            wb = WorkbookFactory.Create(s)
        End Using
        ' Sheet 1 is the list sheet; renaming it makes the formula point to the new name.
        wb.SetSheetName(1, sheetName)
        ' The first data validation of the People sheet gets the new formula through NPOI's
        ' underlying worksheet object.
        CType(wb.GetSheet("People"), XSSFSheet).GetCTWorksheet().dataValidations.dataValidation(0).formula1 = formula
        Using s = File.Create(workbookPath)
            wb.Write(s)
        End Using

        Assert.Equal(values.Split(","c), Reopen(projectPath).GetAllowedValues("City", Nothing).Select(Function(v) v.Value))
    End Sub

    <Fact>
    Public Sub ConfigurationControlsShowTheSettings()
        Dim view = OpenPeople()
        ' Both controls are disposed when the Using block ends.
        Using sourceControl = view.ParentSource.GetConfigurationControl(),
              viewControl = CType(view, IUserConfigurable).GetConfigurationControl()
            Assert.Equal("People.xlsx", sourceControl.Controls.Find("WorkbookTB", True).Single().Text)
            Dim sheets = CType(viewControl.Controls.Find("WorksheetCB", True).Single(), ComboBox)
            ' The sheet box lists the open workbook's sheets in workbook order and shows the
            ' configured one.
            Assert.Equal({"People", "Lists"}, sheets.Items.Cast(Of String))
            Assert.Equal("People", sheets.Text)
            ' The grid shows one row per column mapping, six for this sheet.
            Assert.Equal(6, CType(viewControl.Controls.Find("MappingsDgv", True).Single(), DataGridView).Rows.Count)
        End Using
    End Sub

End Class
