Imports System.Net

Namespace DalbeTra.Api
    Public Class ProxyHelper
        Public Shared Function CreateProxyRequest(ByVal url As String) As HttpWebRequest
            Dim req = CType(WebRequest.Create(url), HttpWebRequest)

            ' Use the default credentials of the logged on user to authenticate the connection to the proxy 
            req.UseDefaultCredentials = True

            ' Set the default credentials of the proxy to be the credentials of the request
            WebRequest.DefaultWebProxy.Credentials = req.Credentials

            Return req
        End Function

        Public Shared Sub DownloadProxyFile(ByVal url As String, ByVal path As String)
            ' The proxy address is the one the system default proxy picks for this URL.
            ' When the system proxy returns the URL itself, the request goes out directly.
            Dim target = New Uri(url)
            Dim proxyUri = WebRequest.DefaultWebProxy.GetProxy(target)
            Dim proxy As WebProxy = Nothing
            If proxyUri IsNot Nothing AndAlso proxyUri <> target Then
                proxy = New WebProxy(proxyUri) With {
                    .UseDefaultCredentials = True
                }
            End If
            Using client As New WebClient With {.Proxy = proxy}
                client.DownloadFile(url, path)
            End Using
        End Sub
    End Class
End Namespace
