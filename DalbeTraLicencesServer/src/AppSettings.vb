Imports System.IO

''' <summary>
''' The server's settings: the service reads them when it starts and the configuration assistant writes them.
''' They are kept as KEY=value lines in settings.ini, beside the executable.
''' </summary>
Public Module AppSettings

    Public Const SETTINGS_FILE As String = "settings.ini"

    Public Function GetSettingsPath() As String
        Return Path.Combine(Path.GetDirectoryName(GetType(AppSettings).Assembly.Location), SETTINGS_FILE)
    End Function

    ''' <summary>
    ''' Returns Nothing when the file or the key is missing.
    ''' </summary>
    Public Function GetSettingValue(key As String) As String
        If Not File.Exists(GetSettingsPath()) Then Return Nothing
        For Each line As String In File.ReadAllLines(GetSettingsPath())
            Dim i As Integer = line.IndexOf("="c)
            If i > 0 AndAlso line.Substring(0, i).Trim() = key Then Return line.Substring(i + 1).Trim()
        Next
        Return Nothing
    End Function

    Public Sub SetSettingValue(key As String, value As String)
        Dim lines As New List(Of String)
        If File.Exists(GetSettingsPath()) Then lines.AddRange(File.ReadAllLines(GetSettingsPath()))
        Dim i As Integer = lines.FindIndex(Function(l) l.Split("="c)(0).Trim() = key)
        If i < 0 Then lines.Add(key & "=" & value) Else lines(i) = key & "=" & value
        File.WriteAllLines(GetSettingsPath(), lines)
    End Sub

End Module
