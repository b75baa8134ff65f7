' Sends reports to the report site's web API and reads report data back from it. UploadReport
' writes the data, layout, colour filter, ID match and model files into a temporary folder for
' each upload, posts them as one multipart request and returns the link from the JSON reply.
' GetData, UpdateData and ReplaceSiteData exchange JSON with per-report endpoints. Each request
' gets its headers from SetRequestAuth, which hashes hardware identifiers read through WMI into a
' device id, and from SetRequestAgent. Each request is then sent by GetJsonResponse, which turns
' transport, HTTP and status failures into BimWatcherException. GetReportIdFromUrl and
' GetAuthTokenFromUrl read values out of a Base64 body carried in a report URL's query string.
Imports IxleRel.Api
Imports IxleRel.ModelExport

Imports System.Windows.Forms
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Management
Imports System.Linq
Imports System.Text
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Net
Imports System.Net.Security
Imports System.Web

Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Namespace DalbeTra.Api

Public Class BimWatcher
    Public Const URL_SITE As String = "https://bimwatcher.com"
    Public Const URL_API As String = "https://bimwatcher.com/api"
    Public Const URL_API_HELP As String = "https://bimwatcher.com/api/swagger/index.html"
    Private Const CMD As String = "/command"
    Private Const CMD_UPLOAD_REPORT As String = "/command/dalbetra/upload-report2"
    ''' <summary>
    ''' Endpoint paths are appended to URL_API. The {0} placeholder in the two report paths takes
    ''' the report id through String.Format.
    ''' </summary>
    Private Const CMD_UPDATE_DATA As String = "/command/report/update-data/{0}"
    Private Const QRY As String = "/query"
    Private Const QRY_GET_DATA As String = "/query/report/{0}/data"
    ''' <summary>
    ''' GetData clears the table's columns and adds this one first, before any schema or record
    ''' column.
    ''' </summary>
    Public Const DATASET_ID_COLUMN_NAME As String = "bimwatcher/id"

    Public Const MIME_TYPE_APPJSON As String = "application/json"

    ''' <summary>
    ''' Each hardware getter returns this when its WMI query fails, so a device id can still be
    ''' computed.
    ''' </summary>
    Private Const MISSING_HARDWARE As String = "<Missing>"

    ''' <summary>
    ''' Root folder under the user's temp path. UploadReport creates one subfolder per upload inside
    ''' it.
    ''' </summary>
    Public Shared Function GetShareFilesTempDirectory() As String
        Return String.Format("{0}DalbeTra\Sharing\", System.IO.Path.GetTempPath)
    End Function

    ''' <summary>
    ''' Builds and posts one multipart report and returns the link the site sends back. DataScope or
    ''' ModelScope must be other than None. View is read whenever data is shared, and Viewer
    ''' whenever the model is shared. Each part is first written as a file in the share folder, then
    ''' attached by AddFormContent under the form name the endpoint reads.
    ''' </summary>
    Public Shared Function UploadReport(DataScope As DataExportScope, View As SensDataView, Layout As SensLayout,
                                        ModelScope As ModelExportScope, IncludeNormals As Boolean,
                                        Viewer As IModelExportViewer, Permissions As ReportPermissions,
                                        AlwaysDeleteTempFiles As Boolean, Optional Agent As String = Nothing) As String
        If DataScope = DataExportScope.None AndAlso ModelScope = ModelExportScope.None Then
            Throw New ArgumentException("Either the data and/or the model must be shared.")
        End If

        ' The subfolder is named from the local time down to the second, as year, month, day, a
        ' hyphen, then hour, minute and second.
        Dim ShareId As String = Now.ToString("yyyyMMdd-HHmmss")
        Dim ShareDir As String = String.Format("{0}{1}\", GetShareFilesTempDirectory, ShareId)
        IO.Directory.CreateDirectory(ShareDir)

        ' The Using block sits inside the Try, so disposing the multipart content closes the file
        ' streams it holds before the Finally block deletes the folder. Deleting while the files
        ' are still open would fail.
        Try
            Using ReportContent As New MultipartFormDataContent()

                ' The licensed user from LicenceHolder is sent as a plain text field next to the
                ' files.
                ReportContent.Add(New StringContent(LicenceHolder.Holder.LicensedUser), "user/id")

                If DataScope <> DataExportScope.None Then

                    Dim DataFilePath As String = String.Format("{0}Data.json", ShareDir)
                    ' The view writes its share file straight to this path, and the file is then
                    ' streamed into the request rather than read into memory.
                    View.GenerateShareFile(DataScope, DataFilePath)
                    AddFormContent(ReportContent, "report/data", DataFilePath)

                    If Layout IsNot Nothing Then
                        Dim LayoutFilePath As String = FileUtils.MakeSafeFileName(String.Format("{0}Data_Layout.xml", ShareDir))
                        Layout.GenerateShareFile(LayoutFilePath)
                        AddFormContent(ReportContent, "report/data.layout", LayoutFilePath)
                    End If

                    ' Only the first colour filter on the view is shared. If the view has none,
                    ' this part is left out.
                    Dim cfilter As ColorFilter = View.ColorFilters.FirstOrDefault
                    If cfilter IsNot Nothing Then
                        Dim CfilterFilePath As String = FileUtils.MakeSafeFileName(String.Format("{0}ColorFilter_{1}.xml", ShareDir, cfilter.Name))
                        cfilter.GenerateShareFile(CfilterFilePath)
                        AddFormContent(ReportContent, "report/data.colorfilter", CfilterFilePath)
                    End If
                End If

                If ModelScope <> ModelExportScope.None Then

                    ' out parameter properties
                    Dim MatchProperties As New List(Of PropertyWrapper)
                    ' ID match data comes only from a DalbeTraMatchViewer. The model properties
                    ' named by its conditions are passed to the model export. With any other
                    ' viewer, or with no match, the export gets an empty list.
                    If (View IsNot Nothing AndAlso TypeOf Viewer Is DalbeTraMatchViewer) Then
                        Dim Match As IDMatch = DirectCast(Viewer, DalbeTraMatchViewer).GetIdMatch(View)
                        If Match IsNot Nothing Then
                            MatchProperties = (From c As IDMatchCondition In Match.Conditions
                                               Select c.ModelProperty).ToList
                            Dim MatchFile As String = FileUtils.MakeSafeFileName(String.Format("{0}IdMatch.xml", ShareDir))
                            Match.GenerateShareFile(MatchFile)
                            AddFormContent(ReportContent, "report/idmatch", MatchFile)
                        End If
                    End If

                    ' The viewer writes the model into the share folder under the base name Model
                    ' and returns the paths of its text and binary files, which are sent as two
                    ' separate parts.
                    Dim ModelFiles As ModelExport = Viewer.ExportModelFiles(ShareDir, "Model", ModelScope, IncludeNormals, MatchProperties)
                    AddFormContent(ReportContent, "report/model.gltf", ModelFiles.TextFilePath)
                    AddFormContent(ReportContent, "report/model.binary", ModelFiles.BinaryFilePath)
                End If

                ' permissions
                Dim PermissionTokens As New List(Of String)
                ' Each flag is tested bit by bit. The view token is added when View is set or when
                ' no other token was added, so the list is never empty. Edit alone gives [edit];
                ' Edit with View gives [edit, view]; with neither Edit nor Delete set, the result
                ' is [view] whatever View holds.
                If (Permissions And ReportPermissions.Edit) = ReportPermissions.Edit Then
                    PermissionTokens.Add("permission.report/edit")
                End If
                If (Permissions And ReportPermissions.Delete) = ReportPermissions.Delete Then
                    PermissionTokens.Add("permission.report/delete")
                End If
                If PermissionTokens.IsNullOrEmpty OrElse ((Permissions And ReportPermissions.View) = ReportPermissions.View) Then
                    PermissionTokens.Add("permission.report/view")
                End If

                ' The tokens travel as one JSON array string, for example
                ' ["permission.report/view"].
                ReportContent.Add(New StringContent(JsonConvert.SerializeObject(PermissionTokens)), "token/permissions")

                ' make api call
                WebUtils.AllowAllSecurityProcotols()

                Dim Url As String = String.Format("{0}{1}", URL_API, CMD_UPLOAD_REPORT)
                Dim postTask As JObject = Nothing

                ' The request takes ownership of the multipart content. checkForSuccess is True,
                ' so a reply whose status is not success raises before the link is read.
                Using request As New HttpRequestMessage(HttpMethod.Post, Url)
                    request.Headers.Add("Accept", MIME_TYPE_APPJSON)
                    SetRequestAuth(request, Nothing)
                    SetRequestAgent(request, Agent)
                    request.Content = ReportContent
                    postTask = GetJsonResponse(request, True)
                End Using

                ' The reply must carry a non-empty 'link', and that link is the method's result.
                Dim PartnerStorage As String = postTask("link")
                If String.IsNullOrEmpty(PartnerStorage) Then
                    Throw New BimWatcherException("Token 'link' not found in the response.")
                End If
                ' remove the erronous : after the protocol. will be fixed server side
                If PartnerStorage.StartsWith("httpsbimwatcher.com/") Then
                    PartnerStorage = PartnerStorage.Replace("httpsbimwatcher.com/", "https://bimwatcher.com/")
                End If
                Return PartnerStorage
            End Using

        Finally
            ' This runs on success and on failure alike. When AlwaysDeleteTempFiles is False, a
            ' Yes/No box blocks until the user answers, and choosing No leaves the folder and its
            ' files in place.
            If IO.Directory.Exists(ShareDir) Then
                If AlwaysDeleteTempFiles OrElse
                        MessageBox.Show("Delete temporary files?", "DalbeTra",
                                        MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    IO.Directory.Delete(ShareDir, True)
                End If
            End If
        End Try

    End Function

    ''' <summary>
    ''' Fetches a report's data and rebuilds Table to match it. All existing columns are cleared and
    ''' the id column is added. Typed columns then come from the reply's schema or, when there is no
    ''' schema, untyped columns come from record property names. Each record becomes one row.
    ''' </summary>
    Public Shared Sub GetData(ReportId As String, Table As DataTable, Optional Agent As String = Nothing, Optional AuthToken As String = Nothing)
        WebUtils.AllowAllSecurityProcotols()

        ' make api call
        Dim Url As String = String.Format("{0}{1}", URL_API, String.Format(QRY_GET_DATA, ReportId))
        Dim scriptTask As JObject = Nothing

        Using request As New HttpRequestMessage(HttpMethod.Get, Url)
            request.Headers.Add("Accept", MIME_TYPE_APPJSON)
            SetRequestAuth(request, AuthToken)
            SetRequestAgent(request, Agent)
            scriptTask = GetJsonResponse(request, False)
        End Using

        Table.Columns.Clear()
        Table.Columns.Add(DATASET_ID_COLUMN_NAME)

        ' schemas, if supplied
        Dim SchemasProvided As Boolean = False
        ' Schema entries are objects with a name and a type. The type resolves as System.<type>,
        ' ignoring case and throwing if no such type exists, so int32 becomes System.Int32. A name
        ' already present, including the id column, is skipped.
        If TypeOf scriptTask("schema") Is JArray Then
            Dim Schemas As JArray = scriptTask("schema")
            ' An empty schema array counts as no schema, so columns are then collected from the
            ' records.
            SchemasProvided = Schemas.Count > 0
            For Each c As JObject In Schemas.Children
                If Table.Columns.Contains(c("name")) Then
                    ' skip dups. maybe allow them, later
                Else
                    Table.Columns.Add(c("name"), Type.GetType(String.Format("System.{0}", c("type")), True, True))
                End If
            Next
        End If

        ' rows of data
        Dim DataElt As JToken = scriptTask("data")
        ' A missing 'data' field or an explicit JSON null is refused.
        If DataElt Is Nothing OrElse
                ((TypeOf DataElt Is JValue) AndAlso DirectCast(DataElt, JValue).Value Is Nothing) Then
            Throw New BimWatcherException("The site retruned no data")
        End If

        Dim Dataset As JArray = DataElt
        For Each Record As JObject In Dataset.Children
            ' add new column names as we walk, if the schemas were not provided
            If Not SchemasProvided Then
                For Each p As JProperty In Record.Children.Where(Function(p2 As JProperty) Not Table.Columns.Contains(p2.Name))
                    Table.Columns.Add(p.Name)
                Next
            End If

            Dim Row As DataRow = Table.NewRow
            ' When a schema was given, each record property must name an existing column, because
            ' the DataRow indexer throws for an unknown column name.
            For Each p As JProperty In Record.Children
                Row(p.Name) = p.Value
            Next
            Table.Rows.Add(Row)
        Next

    End Sub

    ''' <summary>
    ''' Posts a JSON object built from UpdatePayload to the report's update-data endpoint. The reply
    ''' body is discarded; only failures surface, as BimWatcherException.
    ''' </summary>
    Public Shared Sub UpdateData(ReportId As String, UpdatePayload As Dictionary(Of String, Object),
                                 Optional Agent As String = Nothing, Optional AuthToken As String = Nothing)
        WebUtils.AllowAllSecurityProcotols()
        Dim Url As String = String.Format("{0}{1}", URL_API, String.Format(CMD_UPDATE_DATA, ReportId))
        Using request As New HttpRequestMessage(HttpMethod.Post, Url)
            request.Headers.Add("Accept", MIME_TYPE_APPJSON)
            SetRequestAuth(request, AuthToken)
            SetRequestAgent(request, Agent)
            Dim PayloadJson As String = JsonConvert.SerializeObject(UpdatePayload)
            request.Content = New StringContent(PayloadJson, Encoding.UTF8, MIME_TYPE_APPJSON)
            getJsonResponse(request, True)
        End Using
    End Sub

    ''' <summary>
    ''' Sends the same request as UpdateData, except that the report id is read from a report URL
    ''' through GetReportIdFromUrl instead of being passed in.
    ''' </summary>
    Public Shared Sub ReplaceSiteData(ReportUrl As String, PatchPayload As Dictionary(Of String, Object),
                                      Optional Agent As String = Nothing, Optional AuthToken As String = Nothing)
        WebUtils.AllowAllSecurityProcotols()
        Dim ReportId As String = GetReportIdFromUrl(ReportUrl)
        Dim Url As String = String.Format("{0}{1}", URL_API, String.Format(CMD_UPDATE_DATA, ReportId))
        Using request As New HttpRequestMessage(HttpMethod.Post, Url)
            request.Headers.Add("Accept", MIME_TYPE_APPJSON)
            SetRequestAuth(request, AuthToken)
            SetRequestAgent(request, Agent)
            Dim PayloadJson As String = JsonConvert.SerializeObject(PatchPayload)
            request.Content = New StringContent(PayloadJson, Encoding.UTF8, MIME_TYPE_APPJSON)
            getJsonResponse(request, True)
        End Using
    End Sub

#Region " Reader functions "

    ''' <summary>
    ''' Opens the file for read and write access. The stream belongs to the returned content and is
    ''' closed when that content is disposed.
    ''' </summary>
    Private Shared Function GetStreamContent(filePath As String) As StreamContent
        Dim streamContent As New StreamContent(New IO.FileStream(filePath, IO.FileMode.Open, IO.FileAccess.ReadWrite))
        streamContent.Headers.Add("Content-Type", "multipart/form-data")
        Return streamContent
    End Function

    Private Shared Sub AddFormContent(Form As MultipartFormDataContent, name As String, filePath As String)
        ' Each part's file name is the file's name without its folder, for example Data.json.
        Form.Add(GetStreamContent(filePath), name, IO.Path.GetFileName(filePath))
    End Sub

    ''' <summary>
    ''' Sends the request on a new HttpClient, blocks until the reply arrives, and returns the reply
    ''' body as a JObject. A failure to send raises a BimWatcherException naming the host. A
    ''' non-success HTTP status raises inside the parsing Try, so the Catch there rewraps it with
    ''' the 'Error parsing the response' prefix and keeps the reply text as inner details.
    ''' </summary>
    Private Shared Function GetJsonResponse(request As HttpRequestMessage, checkForSuccess As Boolean) As JObject
        Using Client As New HttpClient

            Dim responseMessage As HttpResponseMessage = Nothing
            Try
                Try
                    responseMessage = Client.SendAsync(request).Result
                Catch ex As Exception
                    Throw New BimWatcherException(String.Format("BIMWatcher site could not be reached, check that you have access to '{0}'.", request.RequestUri.Host), ex.Message)
                End Try

                Dim ResponseObj As JObject
                Dim ResponseText As String = ""

                Try
                    ResponseText = responseMessage.Content.ReadAsStringAsync().Result
                    If responseMessage.IsSuccessStatusCode Then
                        ResponseObj = JsonConvert.DeserializeObject(ResponseText)
                    Else
                        Throw New BimWatcherException(responseMessage.ReasonPhrase, ResponseText)
                    End If
                Catch ex As Exception
                    Throw New BimWatcherException(String.Format("Error parsing the response: {0}", ex.Message), ResponseText)
                End Try

                ' This check runs only after a 2xx reply has been parsed. A 'status' value that is
                ' not empty and differs from success then raises.
                If checkForSuccess Then
                    Dim responseStatus As String = ResponseObj.Value(Of String)("status")
                    If Not responseStatus.IsNullOrEmpty AndAlso responseStatus <> "success" Then
                        Throw New BimWatcherException(String.Format("The site responded with status '{0}'.", responseStatus))
                    End If
                End If

                Return ResponseObj
            Finally
                ' The response is disposed here; the request is left to the caller's Using block.
                responseMessage?.Dispose()
            End Try
        End Using
    End Function
#End Region

#Region " uuid from hardware "
    ''' <summary>
    ''' The header value is 'Device &lt;id&gt;', with '; Token &lt;token&gt;' appended when a token
    ''' is given; for example, token abc gives 'Device &lt;id&gt;; Token abc'. The device id, with
    ''' its three WMI queries, is computed again for each request.
    ''' </summary>
    Private Shared Sub SetRequestAuth(request As HttpRequestMessage, AuthToken As String)
        Dim DeviceId As String = ReportDeviceId()
        request.Headers.Add("Authorization",
                            String.Format("Device {0}", DeviceId) & IIf(String.IsNullOrEmpty(AuthToken), "", String.Format("; Token {0}", AuthToken)))
    End Sub

    Private Shared Sub SetRequestAgent(request As HttpRequestMessage, AgentName As String)
        ' Agent "Dyn" gives "Dalbetra-Dyn/<version>"; no agent gives "Dalbetra/<version>".
        Dim UserAgent As String = IIf(String.IsNullOrEmpty(AgentName), "", String.Format("-{0}", AgentName)) & String.Format("/{0}", AppInfo.Version)
        request.Headers.Add("User-Agent", String.Format("Dalbetra{0}", UserAgent))
    End Sub

    ''' <summary>
    ''' Reads the volume serial number of drive C: through WMI.
    ''' </summary>
    Private Shared Function GetDiskID() As String
        Try
            Dim disk As New ManagementObject("Win32_LogicalDisk.deviceid=""c:""")
            Return disk("VolumeSerialNumber").ToString()
        Catch ex As Exception
            Return MISSING_HARDWARE
        End Try
    End Function

    ''' <summary>
    ''' Only the first processor is read. If the query returns nothing, ElementAtOrDefault returns
    ''' Nothing, the indexer then throws, and the Catch returns the placeholder.
    ''' </summary>
    Private Shared Function GetProcessorID() As String
        Try
            Dim searcher As New ManagementObjectSearcher("Select ProcessorId From Win32_processor")
            Dim list As ManagementObjectCollection = searcher.Get()
            Return list.Cast(Of Object).ElementAtOrDefault(0)("ProcessorId").ToString()
        Catch ex As Exception
            Return MISSING_HARDWARE
        End Try
    End Function

    Private Shared Function GetMotherBoardID() As String
        Try
            Dim searcher As New ManagementObjectSearcher("Select SerialNumber From Win32_BaseBoard")
            Dim list As ManagementObjectCollection = searcher.Get()
            Return list.Cast(Of Object).ElementAtOrDefault(0)("SerialNumber").ToString()
        Catch ex As Exception
            Return MISSING_HARDWARE
        End Try
    End Function

    ''' <summary>
    ''' Joins the disk, processor and board values with hyphens, hashes the UTF-8 bytes with
    ''' SHA-512, and Base64-encodes the 64-byte digest into an 88-character id. A failed lookup
    ''' contributes the placeholder, so machines where all three lookups fail get the same id.
    ''' </summary>
    Private Shared Function ReportDeviceId() As String
        Return Convert.ToBase64String(New SHA512CryptoServiceProvider().ComputeHash(Encoding.UTF8.GetBytes(String.Format("{0}-{1}-{2}", GetDiskID(), GetProcessorID(), GetMotherBoardID()))))
    End Function
#End Region

#Region " Parse URL parameters "
    ''' <summary>
    ''' Report URLs carry a Base64 body in their query string. The report id is the quoted value
    ''' that follows the 'report/id #uuid' marker.
    ''' </summary>
    Public Shared Function GetReportIdFromUrl(Url As String) As String
        Dim EdnBody As String = EdnBodyFromEncodedUrl(Url)
        Return GetEdnKey(EdnBody, "report/id #uuid")
    End Function

    Public Shared Function GetAuthTokenFromUrl(Url As String) As String
        Dim EdnBody As String = EdnBodyFromEncodedUrl(Url)
        Return GetEdnKey(EdnBody, "token/token")
    End Function

    ''' <summary>
    ''' Takes the value of the first query parameter, whatever its name, decodes it from Base64 and
    ''' reads the bytes as UTF-8 text.
    ''' </summary>
    Private Shared Function EdnBodyFromEncodedUrl(SiteUrl As String) As Object
        Dim url As Uri = New Uri(SiteUrl)

        Dim EdnEncoded As String = HttpUtility.ParseQueryString(url.Query).Get(0)
        Dim EdnBytes As Byte() = Convert.FromBase64String(EdnEncoded)
        Return Encoding.UTF8.GetString(EdnBytes)
    End Function

    ''' <summary>
    ''' Returns the text between the quotes that follow Key, or Nothing when Key does not occur. For
    ''' example, with body {:token/token "xyz"} and key token/token, the split on 'token/token "'
    ''' gives the second piece 'xyz"}', which is cut at its first quote to give xyz. Only the first
    ''' occurrence is used, and the key must be followed by a space and a quote.
    ''' </summary>
    Private Shared Function GetEdnKey(EdnBody As String, Key As String) As String
        If Not EdnBody.Contains(Key) Then
            Return Nothing
        End If
        Return EdnBody.Split(New String() {String.Format("{0} """, Key)}, System.StringSplitOptions.None)(1).Split(""""c)(0)
    End Function
#End Region

End Class

''' <summary>
''' Exception raised for failures to reach the site and for bad replies. The two-argument form puts
''' the response details in the message of a plain inner exception, apart from the summary message.
''' </summary>
Public Class BimWatcherException : Inherits Exception

    Public Sub New()
    End Sub

    Public Sub New(Message As String)
        MyBase.New(Message)
    End Sub

    Public Sub New(Message As String, ResponseDetails As String)
        MyBase.New(Message, New Exception(ResponseDetails))
    End Sub

End Class

End Namespace
