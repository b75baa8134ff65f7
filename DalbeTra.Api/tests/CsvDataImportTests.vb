Imports System.IO
Imports DalbeTra.Api
Imports Xunit

''' <summary>
''' Checks the CSV import end to end: reading with a saved delimiter, finding a relative file beside
''' the project, and stopping at the licence check without changing any data.
''' </summary>
Public Class CsvDataImportTests

    <Fact>
    Public Sub ReadsTheFileWithTheSavedDelimiter()
        ' An import as a view loads it from its project element.
        Dim doc As New Xml.XmlDocument
        ' The delimiter is saved by name, here Semicolon, and the one mapping marks Id as the
        ' column that matches incoming lines to Code.
        doc.LoadXml("<CsvDataImport TransferName=""Import"" Delimiter=""Semicolon""><Mappings><ImportMapping SourceColumnName=""Id"" TargetName=""Code"" IsIdMapping=""True"" /></Mappings></CsvDataImport>")
        Dim csv As New CsvDataImport(doc.DocumentElement)
        Assert.Equal("Code", csv.Mappings.Single().TargetName)

        Dim path As String = IO.Path.GetTempFileName()
        ' A quoted field keeps its semicolon and a doubled quote becomes a single one, while the
        ' blank line is dropped, so the header plus two records give 3 lines.
        File.WriteAllText(path, "Id;Name" & vbCrLf & "1;""Smith; John""" & vbCrLf & vbCrLf & "2;""say """"hi""""""" & vbCrLf)
        Dim lines = csv.ReadFile(path)
        Assert.Equal(3, lines.Count)
        Assert.Equal({"1", "Smith; John"}, lines(1))
        Assert.Equal({"2", "say ""hi"""}, lines(2))

        ' A file with no content is rejected with EmptyFileException rather than returning zero
        ' lines.
        File.WriteAllText(path, "")
        Assert.Throws(Of EmptyFileException)(Function() csv.ReadFile(path))
    End Sub

    ''' <summary>
    ''' A project of one text-file view (023) whose import reads 'import.csv', a path relative to the
    ''' project: rows are matched by name, the other lines create rows through the view's action.
    ''' </summary>
    Private Shared Function ImportInProject(ParamArray importLines As String()) As SensEditDataView
        ' Each call gets its own folder named by a new GUID, so the two project tests never share
        ' or overwrite files.
        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
        File.WriteAllLines(Path.Combine(dir, "People.csv"), {"Name,City", "Ann,Paris", "Bob,Lyon"})
        File.WriteAllLines(Path.Combine(dir, "import.csv"), importLines)
        ' The same id is used as the view's ViewId and the import's TargetViewId, so the import
        ' targets the view that owns it.
        Dim id As String = Guid.NewGuid().ToString()
        File.WriteAllText(Path.Combine(dir, "Test.bsxp"),
            "<SensDispatcher Name=""Test""><SensDataNode><DataSources><SensDataSource SourceType=""DalbeTraTextDataSource.TextDataSource"" Name=""Files""><DataViews>" &
            $"<SensDataView ViewType=""DalbeTraTextDataSource.TextDataView"" ViewId=""{id}"" Name=""People"" SourceFilePath=""People.csv"" Delimiter="","" HasHeaders=""True""><DataImports>" &
            $"<CsvDataImport TransferName=""Import"" TargetViewId=""{id}"" FilePath=""import.csv"" CreateNewRecords=""True"" CreateActionName=""New Record"">" &
            "<Mappings><ImportMapping SourceColumnName=""Name"" TargetName=""Name"" IsIdMapping=""True"" /><ImportMapping SourceColumnName=""City"" TargetName=""City"" IsIdMapping=""False"" /></Mappings>" &
            "<ActionMappings><ImportMapping SourceColumnName=""Name"" TargetName=""Name"" IsIdMapping=""False"" /><ImportMapping SourceColumnName=""City"" TargetName=""City"" IsIdMapping=""False"" /></ActionMappings>" &
            "</CsvDataImport></DataImports></SensDataView></DataViews></SensDataSource></DataSources></SensDataNode></SensDispatcher>")
        ' The project is opened from its file path with no parent, so SerializedDirectory is the
        ' temporary folder; Refresh then loads the two existing rows before any import runs.
        Dim view As SensEditDataView = New SensDispatcher(Nothing, Path.Combine(dir, "Test.bsxp")).DataNode.GetViews(False).OfType(Of DalbeTraTextDataSource.TextDataView).Single()
        view.Refresh(RefreshReason.User)
        Return view
    End Function

    <Fact>
    Public Sub RelativeFileIsFoundBesideTheProject()
        ' The tests run in their own folder, not the project's; the run reads the file, then stops at
        ' the licence check.
        Dim view = ImportInProject("Name,City", "Ann,Rome")
        Dim import = view.DataImports.Single()
        Assert.Throws(Of DalbeTraLicenseException)(Sub() import.Execute(view.ParentDispatcher.DataNode, Nothing))
        ' The log entry holds the full path built from the project folder, which shows the
        ' relative FilePath was not resolved against the working directory.
        Assert.Contains($"Reading file '{Path.Combine(view.ParentDispatcher.SerializedDirectory, "import.csv")}'", import.ExecutionLog)
    End Sub

    <Fact>
    Public Sub UnlicensedImportLeavesTheFileUnchanged()
        Dim view = ImportInProject("Name,City", "Eve,Oslo", "Fay,Nice")
        Dim file As String = Path.Combine(view.ParentDispatcher.SerializedDirectory, "People.csv")
        Dim before As String = IO.File.ReadAllText(file)
        ' The failure carries the Contributor licence message, and the view's file text read back
        ' afterwards must equal the text read before the run.
        Dim ex = Assert.Throws(Of DalbeTraLicenseException)(Sub() view.DataImports.Single().Execute(view.ParentDispatcher.DataNode, Nothing))
        Assert.Equal("This operation requires a valid Contributor licence.", ex.Message)
        Assert.Equal(before, IO.File.ReadAllText(file))
    End Sub

End Class
