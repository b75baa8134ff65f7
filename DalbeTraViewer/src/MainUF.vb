' Builds the main window and drives it from the command line. On load it creates a controller over
' a new viewer, docks a control bound to that controller, processes the arguments, then sets the
' window title and icon. The arguments either go to the automation command runner or are treated
' as file paths: project files are opened, and a message is built up for anything else. That
' message waits until the form is shown. Title and icon are re-synced whenever the controller
' raises board, view, structure or branding events, and closing saves settings and disposes the
' controller.
Imports System.ComponentModel
Imports System.IO
Imports DalbeTra.Api
Imports DalbeTra.Api.Automation

Public Class MainUF
    Friend WithEvents dispatcherControl As DalbeTra.Api.Gui.DalbeTraControl
    Private WithEvents _Controller As DalbeTra.Api.Gui.DalbeTraController
    ''' <summary>
    ''' Collects argument errors during Load and holds them until Shown, because the form is not yet
    ''' visible while loading.
    ''' </summary>
    Private _commandLineMessage As String

#Region "Form Events"
    Private Sub MainUF_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Dim Viewer As New DalbeTraDataViewer
            _Controller = New DalbeTra.Api.Gui.DalbeTraController(Viewer, Nothing)
            dispatcherControl = New DalbeTra.Api.Gui.DalbeTraControl(_Controller)
            Controls.Add(dispatcherControl)
            dispatcherControl.Dock = DockStyle.Fill
            ' The order matters: file opening uses _Controller.Viewer, so the controller must
            ' exist first, and SyncBranding runs after so the title reflects any documents just
            ' opened.
            ProcessCommandLineArgs()
            SyncBranding()
        Catch ex As Exception
            ' Any setup failure shows its message and then ends the whole process instead of
            ' leaving a half-built window.
            MessageBox.Show(ex.Message)
            End
        End Try
    End Sub

    ''' <summary>
    ''' The title comes from the active dispatcher, else the first dispatcher, else the fixed name.
    ''' </summary>
    Private Sub SyncBranding() Handles _Controller.BoardActivated, _Controller.ViewActivated, _Controller.DispatchersStrutureChanged, _Controller.DispatcherBrandingChanged
        Dim appIcon As Drawing.Icon = Nothing

        If _Controller?.ActiveDispatcher IsNot Nothing Then
            Text = _Controller.ActiveDispatcher.Name
            appIcon = _Controller.ActiveDispatcher.DataNode.GetBrandingAppImageIcon
        ElseIf _Controller?.Dispatchers.Count > 0 Then
            Text = _Controller.Dispatchers.First.Name
            appIcon = _Controller.Dispatchers.First.DataNode.GetBrandingAppImageIcon
        Else
            Text = "DalbeTra"
        End If

        ' Uses the embedded resource icon when no dispatcher supplies a branding icon.
        If appIcon IsNot Nothing Then
            Icon = appIcon
        Else
            Icon = My.Resources.DalbeTra
        End If
    End Sub
    Private Sub MainUF_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If Not String.IsNullOrEmpty(_commandLineMessage) Then
            MessageBox.Show(_commandLineMessage, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Cleared after display so the same text is not shown again.
            _commandLineMessage = ""
        End If
    End Sub

    Private Sub MainUF_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        _Controller.SaveSettings()
        _Controller.Dispose()
    End Sub
#End Region
    Private Sub ProcessCommandLineArgs()
        '''Start the application from file(s) in commandline
        _commandLineMessage = ""
        Dim args() As String = Environment.GetCommandLineArgs

        If Not args.HasMultiple Then
            Return
        End If

        ' The first argument is normally the program path, so if it differs, this is taken as an
        ' automation launch.
        If IsAutomationCall(args) Then
            '//launched as an automation call; the commands follow the first two arguments
            Try
                RegisterViewerCommands()
                CLI.Log($"{ Me.GetType.Assembly.CodeBase} ({Me.GetType.Assembly.GetName.Version}) successfully launched.", LogSeverity.Info)
                ' For example, args {a, b, cmd1, cmd2} passes {cmd1, cmd2}. Any exception is kept
                ' for display rather than aborting the load.
                CLI.ExecuteCommands(args.Skip(2).ToArray, _Controller)
            Catch ex As Exception
                _commandLineMessage = ex.Message
            End Try

        Else
            '//regular file open or drag n drop
            Dim openDocs As New List(Of DalbeTra.Api.SensDispatcher)

            ' Starts at 1 to skip the program path. Paths that do not exist are ignored without a
            ' message.
            For i As Integer = 1 To args.Count - 1
                '//loop through all file arguments
                Dim arg As String = args(i)

                If File.Exists(arg) Then
                    ' The extension is lowercased, so ".BSXP" is also treated as a project file.
                    Select Case LCase(Path.GetExtension(arg))
                        Case ".bsxp"
                            Try
                                openDocs.Add(New DalbeTra.Api.SensDispatcher(_Controller.Viewer, arg))
                            Catch ex As Exception
                                ' One failed file adds its message and the loop continues with the
                                ' rest.
                                _commandLineMessage &= "Failed to load '" & arg & "': " & ex.Message & DalbeTra.Api.Constants.mnl(2)
                            End Try
                        Case ".bsxc"
                            _commandLineMessage &= "Cannot open '" & arg & "':" & vbCrLf &
                                                    "Component files cannot be opened directly and must be loaded via their respective configuration form." & DalbeTra.Api.Constants.mnl(2)
                        Case ".xml"
                            _commandLineMessage &= "Cannot open '" & arg & "':" & vbCrLf &
                                                     "Xml files cannot be open directly, but you may be able to change your file extension to '.bsxp' and try again." & DalbeTra.Api.Constants.mnl(2)
                        Case Else
                            _commandLineMessage &= "Cannot open '" & arg & "':" & vbCrLf &
                                                     "This file format is not supported, but hey! At least now you have DalbeTra open!" & DalbeTra.Api.Constants.mnl(2)
                    End Select
                End If
            Next

            '//replace active documents in DalbeTra with those opened through Windows
            If openDocs.Count > 0 Then
                ' Existing dispatchers are cleared only when at least one file loaded. Any
                ' document whose serialized path IsProjectOpen reports as already open is not
                ' added.
                _Controller.Dispatchers.Clear()
                openDocs.ForEach(Sub(d)
                                     If Not _Controller.IsProjectOpen(d.SerializedFilePath) Then
                                         _Controller.Dispatchers.Add(d)
                                     End If
                                 End Sub)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Determine if this session was launched through Automation server
    ''' </summary>
    Private Function IsAutomationCall(args() As String) As Boolean

        ' Location is the file path of the running assembly.
        Return Not args.IsNullOrEmpty AndAlso
                args.First <> Reflection.Assembly.GetExecutingAssembly.Location
    End Function

    Private Shared Sub RegisterViewerCommands()
        '''<summary>
        '''Register custom Automation commands that are specific to this Viewer
        '''</summary>
    End Sub
End Class
