' Reads an XML list of library paths and lazily yields each one, resolving relative entries
' against the list file's folder; a missing file stops enumeration with an exception after earlier
' paths were already yielded.
Imports System.IO
Imports System.Collections.Generic
Imports System.Xml

Namespace DalbeTra.Api
Partial Public Class SensDataSourcesProvider

  ''' <summary>
  ''' Because this is an iterator, nothing runs, not even loading and validation, until the caller
  ''' first enumerates the result.
  ''' </summary>
  Private Iterator Function EnumerateSourcesFromXml(sourceFile As String) As IEnumerable(Of String)

    Dim sourceDoc As XmlDocument
    Try
      sourceDoc = New XmlDocument
      ' With no resolver, loading does not fetch external DTDs or entities.
      sourceDoc.XmlResolver = Nothing
      sourceDoc.Load(sourceFile)
    Catch ex As Exception
      Throw New System.Xml.XmlException($"Invalid xml file: {sourceFile}, {ex.Message}", ex)
    End Try
    Dim pathNodes = sourceDoc.GetElementsByTagName(XML_SOURCE_NODE)
    If (pathNodes Is Nothing OrElse pathNodes.Count = 0) Then Throw New ArgumentException($"No ""SourcePath"" nodes found in file: {sourceFile}")

    For Each pathNode As XmlNode In pathNodes
      Dim libPath As String
      If IO.Path.IsPathRooted(pathNode.InnerText) Then
        libPath = pathNode.InnerText
      Else
        ' For example, a list at C:\cfg\list.xml with the text lib\a.dll gives C:\cfg\lib\a.dll.
        libPath = IO.Path.Combine(IO.Path.GetDirectoryName(sourceFile), pathNode.InnerText)
      End If
      If File.Exists(libPath) Then
        Yield libPath
      Else
        Throw New ArgumentException($"Library ""{libPath}"" referenced in: {sourceFile} could not be found.")
      End If
    Next

  End Function

End Class
End Namespace
