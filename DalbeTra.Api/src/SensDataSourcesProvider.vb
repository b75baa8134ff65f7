' Lazily yields the full path of each file named by a project XML file's SourcePath elements,
' resolving relative entries against the project's folder. Loading and checks run only once
' enumeration starts, and the first missing file throws after earlier paths were already yielded.
Namespace DalbeTra.Api
Partial Public Class SensDataSourcesProvider

    Public Shared Iterator Function CsFilesFromCsProjFiles(ByVal CsProjFile$) As IEnumerable(Of String)

        Const XML_SOURCE_NODE As String = "SourcePath"

        Dim CsProjXml As New Xml.XmlDocument
        Try
            CsProjXml.Load(CsProjFile)
        Catch ex As Exception
            Throw New Xml.XmlException("Invalid xml file: " & CsProjFile & ", " & ex.Message, ex)
        End Try

        Dim SourceFiles As Xml.XmlNodeList = CsProjXml.GetElementsByTagName(XML_SOURCE_NODE)

        If SourceFiles Is Nothing OrElse SourceFiles.Count = 0 Then
            Throw New ArgumentException("No ""SourcePath"" nodes found in file: " & CsProjFile)
        End If

        Dim sc As Xml.XmlNode
        For Each sc In SourceFiles
            Dim l As String
            If System.IO.Path.IsPathRooted(sc.InnerText) Then
                l = sc.InnerText
            Else
                ' For example, project C:\p\a.csproj with entry src\x.cs yields C:\p\src\x.cs.
                l = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(CsProjFile), sc.InnerText)
            End If
            If System.IO.File.Exists(l) = True Then
                Yield l
            Else
                Throw New ArgumentException("Library """ & l & """ referenced in: " & CsProjFile & " could not be found.")
            End If
        Next

    End Function

End Class
End Namespace
