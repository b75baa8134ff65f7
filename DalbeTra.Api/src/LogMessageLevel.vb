' Four severities rising from Information at 1 to FatalError at 4.
Namespace DalbeTra.Api

    Public Enum LogMessageLevel
        Information = 1
        Warning = 2
        [Error] = 3
        FatalError = 4
    End Enum

End Namespace
