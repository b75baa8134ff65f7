Imports System.IO
Imports System.Xml
Imports DalbeTra.Api

''' <summary>
''' A test stand-in for a data-source plug-in (the text source lives in part 023): each view reads a
''' comma-separated file whose first line holds the column names. The file is resolved against the
''' project folder.
''' </summary>
<SensDataSource("Test CSV", ToolTip:="Comma-separated test files", Categories:={DataSourceCategory.Files}), ConfigureFromFile(".csv")>
Public Class CsvTestSource
    Inherits SensDataSource
    Implements IConfigureFromFile

    Public Overrides Function NewView() As SensDataView
        Return New CsvTestView(Me)
    End Function

    Public Sub LoadSourceFile(FilePath As String) Implements IConfigureFromFile.LoadSourceFile
        Dim v = New CsvTestView(Me, Path.GetFileNameWithoutExtension(FilePath)) With {.FileName = FilePath}
        DataViews.Add(v)
    End Sub
End Class

Public Class CsvTestView
    Inherits SensDataView

    Public Sub New()
    End Sub
    Public Sub New(parent As CsvTestSource, Optional name As String = "Csv")
        MyBase.New(parent, name)
    End Sub

    Public Property FileName As String

    Protected Overrides Sub RefreshData(table As DataTable)
        Dim lines = File.ReadAllLines(ResolveRelativePath(FileName))
        For Each c In lines(0).Split(","c)
            table.Columns.Add(c)
        Next
        For Each l In lines.Skip(1)
            table.Rows.Add(l.Split(","c))
        Next
    End Sub

    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
        Dim elt = MyBase.GetXmlNamedElement(xmlDoc, rootName)
        elt.SetAttribute("FileName", FileName)
        Return elt
    End Function

    Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)
        MyBase.LoadXmlElementData(Elt)
        FileName = Elt.GetAttribute("FileName")
    End Sub
End Class
