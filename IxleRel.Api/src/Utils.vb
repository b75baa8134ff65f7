' File and key helpers: reading a whole text file, writing an RSA key as public and private XML
' files, and reading a web response body as text.
Imports System.Security.Cryptography
Imports System.IO
Imports System.Net
Imports System.Xml

Public Module Utils

    Public Function FileContent(filepath As String) As String
        ' The file is opened for reading only and shared with other readers and writers, so no
        ' write permission is needed. A missing file throws.
        Using stream As New FileStream(filepath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Using reader As New StreamReader(stream)
                Return reader.ReadToEnd()
            End Using
        End Using
    End Function

    ''' <summary>
    ''' For "C:\keys\server.key" the files are C:\keys\server_Public.xml, holding the public part
    ''' only, and C:\keys\server_Private.xml, holding the full key pair. The folder is created if
    ''' missing, and the paths are returned in that order.
    ''' </summary>
    Public Function SaveKeyFiles(provider As RSACryptoServiceProvider, baseFileName As String) As String()
        Dim folder As String = Path.GetDirectoryName(baseFileName)
        Dim namebase As String = Path.GetFileNameWithoutExtension(baseFileName)
        Directory.CreateDirectory(folder)

        Dim result(1) As String

        result(0) = Path.Combine(folder, namebase & "_Public.xml")
        result(1) = Path.Combine(folder, namebase & "_Private.xml")

        SaveXmlFile(result(0), provider.ToXmlString(False))
        SaveXmlFile(result(1), provider.ToXmlString(True))

        Return result
    End Function

    Private Sub SaveXmlFile(filename As String, xmlstring As String)
        Dim doc As New XmlDocument
        Dim fragment As XmlDocumentFragment = doc.CreateDocumentFragment

        ' Setting InnerXml parses the string, so malformed XML throws before anything is written.
        fragment.InnerXml = xmlstring
        doc.AppendChild(fragment)

        doc.Save(filename)
    End Sub

    Public Function GetResponseText(response As WebResponse) As String
        ' Disposing the reader also closes the response stream.
        Using reader As New StreamReader(response.GetResponseStream())
            Return reader.ReadToEnd()
        End Using
    End Function

End Module
