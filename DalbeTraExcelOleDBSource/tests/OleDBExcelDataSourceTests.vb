Imports System.IO
Imports DalbeTra.Api
Imports DalbeTra.Api.Gui
Imports Xunit

''' <summary>
''' The OLE DB Excel source as the program opens it, from a project whose source type the
''' SensDataSourcesProvider finds. OLE DB is not implemented in Mono (a connection cannot even be
''' created), so these tests stop where the driver would be called: the connection string and the
''' query that each view hands it, the check of the workbook before connecting, and the
''' configuration controls.
''' </summary>
Public Class OleDBExcelDataSourceTests

    Private Shared Function OpenViews() As OleDBExcelDataView()
        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
        For Each f In Directory.GetFiles(Path.Combine(Path.GetDirectoryName(GetType(OleDBExcelDataSourceTests).Assembly.Location), "data"))
            File.Copy(f, Path.Combine(dir, Path.GetFileName(f)))
        Next
        Return New SensDispatcher(Nothing, Path.Combine(dir, "ExcelOleDB.bsxp")).DataNode.GetViews(False).Cast(Of OleDBExcelDataView).ToArray
    End Function

    <Fact>
    Public Sub EachViewGivesTheDriverItsConnectionAndQuery()
        Assert.Equal("Excel OleDB", SensDataSourcesProvider.Provider.GetSourceInstantiator(GetType(OleDBExcelDataSource).FullName).DisplayName)
        Dim views = OpenViews()

        Assert.Equal("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=People.xlsx;Extended Properties=""Excel 12.0 Xml;HDR=NO;IMEX=0""", views(0).ConnectionString())
        Assert.Equal("Select * From [People$]", views(0).SelectQuery)
        Assert.Equal("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=People.xlsx;Extended Properties=""Excel 12.0 Xml;HDR=YES;IMEX=1""", views(1).ConnectionString())
        Assert.Equal("Select Name From [People$A1:A4]", views(1).SelectQuery)
    End Sub

    <Fact>
    Public Sub RefusesAMissingWorkbookBeforeConnecting()
        Dim view = OpenViews()(0)
        Dim ex = Assert.Throws(Of ArgumentException)(Sub() view.Refresh(RefreshReason.User))
        Assert.Contains("People.xlsx"" was not found", ex.Message)
        Assert.False(view.DataLoaded)
    End Sub

    <Fact>
    Public Sub ConfigurationControlsShowTheSettings()
        Dim view = OpenViews()(1)
        Using sourceControl = CType(view.Parent, IUserConfigurable).GetConfigurationControl(),
              viewControl = CType(view, IUserConfigurable).GetConfigurationControl()
            Assert.Equal("People.xlsx", sourceControl.Controls.Find("WorkbookTB", True).Single().Text)
            Assert.Equal("Select Name From [People$A1:A4]", viewControl.Controls.Find("SelectQueryTB", True).Single().Text)
        End Using
    End Sub

End Class
