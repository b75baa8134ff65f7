Imports System.Net
Imports System.IO

Namespace DalbeTra.Api
''' <summary>
''' Internet utils.
''' </summary>
Public Class WebUtils

    ''' <summary>
    ''' Create a authenticated <see cref="httpWebRequest"/> with the user proxy if exist.
    ''' </summary>
    ''' <param name="url">The url to request.</param>
    ''' <returns>The new <see cref="httpWebRequest"/>.</returns>
    Public Shared Function CreateProxyRequest(ByVal url As String) As HttpWebRequest
        Dim request = CType(WebRequest.Create(url), HttpWebRequest)
        request.UseDefaultCredentials = True
        WebRequest.DefaultWebProxy.Credentials = request.Credentials
        Return request
    End Function

    ''' <summary>
    ''' Get the response stream from a proxied request.
    ''' </summary>
    ''' <param name="url">The url to request</param>
    ''' <returns>The <see cref="Stream"/> of the request.</returns>
    Public Shared Function GetProxyResponseStream(ByVal url As String) As Stream
        Dim request = CreateProxyRequest(url)
        Return request.GetResponse.GetResponseStream()
    End Function

    ''' <summary>
    ''' Verify if a web path exist.
    ''' </summary>
    ''' <param name="url">The url.</param>
    ''' <returns>True if the path exist, false otherwise.</returns>
    Public Shared Function UrlExists(ByVal url As String) As Boolean
        Dim request = CreateProxyRequest(EscapeIfNeeded(url))
        request.Method = "HEAD"
        Try
            Using request.GetResponse
            End Using
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Escape a url if needed.
    ''' </summary>
    ''' <param name="url">The url to escape.</param>
    ''' <returns>The escaped url.</returns>
    Public Shared Function EscapeIfNeeded(ByVal url As String) As String
        If Uri.IsWellFormedUriString(url, UriKind.Absolute) Then Return url
        Return Uri.EscapeUriString(url)
    End Function

    ''' <summary>
    ''' Download the file at the given url to the given path. In the case of an SSL certificate does not worck with proxy, retry with authentication but without proxy. Some proxy exists but are not correctly configured on the computer : they should not be used.
    ''' </summary>
    ''' <param name="url">The url of the file to download.</param>
    ''' <param name="path">The path to the saved file.</param>
    ''' <param name="skipProxyOnSSL">Skip the proxy only for SSL.</param>
    ''' <param name="retryNoProxyOnFailed">If the the download try using proxy fail, retry without proxy.</param>
    Public Shared Sub DownloadProxyFile(url As String, path As String, Optional ByVal skipProxyOnSSL As Boolean = True, Optional ByVal retryNoProxyOnFailed As Boolean = True)
        Using wc As New WebClient
            Dim address = New Uri(url)

            Dim useProxy = If(skipProxyOnSSL, Not address.Scheme = Uri.UriSchemeHttps, True)
            If useProxy Then
                Dim proxy As WebProxy = New WebProxy(WebRequest.DefaultWebProxy.GetProxy(New Uri(url)))
                proxy.UseDefaultCredentials = True
                wc.Proxy = proxy
            End If

            Try
                wc.DownloadFile(url, path)
            Catch ex As Exception
                Try
                    ' certificate can be invalidate with proxy but available without
                    If useProxy And retryNoProxyOnFailed Then
                        wc.Proxy = Nothing
                        wc.DownloadFile(url, path)
                    Else
                        Throw ex
                    End If
                Catch
                    Throw ex
                End Try
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Allow all security procotocols for ServicePointManager.SecurityProtocol prior to .NET 4.5
    ''' </summary>
    Public Shared Sub AllowAllSecurityProcotols()
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
    End Sub

End Class

End Namespace
