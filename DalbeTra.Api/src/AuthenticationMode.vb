' Immutable record of one authentication option: its id, display name, UserAuthenticationType, and
' the labels for the login and password fields, which default to "Login" and "Password".
Namespace DalbeTra.Api
Public Class AuthenticationMode

    Public Sub New(Id As Integer, Name As String, Type As UserAuthenticationType, Optional LoginName As String = "Login", Optional PasswordName As String = "Password")
        Me.Id = Id
        Me.Name = Name
        Me.Type = Type
        Me.LoginName = LoginName
        Me.PasswordName = PasswordName

    End Sub
    Public ReadOnly Property Id As Integer
    Public ReadOnly Property Name As String
    Public ReadOnly Property Type As UserAuthenticationType
    Public ReadOnly Property LoginName As String
    Public ReadOnly Property PasswordName As String

    ''' <summary>
    ''' Id 3 with Name "Key" yields "3:Key (" followed by the Type's enum name and ")".
    ''' </summary>
    Public Overrides Function ToString() As String
        Return String.Format("{0}:{1} ({2})", Id, Name, Type.ToString)
    End Function

End Class


End Namespace
