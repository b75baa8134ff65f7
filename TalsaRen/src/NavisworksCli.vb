' Launches the Navisworks Roamer viewer with this add-in's plugin and defines the commands that
' plugin can run inside the viewer. ExecuteCommands turns the file-open and no-GUI commands into
' native viewer switches and passes every other argument after the plugin switch. It finds the
' executable through GetRoamer's registry lookup and relays the child's output into the CLI log
' until the child exits. GetViewerCommands declares the commands, and CommandSave and
' CommandSaveView act on the active document of the running viewer. The launcher code and those
' handlers share only the command-name constants.
Imports System.IO
Imports DalbeTra.Api
Imports DalbeTra.Api.Automation
Imports DalbeTra.Api.Gui
Imports Autodesk.Navisworks.Api
Public Class NavisworksCli
    ''' <summary>
    ''' Native viewer switch that ExecuteCommands puts in front of the plugin switch when the
    ''' command line contains CMD_NOGUI.
    ''' </summary>
    Private Const PLUGIN_CALL_NOGUI = "-NoGui"
    ''' <summary>
    ''' 0. The path where to load the file.
    ''' </summary>
    Private Const PLUGIN_CALL_FILEOPEN = "-OpenFile ""{0}"""
    ''' <summary>
    ''' Same {0} path placeholder as PLUGIN_CALL_FILEOPEN; used instead of it when the -append
    ''' switch follows the file path.
    ''' </summary>
    Private Const PLUGIN_CALL_FILEAPPEND = "-AppendFile ""{0}"""

    ''' <summary>
    ''' Subtracted from the two-digit year suffix in GetRoamer to get the registry version key, e.g.
    ''' 20 - 3 = 17 gives "17.0".
    ''' </summary>
    Private Const NAVIS_VERSION_YEAR_OFFSET As Integer = 3

    ''' <summary>
    ''' GetRoamer appends the product name, an optional " x64", the version and
    ''' NAVIS_NAVIS_KEY_LOCATION to this key; the "Path" value under that key is read.
    ''' </summary>
    Private Const NAVIS_NAVIS_KEY_ROOT As String = "HKEY_LOCAL_MACHINE\SOFTWARE\Autodesk\Navisworks"
    Private Const NAVIS_NAVIS_KEY_LOCATION As String = "Location"

    ''' <summary>
    ''' ExecuteCommands consumes this command and its path (plus CMD_OPENFILE_APPEND if it comes
    ''' right after the path) before the viewer starts.
    ''' </summary>
    Public Const CMD_OPENFILE As String = "--nw-file"
    Public Const CMD_OPENFILE_APPEND As String = "-append"

    Public Const CMD_NOGUI As String = "--nw-nogui"

    ''' <summary>
    ''' The save commands are not rewritten by ExecuteCommands; they reach the plugin through the
    ''' forwarded argument tail.
    ''' </summary>
    Public Const CMD_SAVE_VIEW = "--nw-save-view"
    Public Const CMD_SAVE_VIEW_FOLDER As String = "-folder"
    Public Const CMD_SAVE_VIEW_NAME As String = "-name"

    Public Const CMD_SAVE = "--nw-save"
    Public Const CMD_SAVE_PATH As String = "-path"


    ''' <summary>
    ''' Only the first occurrence of each rewritten command is handled. CMD_NOGUI is removed first,
    ''' so OpenFileIndex is looked up in the shortened array. For Args {"--nw-nogui", "--nw-file",
    ''' "a.nwd", "--nw-save"} the arguments become -OpenFile "a.nwd" -NoGui -ExecuteAddinPlugin
    ''' "&lt;id&gt;" "----nw-save".
    ''' </summary>
    Public Shared Sub ExecuteCommands(ByVal viewerName As String, ByVal Args As String())
        Dim AddinArguments As String = String.Format("-ExecuteAddinPlugin ""{0}""", DalbeTraNWAddin.PLUGIN_ID)
        Dim NoGuiIndex As Integer = Args.IndexOf(CMD_NOGUI)
        If NoGuiIndex >= 0 Then
            AddinArguments = String.Format("{0} {1}", PLUGIN_CALL_NOGUI, AddinArguments)
            Dim Pars As List(Of String) = Args.ToList()
            Pars.RemoveAt(NoGuiIndex)
            Args = Pars.ToArray()
            CLI.Log(String.Format("Command {0} mutated into native Navisworks switch", CMD_NOGUI), LogSeverity.Verbose)
        End If

        Dim OpenFileIndex = Args.IndexOf(CMD_OPENFILE)
        ' If --nw-file is the last argument, it has no path and is left in Args, so it is
        ' forwarded to the plugin unchanged apart from quoting.
        If OpenFileIndex >= 0 Then
            If Args.Length > OpenFileIndex + 1 Then
                Dim OpenFilePath As String = Args(OpenFileIndex + 1)
                ' Append is only recognized when -append directly follows the path; elsewhere it
                ' is forwarded like any other argument.
                Dim Append As Boolean = Args.Length > OpenFileIndex + 2 AndAlso Args(OpenFileIndex + 2) = CMD_OPENFILE_APPEND
                If Append Then
                    AddinArguments = String.Format("{0} {1}", String.Format(PLUGIN_CALL_FILEAPPEND, OpenFilePath), AddinArguments)
                Else
                    AddinArguments = String.Format("{0} {1}", String.Format(PLUGIN_CALL_FILEOPEN, OpenFilePath), AddinArguments)
                End If
                Dim Pars As List(Of String) = Args.ToList()
                Pars.RemoveRange(OpenFileIndex, CInt(IIf(Append, 3, 2)))
                Args = Pars.ToArray()
                CLI.Log(String.Format("Command {0} mutated into native Navisworks switch", CMD_OPENFILE), LogSeverity.Verbose)
            End If
        End If

        Dim addinArgumentsTail As String = ""
        If Not Args.IsNullOrEmpty() Then
            ' Each remaining argument goes through NavisworksSafeArg and is wrapped in its own
            ' quotes: joining with a quote-space-quote separator and then quoting the whole string
            ' gives "a" "b" "c".
            Dim MutatedArguments As String = String.Join(""" """, Args.Select(AddressOf NavisworksSafeArg))
            addinArgumentsTail = String.Format(" ""{0}""", MutatedArguments)
        End If

        Dim addinProcess As New System.Diagnostics.Process()
        AddHandler addinProcess.ErrorDataReceived, AddressOf LogError
        AddHandler addinProcess.OutputDataReceived, AddressOf LogOutput
        AddHandler addinProcess.Exited, AddressOf Exited
        addinProcess.StartInfo.FileName = GetRoamer(viewerName)
        addinProcess.StartInfo.Arguments = AddinArguments & addinArgumentsTail
        addinProcess.StartInfo.UseShellExecute = False
        addinProcess.StartInfo.RedirectStandardError = True
        addinProcess.StartInfo.RedirectStandardOutput = True
        addinProcess.EnableRaisingEvents = True
        addinProcess.Start()
        addinProcess.BeginErrorReadLine()
        addinProcess.BeginOutputReadLine()
        ' Blocks until the viewer closes. When asynchronous reads are used, the parameterless
        ' WaitForExit also waits for the redirected streams to finish, so every output line is
        ' logged before Dispose.
        addinProcess.WaitForExit()
        addinProcess.Dispose()
    End Sub

    Public Shared Function CheckViewerEnabled(ByVal ViewerName As String) As Boolean
        Return File.Exists(GetRoamer(ViewerName))
    End Function

    ''' <summary>
    ''' ViewerName must contain at least three space-separated words, or indexing throws. The third
    ''' word must end in two digits, or Integer.Parse throws. For "Navisworks Manage 2020", product
    ''' "Manage" and "20" - 3 = 17 give the key ...\Navisworks Manage x64\17.0\Location. If that key
    ''' yields nothing, the key without " x64" is tried.
    ''' </summary>
    Public Shared Function GetRoamer(ByVal ViewerName As String) As String
        Dim splitViewerName As String() = ViewerName.Split(New Char() {" "c})
        Dim ViewerProduct As String = splitViewerName(1)
        Dim YearSuffix As String = Right(splitViewerName(2), 2)
        Dim VersionCode As String = String.Format("{0:#.0}", Integer.Parse(YearSuffix) - NAVIS_VERSION_YEAR_OFFSET)
        Dim result As String = GetNavisworksVersionPath(String.Format("{0} {1} x64\{2}\{3}", NAVIS_NAVIS_KEY_ROOT, ViewerProduct, VersionCode, NAVIS_NAVIS_KEY_LOCATION))
        If Not String.IsNullOrEmpty(result) Then
            Return result
        End If
        Return GetNavisworksVersionPath(String.Format("{0} {1}\{2}\{3}", NAVIS_NAVIS_KEY_ROOT, ViewerProduct, VersionCode, NAVIS_NAVIS_KEY_LOCATION))
    End Function

    ''' <summary>
    ''' Registry.GetValue returns Nothing both when the key is missing and when it has no "Path"
    ''' value. Either case gives Nothing here, and CheckViewerEnabled then reports False because
    ''' File.Exists(Nothing) is False.
    ''' </summary>
    Private Shared Function GetNavisworksVersionPath(ByVal key As String) As String
        Dim navisworksPath As String = CStr(My.Computer.Registry.GetValue(key, "Path", Nothing))
        If String.IsNullOrEmpty(navisworksPath) Then
            Return Nothing
        Else
            Return IO.Path.Combine(navisworksPath, "Roamer.exe")
        End If
    End Function

    ''' <summary>
    ''' Handles lines redirected from the viewer's standard error.
    ''' </summary>
    Private Shared Sub LogError(ByVal sender As Object, ByVal e As System.Diagnostics.DataReceivedEventArgs)
        Dim Data As String = e.Data
        ' A null line marks the end of the stream and is not reported.
        If Data Is Nothing Then
            Return
        End If
        ' Empty error lines are still reported, as "Unknown Error".
        If String.IsNullOrEmpty(Data) Then
            Data = "Unknown Error"
        End If
        CLI.Log(Data, LogSeverity.Error)
    End Sub
    ''' <summary>
    ''' Lines shaped "prefix|Severity|message" are logged at the parsed severity, matched
    ''' case-insensitively; numeric severities are also accepted by Enum.TryParse. Later pipes are
    ''' kept, so "t|warning|a|b" logs "a|b" as a warning. Any other line, including the null line
    ''' that ends the stream, goes to Console.WriteLine as is.
    ''' </summary>
    Private Shared Sub LogOutput(ByVal sender As Object, ByVal e As System.Diagnostics.DataReceivedEventArgs)
        Dim Data As String = e.Data
        If Not String.IsNullOrEmpty(Data) AndAlso Data.Contains("|") Then
            Dim DataSplit() As String = Data.Split("|"c)
            Dim LogLevel As LogSeverity
            If DataSplit.Count > 2 AndAlso System.Enum.TryParse(Of LogSeverity)(DataSplit(1).Trim(), True, LogLevel) Then
                Data = String.Join("|", DataSplit.Skip(2))
                CLI.Log(Data, LogLevel)
                Return
            End If
        End If
        System.Console.WriteLine(Data)
    End Sub
    ''' <summary>
    ''' Detaches both data handlers from the exiting process and logs its exit code.
    ''' </summary>
    Private Shared Sub Exited(ByVal sender As Object, ByVal e As EventArgs)
        Dim Process As System.Diagnostics.Process = CType(sender, System.Diagnostics.Process)
        RemoveHandler Process.ErrorDataReceived, AddressOf LogError
        RemoveHandler Process.OutputDataReceived, AddressOf LogOutput
        CLI.Log(String.Format("Viewer exited with code {0}", Process.ExitCode), LogSeverity.Info)
    End Sub
    ''' <summary>
    ''' Doubles embedded quotes so that the argument stays inside the quotes ExecuteCommands adds,
    ''' and prefixes "--", e.g. say "hi" becomes --say ""hi"".
    ''' </summary>
    Private Shared Function NavisworksSafeArg(ByVal arg As String) As String
        Return String.Format("--{0}", arg.Replace("""", """"""))
    End Function

    ''' <summary>
    ''' Declares the commands this plugin recognizes; each entry pairs a command name and its
    ''' switches with the handler that runs it.
    ''' </summary>
    Public Shared Function GetViewerCommands() As Automation.Command()
        Return {
            New Automation.Command(CMD_OPENFILE,
                                   AddressOf CommandOpenFile,
                                   Nothing,
                                   "Navisworks",
                                   "Opens the specified file in navisworks",
                                   "File Path",
                                   Nothing,
                                   CommandValueValidation.Required,
                                   {
                                       New CommandSwitch(CMD_OPENFILE_APPEND, "Append the file to existing files", CommandValueValidation.None, True)
                                   },
                                   False),
            New Automation.Command(CMD_NOGUI,
                                   AddressOf CommandNoGui,
                                   Nothing,
                                   "Navisworks",
                                   "Starts Navisworks without a UI, required to run headless scheduled tasks",
                                   "Value",
                                   Nothing,
                                   CommandValueValidation.None,
                                   Nothing,
                                   False),
            New Automation.Command(CMD_SAVE,
                                   AddressOf CommandSave,
                                   Nothing,
                                   "Navisworks",
                                   "Save the model",
                                   "Value",
                                   Nothing,
                                   CommandValueValidation.None,
                                   {
                                       New CommandSwitch(CMD_SAVE_PATH, "The file path to save the model to, required for new models/assemblies", CommandValueValidation.Required, True)
                                   },
                                   False),
            New Automation.Command(CMD_SAVE_VIEW,
                                   AddressOf CommandSaveView,
                                   Nothing,
                                   "Navisworks",
                                   "Save the current viewpoint",
                                   "Value",
                                   Nothing,
                                   CommandValueValidation.None,
                                   {
                                       New CommandSwitch(CMD_SAVE_VIEW_FOLDER, "The folder to save the model to in the viewpoint tree, save at the root if omited", CommandValueValidation.Required, True),
                                       New CommandSwitch(CMD_SAVE_VIEW_NAME, "The name of the viewpoint in the tree, save as dated viewpoint if omited", CommandValueValidation.Required, True)
                                   },
                                   False)
            }
    End Function

    ''' <summary>
    ''' Empty body: ExecuteCommands turns this command into the native -OpenFile or -AppendFile
    ''' switch before the viewer starts.
    ''' </summary>
    Public Shared Sub CommandOpenFile(ByVal cmd As ParsedCommand, ByVal context As DalbeTraController)

    End Sub
    ''' <summary>
    ''' Empty body: ExecuteCommands turns this command into the native -NoGui switch before the
    ''' viewer starts.
    ''' </summary>
    Public Shared Sub CommandNoGui(ByVal cmd As ParsedCommand, ByVal context As DalbeTraController)

    End Sub
    ''' <summary>
    ''' Saves a copy of the current viewpoint under the folder path given by -folder, creating any
    ''' folders that do not yet exist. Without -name, the viewpoint is named from the current time
    ''' down to ten-thousandths of a second.
    ''' </summary>
    Public Shared Sub CommandSaveView(ByVal cmd As ParsedCommand, ByVal context As DalbeTraController)
        Dim viewName As String = cmd.GetArgValue(CMD_SAVE_VIEW_NAME, $"Auto Viewpoint - {Now:yyMMdd HHmmss.ffff}")
        viewName = SystemCommands.ResolvedName(viewName, Nothing)
        Dim folder As String = cmd.GetArgValue(CMD_SAVE_VIEW_FOLDER, Nothing)
        folder = SystemCommands.ResolvedName(folder, Nothing)

        Dim savedViewPoint As New SavedViewpoint(Autodesk.Navisworks.Api.Application.ActiveDocument.CurrentViewpoint.CreateCopy())
        savedViewPoint.DisplayName = viewName


        If Not String.IsNullOrEmpty(folder) Then
            ' Backslash-separated, with empty segments dropped, so "A\\B\" gives ["A", "B"]; a
            ' folder made only of backslashes gives an empty list and saves at the root.
            Dim folderParts As List(Of String) = folder.Split(New String() {"\"}, StringSplitOptions.RemoveEmptyEntries).ToList()
            ' GetLeafFolder removes the names it finds from folderParts, so afterwards the list
            ' holds only the folders still to be created. Example: "A\B\C" with A\B present
            ' returns B and leaves ["C"].
            Dim leaf As FolderItem = GetLeafFolder(folderParts)
            ' Builds the missing folders as a new chain with the viewpoint in the deepest one,
            ' then inserts the chain's top folder under the deepest existing folder.
            If folderParts.Count > 0 Then
                Dim root As New FolderItem With {.DisplayName = folderParts(0)}
                Dim current As FolderItem = root
                For i As Integer = 1 To folderParts.Count - 1
                    Dim folderItem As New FolderItem With {.DisplayName = folderParts(i)}
                    Call current.Children.Add(folderItem)
                    current = folderItem
                Next
                Call current.Children.Add(savedViewPoint)
                Call Autodesk.Navisworks.Api.Application.ActiveDocument.SavedViewpoints.AddCopy(leaf, root)
            Else
                Call Autodesk.Navisworks.Api.Application.ActiveDocument.SavedViewpoints.AddCopy(leaf, savedViewPoint)
            End If
        Else
            Call Autodesk.Navisworks.Api.Application.ActiveDocument.SavedViewpoints.AddCopy(Autodesk.Navisworks.Api.Application.ActiveDocument.SavedViewpoints.RootItem, savedViewPoint)
        End If
    End Sub

    ''' <summary>
    ''' Walks from the saved-viewpoint root down through child folders whose DisplayName matches the
    ''' next name, taking the first match. Matched names are removed from the caller's list. It
    ''' stops at the first missing name and returns the deepest folder found.
    ''' </summary>
    Private Shared Function GetLeafFolder(ByVal relativePaths As List(Of String)) As FolderItem
        Dim current As FolderItem = Autodesk.Navisworks.Api.Application.ActiveDocument.SavedViewpoints.RootItem
        While relativePaths.Count > 0
            Dim currentFolder As FolderItem = current.Children.OfType(Of FolderItem)().FirstOrDefault(Function(c) c.DisplayName = relativePaths(0))
            If currentFolder Is Nothing Then
                Return current
            End If
            current = currentFolder
            relativePaths.RemoveAt(0)
        End While
        Return current
    End Function

    ''' <summary>
    ''' The target path defaults to the active document's FileName. A document that has never been
    ''' saved has no file name, so it needs -path or the command throws.
    ''' </summary>
    Public Shared Sub CommandSave(ByVal cmd As ParsedCommand, ByVal context As DalbeTraController)
        Dim path As String = cmd.GetArgValue(CMD_SAVE_PATH, Autodesk.Navisworks.Api.Application.ActiveDocument.FileName)
        If String.IsNullOrEmpty(path) Then
            Throw New ArgumentException("The path argument is required to save a new file")
        End If
        ' Writes the file in the current document file format.
        Autodesk.Navisworks.Api.Application.ActiveDocument.SaveFile(path, DocumentFileVersion.Current)
        CLI.Log($"Save file '{Autodesk.Navisworks.Api.Application.ActiveDocument.FileName}'", LogSeverity.Info)
    End Sub
End Class
