' Reads an XML file and lazily yields the full path of each library listed in its source nodes,
' resolving relative paths against that file's own directory. Because the property is an iterator,
' loading and checking happen only when enumeration starts. A missing library throws partway
' through, after earlier paths have already been yielded.
Imports System.Collections.Generic
Imports System.IO
Imports System.Xml
Imports System.ComponentModel
Imports System.Linq
Imports DalbeTra.Api

Namespace DalbeTra.Api

    Partial Public Class SensDataSourcesProvider

        ''' <summary>
        ''' Enumerate all libraries referenced in file.
        ''' Les librairies 
        ''' </summary>
        Public ReadOnly Iterator Property Sources(ByVal sensFilePath As String) As IEnumerable(Of String)
            Get
                Dim xml As XmlDocument
                Dim domList As XmlNodeList
                Dim filePath As String

                Try
                    xml = New XmlDocument
                    ' Clearing the resolver stops the loader from fetching external DTDs or
                    ' entities.
                    xml.XmlResolver = Nothing
                    xml.Load(sensFilePath)
                Catch ex As Exception
                    Throw New XmlException(String.Concat("Invalid xml file: ", sensFilePath, ", ", ex.Message), ex)
                End Try
                domList = xml.GetElementsByTagName(XML_SOURCE_NODE)
                ' A file with no source nodes is rejected instead of yielding an empty sequence.
                If domList Is Nothing OrElse domList.Count = 0 Then
                    Throw New ArgumentException(String.Concat("No ""SourcePath"" nodes found in file: ", sensFilePath))
                End If

                For Each dom As XmlNode In domList

                    If IO.Path.IsPathRooted(dom.InnerText) Then
                        filePath = dom.InnerText
                    Else
                        ' Relative entries resolve against the XML file's folder, for example
                        ' lib\a.dll in C:\p\f.xml gives C:\p\lib\a.dll.
                        filePath = IO.Path.Combine(IO.Path.GetDirectoryName(sensFilePath), dom.InnerText)
                    End If

                    If File.Exists(filePath) Then
                        Yield filePath
                    Else
                        Throw New ArgumentException(String.Concat("Library """, filePath, """ referenced in: ", sensFilePath, " could not be found."))
                    End If
                Next
            End Get
        End Property

    End Class

End Namespace
