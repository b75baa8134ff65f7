' Keeps one process-wide cache of encrypted credential strings keyed by data source id, loaded
' from and saved to the SOURCE_CREDENTIALS setting. AuthenticateSource first applies any cached
' credentials to the source. Only if the source still needs authentication does it raise
' SourceAuthenticationRequired, so that a handler can supply new credentials. Credentials the
' handler reports as authenticated are cached and, when the remember setting is on, persisted. The
' module at the end tells which UserAuthenticationType values need a password or a login.
Imports System.Runtime.CompilerServices
Imports System.Security.Authentication
Namespace DalbeTra.Api
Public NotInheritable Class SourceAuthenticator
    Private Shared _Authenticator As SourceAuthenticator
    Private Sub New()

    End Sub
    ''' <summary>
    ''' The instance is created on first access, which is also when the stored credentials are read.
    ''' </summary>
    Public Shared ReadOnly Property Authenticator As SourceAuthenticator
        Get
            If _Authenticator Is Nothing Then
                _Authenticator = New SourceAuthenticator()
                _Authenticator.Load()
            End If
            Return _Authenticator
        End Get
    End Property

    Public Event SourceAuthenticationRequired(sender As Object, e As SourceAuthenticationEventArgs)

    Private _Credentials As New Dictionary(Of Guid, String)
    Private Const MINOR_DELIMITOR As String = ","
    Private Const MAJOR_DELIMITOR As String = ";"
    Public Sub AuthenticateSource(Source As SensDataSource)
        ' On va charger les credentials correspondant depuis le cache local
        If HasCredentials(Source) Then
            Source.LoadCredentialsFromEncryptedString(_Credentials(Source.SourceId))
        End If

        ' la source est elle déjà authentifiée ?
        If Source.AuthenticationRequired Then
            Dim evt As New SourceAuthenticationEventArgs(Source)
            RaiseEvent SourceAuthenticationRequired(Me, evt)
            ' After the event, a source that still requires authentication causes an exception. A
            ' source that was authenticated without the handler setting Authenticated returns
            ' here, without caching or saving its credentials.
            If Source.AuthenticationRequired Then Throw New Exception("Authentication failed: login, password, API key etc. may be invalid or missing.")
            If Not evt.Authenticated Then Return

            CacheCredential(Source)
            If My.Settings.SOURCE_CREDENTIALS_SAVE Then Save()
        End If
    End Sub
    ''' <summary>
    ''' Replaces an existing entry for the same SourceId, or adds one otherwise.
    ''' </summary>
    Private Sub CacheCredential(Source As SensDataSource)
        If HasCredentials(Source) Then
            _Credentials(Source.SourceId) = Source.EncryptedCredentials
        Else
            _Credentials.Add(Source.SourceId, Source.EncryptedCredentials)
        End If
    End Sub
    Public Function HasCredentials()
        Return _Credentials.Count > 0
    End Function
    Public Function HasCredentials(Source As SensDataSource) As Boolean
        Return _Credentials.ContainsKey(Source.SourceId)
    End Function
    Private Sub Load()
        _Credentials.Clear()
        ' Example: "id1,abc;id2,def" yields two entries. A part that does not split into exactly
        ' two pieces, or whose first piece is not a Guid, is skipped, and a repeated Guid makes
        ' Dictionary.Add throw.
        Dim srcCred As String = My.Settings.SOURCE_CREDENTIALS      ' Format = {SourceId},[CREDENTIAL_STRING];{SourceId},[CREDENTIAL_STRING]
        Dim SourcesCred() As String = srcCred.Split(MAJOR_DELIMITOR)
        For Each SourceCred As String In SourcesCred
            Dim tab() As String = SourceCred.Split(MINOR_DELIMITOR)
            If tab.Length = 2 Then
                Dim srcId As Guid
                If Guid.TryParse(tab(0), srcId) Then
                    _Credentials.Add(srcId, tab(1))
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds the same id,credential;id,credential format from the cache, so that Load can read
    ''' it back.
    ''' </summary>
    Private Sub Save()
        Dim c As String = ""
        For Each kvp In _Credentials
            If c <> "" Then c += MAJOR_DELIMITOR
            c += String.Join(MINOR_DELIMITOR, {kvp.Key.ToString, kvp.Value})
        Next
        My.Settings.SOURCE_CREDENTIALS = c
        My.Settings.Save()
    End Sub
    ''' <summary>
    ''' Persists the empty list whatever the remember setting is.
    ''' </summary>
    Public Sub ClearCredentials()
        _Credentials.Clear()
        My.Settings.SOURCE_CREDENTIALS = ""
        My.Settings.Save()
    End Sub
    ''' <summary>
    ''' Saves even when nothing was removed, when the remember setting is on.
    ''' </summary>
    Public Sub ClearCredentials(Source As SensDataSource)
        If HasCredentials(Source) Then _Credentials.Remove(Source.SourceId)
        If My.Settings.SOURCE_CREDENTIALS_SAVE Then Save()
    End Sub
End Class

''' <summary>
''' KeyOrPassword, LoginAndPassword and AccountAndPassword need a password; LoginAndPassword and
''' LoginMFA need a login; any other value needs neither.
''' </summary>
Public Module UserAuthenticationTypeExtensions
    <Extension>
    Public Function PasswordRequired(Type As UserAuthenticationType) As Boolean
        Select Case Type
            Case UserAuthenticationType.KeyOrPassword : Return True
            Case UserAuthenticationType.LoginAndPassword : Return True
            Case UserAuthenticationType.AccountAndPassword : Return True
        End Select
        Return False
    End Function

    <Extension>
    Public Function LoginRequired(Type As UserAuthenticationType) As Boolean
        Select Case Type
            Case UserAuthenticationType.LoginAndPassword : Return True
            Case UserAuthenticationType.LoginMFA : Return True
        End Select
        Return False
    End Function

End Module

End Namespace
