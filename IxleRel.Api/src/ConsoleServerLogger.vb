''' <summary>
''' Writes each log entry to the console as one pipe-separated line of time, level, client IP,
''' client user and message, yellow for warnings, red for errors, gray otherwise.
''' </summary>
Public Class ConsoleServerLogger
    Implements IServerLogger

    Public Sub LogMessage(message As String, type As LogMessageType) Implements IServerLogger.LogMessage
        WriteConsoleLevelMessageLine(String.Format("{0}|{1}|{2}|{3}|{4}", Now, type.ToString(), Server.GetClientIP(), Server.GetClientUser(), message), type)
    End Sub

#Region "Console logging helper methods"

    Private Sub WriteConsoleLevelMessageLine(message As String, type As LogMessageType)
        Select Case type
            Case LogMessageType.Warning
                Console.ForegroundColor = System.ConsoleColor.Yellow
            Case LogMessageType.Error
                Console.ForegroundColor = System.ConsoleColor.Red
            Case Else
                Console.ForegroundColor = System.ConsoleColor.Gray
        End Select
        Console.WriteLine(message)
        ' Resets to gray so later console output does not keep a warning or error colour.
        Console.ForegroundColor = System.ConsoleColor.Gray
    End Sub

#End Region
End Class
