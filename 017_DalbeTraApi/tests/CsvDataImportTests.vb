Imports System.IO
Imports DalbeTra.Api
Imports Xunit

Public Class CsvDataImportTests

    <Fact>
    Public Sub ReadsTheFileWithTheSavedDelimiter()
        ' An import as a view loads it from its project element.
        Dim doc As New Xml.XmlDocument
        doc.LoadXml("<CsvDataImport TransferName=""Import"" Delimiter=""Semicolon""><Mappings><ImportMapping SourceColumnName=""Id"" TargetName=""Code"" IsIdMapping=""True"" /></Mappings></CsvDataImport>")
        Dim csv As New CsvDataImport(doc.DocumentElement)
        Assert.Equal("Code", csv.Mappings.Single().TargetName)

        Dim path As String = IO.Path.GetTempFileName()
        File.WriteAllText(path, "Id;Name" & vbCrLf & "1;""Smith; John""" & vbCrLf & vbCrLf & "2;""say """"hi""""""" & vbCrLf)
        Dim lines = csv.ReadFile(path)
        Assert.Equal(3, lines.Count)
        Assert.Equal({"1", "Smith; John"}, lines(1))
        Assert.Equal({"2", "say ""hi"""}, lines(2))

        File.WriteAllText(path, "")
        Assert.Throws(Of EmptyFileException)(Function() csv.ReadFile(path))
    End Sub

End Class
