Imports System.Xml
Imports System.IO

Namespace DalbeTra.Api
''' <summary>
''' Provides data source paths from a dalbetra file
''' </summary>
Public Class SensDataSourcesProvider

#Region " XML Dalbetra "
    Private Const XML_SOURCE_NODE As String = "SourcePath"
#End Region

#Region " Enumerator "
    ''' <summary>
    ''' Enumerate the existing source files referenced in the specified file
    ''' </summary>
    ''' <param name="filename">Dalbetra file name</param>
    ''' <returns>Full paths of the referenced source files</returns>
    Public Iterator Function GetSourcePaths(ByVal filename As String) As IEnumerable(Of String)
        Try
            Dim xdoc As XmlDocument
            Try
                'Instantiate dom model
                xdoc = New XmlDocument
                'Load xml
                xdoc.Load(filename)
            Catch ex As Exception
                Throw New XmlException(String.Concat("Invalid xml file: ", filename, ", ", ex.Message), ex)
            End Try
            'Select all source path nodes
            Dim srcNodes As XmlNodeList = xdoc.GetElementsByTagName(XML_SOURCE_NODE)
            If srcNodes Is Nothing OrElse srcNodes.Count = 0 Then
                Throw New ArgumentException(String.Concat("No ""SourcePath"" nodes found in file: ", filename))
            End If
            Dim srcTemp As String
            For Each node As XmlNode In srcNodes
                If Path.IsPathRooted(node.InnerText) Then
                    srcTemp = node.InnerText
                Else
                    srcTemp = Path.Combine(Path.GetDirectoryName(filename), node.InnerText)
                End If
                If File.Exists(srcTemp) Then
                    Yield srcTemp
                Else
                    Throw New ArgumentException("Library """ + srcTemp + """ referenced in: " + filename + " could not be found.")
                End If
            Next
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

End Class
End Namespace
