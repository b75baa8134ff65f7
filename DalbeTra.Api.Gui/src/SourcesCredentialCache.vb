' Keeps each data source's encrypted credentials in memory, keyed by its SourceId. A source that
' is already cached can then be authenticated by loading its stored string back, without asking
' for credentials again. The whole cache can be flattened into one string and rebuilt from it, in
' the form id,credentials;id,credentials.
Imports System.Collections.Generic

Namespace DalbeTra.Api.Gui

    ''' <summary>
    ''' Bufferize the connected data source credentials to avoid asking the user for credentials multiple times
    ''' </summary>
    ''' <remarks></remarks>
    Public NotInheritable Class SourcesCredentialCache

        Private _Credentials As New Dictionary(Of Guid, String)

        Private Const MINOR_DELIMITOR As String = ","
        Private Const MAJOR_DELIMITOR As String = ";"

        Public Function HasCacheCredentials(ByVal Source As SensDataSource) As Boolean
            Return _Credentials.ContainsKey(Source.SourceId)
        End Function

        ''' <summary>
        ''' Returns False and leaves the source untouched when nothing is cached for its id.
        ''' </summary>
        Public Function AuthenticateSource(ByVal Source As SensDataSource) As Boolean
            If HasCacheCredentials(Source) Then
                Source.LoadCredentialsFromEncryptedString(_Credentials(Source.SourceId))
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Adds a new entry or replaces the stored string, so each SourceId has at most one entry.
        ''' </summary>
        Public Sub CacheSourceCredential(ByVal Source As SensDataSource)
            If HasCacheCredentials(Source) Then
                _Credentials(Source.SourceId) = Source.EncryptedCredentials
            Else
                _Credentials.Add(Source.SourceId, Source.EncryptedCredentials)
            End If
        End Sub

        ''' <summary>
        ''' For example, two entries holding "a" and "b" give "id1,a;id2,b", and an empty cache
        ''' gives an empty string.
        ''' </summary>
        Public Function ToProtectedString() As String
            Dim SecuredString = ""

            For Each Pair In _Credentials
                If SecuredString <> "" Then SecuredString &= MAJOR_DELIMITOR
                SecuredString &= String.Join(MINOR_DELIMITOR, Pair.Key.ToString, Pair.Value)
            Next

            Return SecuredString
        End Function

        ''' <summary>
        ''' Replaces the whole cache. A piece is skipped when it does not split into exactly two
        ''' parts, as with empty input or a credential containing a comma, or when its first part is
        ''' not a GUID. A repeated id makes Add throw, leaving only the entries read before it.
        ''' </summary>
        Public Sub FromProtectedString(ByVal SecuredString As String)
            _Credentials.Clear()

            Dim Majors = SecuredString.Split(MAJOR_DELIMITOR)

            For Each Major In Majors
                Dim Minors = Major.Split(MINOR_DELIMITOR)
                If Minors.Length = 2 Then
                    Dim Guid As Guid
                    If Guid.TryParse(Minors(0), Guid) Then
                        _Credentials.Add(Guid, Minors(1))
                    End If
                End If
            Next
        End Sub


    End Class

End Namespace
