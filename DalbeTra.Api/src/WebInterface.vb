Imports System.Net

Namespace DalbeTra.Api
Public Class WebInterface

    ''' <summary>
    ''' URL of DalbeTra website
    ''' </summary>
    Public Const URL_DALBETRA As String = "http://vendor.example"

    ''' <summary>
    ''' URL of licences Page on the website
    ''' </summary>
    Public Const URL_DALBETRA_PAGES_LICENCES As String = "http://vendor.example/home/?page_id=277"

    ''' <summary>
    ''' URL of donate Page on the website
    ''' </summary>
    Public Const URL_DALBETRA_PAGES_DONATE As String = "http://vendor.example//home/?page_id=440"

    ''' <summary>
    ''' Url used to check if a product Key is valid.
    ''' </summary>
    Public Const ACTIVATION_URL As String = "http://vendor.example/licensing/activate.php"

    ''' <summary>
    ''' Url used to register the Api.
    ''' </summary>
    Public Const REGISTRATION_URL As String = "http://vendor.example/licensing/register.php"

    ''' <summary>
    '''  URL used to check if a new Api Version is available on the web server.
    ''' </summary>
    Public Const UPDATE_URL As String = "http://vendor.example/version/version.php"

    ''' <summary>
    ''' Builds a request that sends the current Windows credentials. Only http and https URLs give
    ''' an HttpWebRequest; other schemes fail the conversion.
    ''' </summary>
    Public Shared Function CreateProxyRequest(ByVal url As String) As HttpWebRequest
        Dim MywebRequest As HttpWebRequest
        MywebRequest = WebRequest.Create(url)
        MywebRequest.UseDefaultCredentials = True
        ' Keep this after the line above, because Credentials holds the default credentials only
        ' once UseDefaultCredentials is set. This changes the shared default proxy, so every later
        ' request in the process that uses it sends these credentials.
        WebRequest.DefaultWebProxy.Credentials = MywebRequest.Credentials
        Return MywebRequest
    End Function

End Class
End Namespace
