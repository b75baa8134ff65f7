Imports System.Net
Imports System.Threading

Namespace DalbeTra.Api.Gui
''' <summary>
''' Checks the update address for the latest version of the program and downloads and starts
''' its installer. The address answers with lines: the latest version, the installer's address,
''' the address of the page telling what is new, then the new features as text. Events are raised
''' on the thread that started the check or the download.
''' </summary>
Public Class VersionInfo

    Public Event VersionCheckStarted(sender As Object, e As EventArgs)
    Public Event VersionChecked(sender As Object, e As VersionCheckEventArgs)
    Public Event VersionCheckFailed(sender As Object, e As VersionCheckErrorEventArgs)
    Public Event DownloadStarted(sender As Object, e As DownloadEventArgs)
    Public Event DownloadCompleted(sender As Object, e As DownloadEventArgs)
    Public Event DownloadFailed(sender As Object, e As DownloadErrorEventArgs)

    Public Property UpdateUrl As String = WebInterface.UPDATE_URL
    Public ReadOnly Property UserVersion As Version = AppInfo.Version
    Public ReadOnly Property LatestVersion As Version
    Public ReadOnly Property DownloadUrl As String
    Public ReadOnly Property Whatsnewurl As String
    Public ReadOnly Property NewFeatures As String
    Public ReadOnly Property Downloaded As Boolean
    Public ReadOnly Property DownloadedFile As String

    ''' <summary>
    ''' Uptodate when the latest version is not above the user's; an update of the same major
    ''' version is compatible.
    ''' </summary>
    Public ReadOnly Property UserVersionStatus As VersionStatus
        Get
            If LatestVersion Is Nothing Then Return VersionStatus.Unknown
            If LatestVersion <= UserVersion Then Return VersionStatus.Uptodate
            If LatestVersion.Major = UserVersion.Major Then Return VersionStatus.CompatibleUpdate
            Return VersionStatus.NonCompatibleUpdate
        End Get
    End Property

    Private Shared Sub Post(context As SynchronizationContext, action As Action)
        If context Is Nothing Then action() Else context.Post(Sub(state) action(), Nothing)
    End Sub

    Public Sub StartCheckVersionInfo()
        Dim context = SynchronizationContext.Current
        RaiseEvent VersionCheckStarted(Me, EventArgs.Empty)
        Task.Run(Sub()
                     Try
                         Dim answer As String
                         Using client As New WebClient()
                             answer = client.DownloadString(String.Format("{0}?version={1}", UpdateUrl, UserVersion))
                         End Using
                         Dim lines = answer.Replace(vbCr, "").Split(ControlChars.Lf)
                         _LatestVersion = Version.Parse(lines(0).Trim())
                         _DownloadUrl = If(lines.Length > 1, lines(1).Trim(), "")
                         _Whatsnewurl = If(lines.Length > 2, lines(2).Trim(), "")
                         _NewFeatures = String.Join(vbCrLf, lines.Skip(3))
                         Post(context, Sub() RaiseEvent VersionChecked(Me, New VersionCheckEventArgs()))
                     Catch ex As Exception
                         Post(context, Sub() RaiseEvent VersionCheckFailed(Me, New VersionCheckErrorEventArgs(ex)))
                     End Try
                 End Sub)
    End Sub

    ''' <summary>
    ''' Downloads the installer into the folder, the temporary folder when none is given.
    ''' </summary>
    Public Sub StartDownload(folder As String)
        Dim context = SynchronizationContext.Current
        _Downloaded = False
        RaiseEvent DownloadStarted(Me, New DownloadEventArgs())
        Task.Run(Sub()
                     Try
                         Dim target = IO.Path.Combine(If(folder, IO.Path.GetTempPath()), IO.Path.GetFileName(New Uri(DownloadUrl).LocalPath))
                         Using client As New WebClient()
                             client.DownloadFile(DownloadUrl, target)
                         End Using
                         _DownloadedFile = target
                         _Downloaded = True
                         Post(context, Sub() RaiseEvent DownloadCompleted(Me, New DownloadEventArgs()))
                     Catch ex As Exception
                         Post(context, Sub() RaiseEvent DownloadFailed(Me, New DownloadErrorEventArgs(ex)))
                     End Try
                 End Sub)
    End Sub

    ''' <summary>
    ''' Starts the downloaded installer, now or as the program closes.
    ''' </summary>
    Public Sub Install(onExit As Boolean)
        If Not Downloaded Then Throw New InvalidOperationException("The new version is not downloaded.")
        Process.Start(DownloadedFile)
    End Sub

End Class
End Namespace
