Imports System.IO
Imports System.Net
Imports System.Text

''' <summary>
''' The HTTP client of an Asite session: it logs in once and sends the session id with every request.
''' </summary>
Public Class AsiteClient
    Private Const SESSION_COOKIE As String = "ASessionID"
    Private Const URI_LOGIN As String = "/apilogin"

    Private _Url As String
    Private _SessionId As String

    Public Sub New(Url As String)
        _Url = Url.TrimEnd("/"c)
    End Sub

    Public ReadOnly Property Url As String
        Get
            Return _Url
        End Get
    End Property

    ''' <summary>
    ''' Logs in with the user's email and password and keeps the session id of the answer.
    ''' </summary>
    Public Sub Login(EmailId As String, Password As String)
        Dim body As String = "emailId=" & Uri.EscapeDataString(If(EmailId, "")) & "&password=" & Uri.EscapeDataString(If(Password, ""))
        Dim profile As Xml.XmlDocument = GetXmlResponse(_Url & URI_LOGIN, RequestType.POST, body)
        _SessionId = profile.DocumentElement.GetFirstElementText("Sessionid")
        If String.IsNullOrEmpty(_SessionId) Then Throw New Exception("Asite login failed: no session id returned.")
    End Sub

    ''' <summary>
    ''' Sends a request and reads its XML answer. An error answer is thrown with the server's message.
    ''' </summary>
    Public Function GetXmlResponse(Uri As String, Type As RequestType, Optional FormBody As String = "") As Xml.XmlDocument
        Dim doc As New Xml.XmlDocument()
        Using response As WebResponse = Send(Uri, Type, FormBody), stream As Stream = response.GetResponseStream()
            doc.Load(stream)
        End Using
        Return doc
    End Function

    ''' <summary>
    ''' Downloads the file at Uri into FilePath.
    ''' </summary>
    Public Sub DownloadFile(Uri As String, FilePath As String)
        Using response As WebResponse = Send(Uri, RequestType.GET, ""), stream As Stream = response.GetResponseStream(), file As FileStream = IO.File.Create(FilePath)
            stream.CopyTo(file)
        End Using
    End Sub

    Private Function Send(Uri As String, Type As RequestType, FormBody As String) As WebResponse
        Dim request As HttpWebRequest = CType(WebRequest.Create(Uri), HttpWebRequest)
        request.Method = Type.ToString()
        If _SessionId IsNot Nothing Then request.Headers.Add(HttpRequestHeader.Cookie, SESSION_COOKIE & "=" & _SessionId)
        If Type = RequestType.POST Then
            Dim bytes As Byte() = Encoding.UTF8.GetBytes(FormBody)
            request.ContentType = "application/x-www-form-urlencoded"
            request.ContentLength = bytes.Length
            Using s As Stream = request.GetRequestStream()
                s.Write(bytes, 0, bytes.Length)
            End Using
        End If
        Try
            Return request.GetResponse()
        Catch ex As WebException When ex.Response IsNot Nothing
            Dim message As String = ex.Message
            Try
                Dim errorDoc As New Xml.XmlDocument()
                Using stream As Stream = ex.Response.GetResponseStream()
                    errorDoc.Load(stream)
                End Using
                message = If(errorDoc.DocumentElement.GetFirstElementText("message"), message)
            Catch
            End Try
            Throw New Exception(message, ex)
        End Try
    End Function
End Class
