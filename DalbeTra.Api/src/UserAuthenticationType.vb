' None is -1, so LoginAndPassword is zero and the default; Basic and APIBinaryCredentials alias
' it.
Namespace DalbeTra.Api

    Public Enum UserAuthenticationType
        None = -1
        LoginAndPassword = 0
        KeyOrPassword = 1
        AccountAndPassword = 2
        Integrated = 3
        LoginMFA = 4
        Basic = LoginAndPassword
        APIBinaryCredentials = LoginAndPassword
    End Enum

End Namespace
