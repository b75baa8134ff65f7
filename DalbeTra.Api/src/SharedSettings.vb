' Holds string settings backed by a text file of key=value lines, loaded on first access through
' Settings. Reads go through the default Item property to Getter, and writes go to Setter. A write
' that changes a value saves the whole file at once when AutoSave is on, or otherwise sets IsDirty
' until SaveSettings is called. File failures surface as ArgumentException with a message naming
' the path, and the original exception is not kept.
Imports System.IO
Imports IxleRel.Api

Namespace DalbeTra.Api
Public Class SharedSettings

    Private _IsDirty As Boolean
    ''' <summary>
    ''' Stays Nothing until LoadSettings completes.
    ''' </summary>
    Private __Settings As Dictionary(Of String, String)

    Public Sub New(FilePath As String)
        AutoSave = True
        _IsDirty = False
        _SettingsFilePath = FilePath
    End Sub

    Public ReadOnly Property SettingsFilePath As String

    Public Property AutoSave As Boolean

    Public ReadOnly Property IsDirty As Boolean
        Get
            Return _IsDirty
        End Get
    End Property

    Private ReadOnly Property Settings As Dictionary(Of String, String)
        Get
            If __Settings Is Nothing Then LoadSettings()
            Return __Settings
        End Get
    End Property

    Private Sub LoadSettings()
        ' The dictionary is assigned only after the file has been read, so a load that throws leaves
        ' it unset and later reads retry.
        Dim loaded As New Dictionary(Of String, String)()
        If String.IsNullOrEmpty(SettingsFilePath) Then Throw New ArgumentException("The settings file path cannot be empty")

        Dim lines As String()
        Dim dir As String

        ' A missing file is created empty, along with its directory, so the first read and later
        ' saves have a file to work on.
        If Not File.Exists(SettingsFilePath) Then
            dir = Path.GetDirectoryName(SettingsFilePath)
            Try
                Directory.CreateDirectory(dir)
                File.Create(SettingsFilePath).Close()
            Catch ex As Exception
                Throw New ArgumentException(String.Format("{0} could not create or modify '{1}'.{2}", "DalbeTra", SettingsFilePath, Constants.mnl(2)) & "To ensure your licence configuration can be saved in the future, your Windows user must be granted read & modify access to this file.")
            End Try
        End If

        Try
            lines = File.ReadAllLines(SettingsFilePath)
        Catch ex As Exception
            Throw New ArgumentException(String.Format("{0} could not read '{1}'.{2}", "DalbeTra", SettingsFilePath, Constants.mnl(2)) & "To ensure your licence configuration can be restored in the future, your Windows user must be granted read & modify access to this file.")
        End Try

        For Each line As String In lines
            Try
                ' The key is the text before the first '=' and the value is everything after it.
                ' For example, a=b=c gives key a and value b=c.
                Dim key As String = line.Split("="c)(0)
                ' A line with no '=' makes Substring run past the end, and a repeated key makes
                ' Add throw. Both are skipped, so the first occurrence of a key wins.
                loaded.Add(key, line.Substring(key.Length + 1))
            Catch ex As Exception
            End Try
        Next

        __Settings = loaded
        _IsDirty = False
    End Sub

    Public Sub SaveSettings()
        Try
            ' The file is rewritten in full from the dictionary, in its enumeration order.
            File.WriteAllLines(SettingsFilePath, Settings.Select(Function(kvp) String.Format("{0}={1}", kvp.Key, kvp.Value)))
            _IsDirty = False
        Catch ex As Exception
            Throw New ArgumentException(String.Format("{0} could not create or modify '{1}'.{2}", "DalbeTra", SettingsFilePath, Constants.mnl(2)) & "To ensure your licence configuration can be saved in the future, your Windows user must be granted modify access to this file.")
        End Try
    End Sub

    ''' <summary>
    ''' The optional defaultValue lets a read also seed a missing key, as Getter shows.
    ''' </summary>
    Default Public Property Item(Name As String, Optional defaultValue As String = Nothing) As String
        Get
            Return Getter(Name, defaultValue)
        End Get
        Set(value As String)
            Setter(Name, value)
        End Set
    End Property

    Private Sub Setter(Name As String, value As String)
        If Not Settings.ContainsKey(Name) Then
            Settings.Add(Name, value)
        Else
            ' Writing an unchanged value neither saves nor marks the settings dirty.
            If Settings(Name) = value Then Return
            Settings(Name) = value
        End If

        If AutoSave Then
            SaveSettings()
        Else
            _IsDirty = True
        End If
    End Sub

    Private Function Getter(Name As String, Optional DefaultValue As String = Nothing) As String
        If Settings.ContainsKey(Name) Then
            Return Settings(Name)
        ElseIf Not String.IsNullOrEmpty(DefaultValue) Then
            Setter(Name, DefaultValue)
            Return DefaultValue
        Else
            Return Nothing
        End If
    End Function

End Class

End Namespace
