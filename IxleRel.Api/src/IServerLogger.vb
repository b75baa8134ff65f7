''' <summary>
''' Writes service log messages to the Windows event log through a small logger interface.
''' WindowsEventServerLogger puts the client's IP and user in front of each message, maps the
''' message level to an event log entry type, and writes the entry under the configured service
''' name.
''' </summary>
Public Interface IServerLogger
    Sub LogMessage(message As String, type As LogMessageType)
End Interface

Public Enum LogMessageType
    Information
    Warning
    [Error]
End Enum

Public Class WindowsEventServerLogger
    Implements IServerLogger

    Public ReadOnly ServiceName As String

    Public Sub New(ServiceName As String)
        Me.ServiceName = ServiceName
    End Sub

    Public Sub LogMessage(message As String, type As LogMessageType) Implements IServerLogger.LogMessage
        ' The entry text takes the form "ip|user|message".
        WriteEventLogMessage(String.Format("{0}|{1}|{2}", Server.GetClientIP(), Server.GetClientUser(), message), type)
    End Sub

    Private Sub WriteEventLogMessage(message As String, type As LogMessageType)
        Dim msg_type As EventLogEntryType

        Select Case type
            Case LogMessageType.Information
                msg_type = EventLogEntryType.Information

            Case LogMessageType.Warning
                msg_type = EventLogEntryType.Warning

            Case LogMessageType.Error
                msg_type = EventLogEntryType.Error
        End Select

        ' ServiceName is passed as the event source name.
        EventLog.WriteEntry(ServiceName, message, msg_type)
    End Sub
End Class
