' Reads an XML list of source files and yields the full path of each one, resolving relative
' entries against the list file's folder. Because this is an iterator, the loading and checking
' run only once enumeration begins, not when the method is called.
Imports System.IO
Imports System.Xml

Namespace DalbeTra.Api
Partial Public Class SensDataSourcesProvider

#Region "Common Filesource manipulation (XML getters)"
    Iterator Function GetEnumerator(ByVal XmlPath As String) As IEnumerable(Of String)
        Dim xmlDoc = New XmlDocument
        Try
            xmlDoc.Load(XmlPath)
        Catch ex As Exception
            ' Any load failure is rethrown as an XmlException that carries the list path and keeps
            ' the original exception as its inner exception.
            Throw New XmlException("Invalid xml file: " & XmlPath & ", " & ex.Message, ex)
        End Try
        Dim sources = xmlDoc.GetElementsByTagName(XML_SOURCE_NODE)
        ' A list with no source elements raises an error instead of yielding nothing.
        If sources Is Nothing OrElse sources.Count = 0 Then
            Throw New ArgumentException("No ""SourcePath"" nodes found in file: " & XmlPath)
        End If
        For Each src As XmlNode In sources
            Dim fileSrc As String
            If IO.Path.IsPathRooted(src.InnerText) Then
                fileSrc = src.InnerText
            Else
                ' For example, list C:\cfg\list.xml with entry libs\a.dll yields
                ' C:\cfg\libs\a.dll.
                fileSrc = Path.Combine(Path.GetDirectoryName(XmlPath), src.InnerText)
            End If
            'check that referenced file exists
            If File.Exists(fileSrc) Then
                Yield fileSrc
            Else
                ' A missing file ends enumeration at that entry, but paths yielded before it have
                ' already reached the caller.
                Throw New ArgumentException("Library """ & fileSrc & """ referenced in: " & XmlPath & " could not be found.")
            End If
        Next
    End Function

#End Region

End Class

End Namespace
