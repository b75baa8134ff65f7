' Publishes exported data and/or a 3D model to a web endpoint and returns the sharing link the
' server reports back. Publish writes each part as a file in a fresh temporary folder, wraps each
' file in a stream and adds it to one multipart form under a fixed field name. It then posts the
' form, and on success GetLink pulls the link out of the JSON reply. The temporary folder is
' removed in a Finally block, either always or after the user confirms. Network and server
' failures surface as WebPublishingException, with any response text carried as the inner
' exception's message.
Imports System.IO
Imports System.Net
Imports System.Net.Http

Namespace DalbeTra.Api
Public Class WebPublisher

    Const LINK_MARKER = """link"":"
    ''' <summary>
    ''' At least one scope must be set. View is used when DataScope is set, and Viewer when
    ''' ModelScope is set. The result is the link text taken from the server's reply.
    ''' </summary>
    Public Shared Function Publish(DataScope As DataExportScope, View As SensDataView, Layout As SensLayout, ModelScope As ModelExportScope, Viewer As IModelExportViewer, TargetUrl As String, AlwaysDeleteTempFiles As Boolean) As String
        If DataScope = DataExportScope.None AndAlso ModelScope = ModelExportScope.None Then
            Throw New ArgumentException("Either the data and/or the model must be shared.")
        End If
        Dim Link As String
        ' The folder name has one-second resolution, so two calls in the same second write into
        ' the same folder.
        Dim Timestamp = DateAndTime.Now.ToString("yyyyMMdd-HHmmss")
        Dim TempPath = $"{Path.GetTempPath()}DalbeTra\Sharing\{Timestamp}\"
        Directory.CreateDirectory(TempPath)
        Try
            ' Disposing the form disposes the stream contents added to it and so closes their file
            ' handles, which must happen before the Finally block deletes the folder.
            Using Content = New MultipartFormDataContent()
                Content.Add(New StringContent(LicenceHolder.Holder.LicensedUser), "user/id")
                If DataScope <> DataExportScope.None Then
                    Dim DataFilePath = $"{TempPath}Data.xml"
                    View.ExportDataFile(DataScope, DataFilePath)
                    AddFormContent(Content, "report/data", DataFilePath)
                    If Layout IsNot Nothing Then
                        Dim LayoutPath = FileUtils.MakeSafeFileName($"{TempPath}Data_Layout.xml")
                        Layout.GenerateShareFile(LayoutPath)
                        AddFormContent(Content, "report/data.layout", LayoutPath)
                    End If
                    ' Only the view's first colour filter is shared; any others are left out.
                    Dim ColorFilter = View.ColorFilters.FirstOrDefault()
                    If ColorFilter IsNot Nothing Then
                        Dim ColorFilterPath = FileUtils.MakeSafeFileName($"{TempPath}ColorFilter_{ColorFilter.Name}.xml")
                        ColorFilter.GenerateShareFile(ColorFilterPath)
                        AddFormContent(Content, "report/data.colorfilter", ColorFilterPath)
                    End If
                End If
                If ModelScope <> ModelExportScope.None Then
                    ' This list stays empty when there is no id match, and the model export still
                    ' receives it.
                    Dim IdMatchProperties As New List(Of PropertyWrapper)
                    If View IsNot Nothing AndAlso TypeOf Viewer Is DalbeTraMatchViewer Then
                        Dim IdMatch = CType(Viewer, DalbeTraMatchViewer).GetIdMatch(View)
                        If IdMatch IsNot Nothing Then
                            ' The model properties used by the match conditions are handed to
                            ' ExportModelFiles, so the exported model carries what the id match
                            ' refers to.
                            IdMatchProperties = IdMatch.Conditions.Select(Function(c) c.ModelProperty).ToList()
                            Dim IdMatchPath = FileUtils.MakeSafeFileName($"{TempPath}IdMatch.xml")
                            IdMatch.GenerateShareFile(IdMatchPath)
                            AddFormContent(Content, "report/idmatch", IdMatchPath)
                        End If
                    End If
                    Dim ModelExport = Viewer.ExportModelFiles(TempPath, "Model", ModelScope, False, IdMatchProperties)
                    AddFormContent(Content, "report/model.gltf", ModelExport.TextFilePath)
                    AddFormContent(Content, "report/model.binary", ModelExport.BinaryFilePath)
                End If

                ' This assignment changes the protocol setting for the whole process, not just
                ' this request.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

                Using Request = New HttpRequestMessage(HttpMethod.Post, TargetUrl)
                    Request.Headers.Add("Accept", "application/json")
                    Request.Content = Content
                    Using Client = New HttpClient()
                        Dim Response As HttpResponseMessage = Nothing
                        Try
                            Try
                                ' The call blocks on Result. Any send failure is rewrapped with a
                                ' message naming only the target host, and the original message
                                ' becomes the details.
                                Response = Client.SendAsync(Request).Result
                            Catch Ex As Exception
                                Throw New WebPublishingException($"The website could not be reached, check that you have access to '{New Uri(TargetUrl).Host}'.", Ex.Message)
                            End Try
                            If Response.IsSuccessStatusCode Then
                                Link = GetLink(Response)
                            Else
                                ' For an error status, the reason phrase becomes the message and
                                ' the response body becomes the details.
                                Throw New WebPublishingException(Response.ReasonPhrase, TryGetResponseString(Response))
                            End If
                        Finally
                            If Response IsNot Nothing Then
                                Response.Dispose()
                            End If
                        End Try
                    End Using
                End Using
            End Using
        Finally
            ' This also runs after a failure. If AlwaysDeleteTempFiles is False and the user
            ' answers No, the exported files stay in the temp folder.
            If Directory.Exists(TempPath) AndAlso (AlwaysDeleteTempFiles OrElse MessageBox.Show("Delete temporary files?", "DalbeTra", MessageBoxButtons.YesNo) = DialogResult.Yes) Then
                Directory.Delete(TempPath, True)
            End If
        End Try
        ' Link is assigned only on the success path; every other path throws before reaching here.
        Return Link
    End Function

    ''' <summary>
    ''' This throws instead of returning an empty value when the reply has no link field.
    ''' </summary>
    Private Shared Function GetLink(response As HttpResponseMessage)
        Dim Content = TryGetResponseString(response)
        If Content.Contains(LINK_MARKER) Then
            ' The link is read from the raw JSON text without a parser: take what follows "link":,
            ' cut at the next comma or closing brace, then drop the first and last character. For
            ' "link":"abc","id":1 this yields abc.
            Dim LinkPart = Content.Split({LINK_MARKER}, StringSplitOptions.None)(1).Split({","c, "}"c})(0)
            Return Mid(LinkPart, 2, LinkPart.Length - 2)
        Else
            Throw New WebPublishingException("Publication was successful but sharing link could not be found.")
        End If
    End Function

    Private Shared Function GetStreamContent(filePath As String) As StreamContent
        ' The stream is not closed here; it is owned by the returned StreamContent and closed when
        ' the form is disposed.
        Dim Fs As New FileStream(filePath, FileMode.Open, FileAccess.ReadWrite)
        Dim Result = New StreamContent(Fs)
        Result.Headers.Add("Content-Type", "multipart/form-data")
        Return Result
    End Function

    Private Shared Sub AddFormContent(Form As MultipartFormDataContent, name As String, filePath As String)
        ' The form part's file name is the bare file name, without the temporary folder path.
        Form.Add(GetStreamContent(filePath), name, Path.GetFileName(filePath))
    End Sub

    ''' <summary>
    ''' A read failure is turned into descriptive text so that building an error message does not
    ''' itself throw.
    ''' </summary>
    Private Shared Function TryGetResponseString(response As HttpResponseMessage)
        If response Is Nothing Then
            Return Nothing
        Else
            Try
                Return response.Content.ReadAsStringAsync().Result
            Catch Ex As Exception
                Return $"Failed to read response content: {Ex.Message}"
            End Try
        End If
    End Function

End Class

''' <summary>
''' The two-argument constructor stores the server's details as a plain inner exception, keeping the
''' top message short.
''' </summary>
Public Class WebPublishingException : Inherits Exception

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
