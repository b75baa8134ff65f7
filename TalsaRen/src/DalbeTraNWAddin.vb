' Exposes the DalbeTra command to Navisworks as an add-in plugin and routes each call to the dock
' pane plugin DalbeTraNWPlugin. When Execute receives arguments, it takes the command-line path:
' ExecuteCommandLine loads the pane forced visible and dispatches on the first argument to help,
' about, publish or the pane's own command handler. When Execute receives no arguments, it loads
' the pane through LoadDockPanePlugin, which toggles the pane's visibility, and CanExecute reports
' that visibility as the command's checked state. Both paths return 0 on success and -1 after
' logging or showing the failure.
Imports System.ComponentModel
Imports Autodesk.Navisworks.Api
Imports Autodesk.Navisworks.Api.Plugins
Imports DalbeTra.Api
Imports DalbeTra.Api.Automation
Imports DalbeTra.Api.Gui

''' <summary>
''' DalbeTraNW - NavisWorks Add-in. This Add-In will add a ribbon Tab to the Navisworks GUI.
''' </summary>
<Plugin("DalbeTraNW.DalbeTraNWAddin", "ZALRILOR", DisplayName:="DalbeTra", ToolTip:="Read-Write Connections to Remote Data Sources", ExtendedToolTip:="Provides bidirectional connectivity to centralized databases including SQL Servers and P6 web Services. Use the interface to bind the 3D to the data, and get selection interactions, filtering, color coding, heat mapping and transfer data between the data source and the viewer."), AddInPlugin(AddInLocation.None, Icon:="..\Resources\DalbeTra_16.ico", LargeIcon:="..\Resources\DalbeTra_32.ico", LoadForCanExecute:=True)>
Public Class DalbeTraNWAddin
    Inherits AddInPlugin
    Public Const PLUGIN_NAME As String = "DalbeTraNW.DalbeTraNWAddin"
    ''' <summary>
    ''' PLUGIN_NAME with the vendor code from the Plugin attribute appended.
    ''' </summary>
    Public Const PLUGIN_ID As String = "DalbeTraNW.DalbeTraNWAddin.ZALRILOR"
    Private _dpp As DalbeTraNWPlugin

    ''' <summary>
    ''' Called in the constructor, so it runs before Execute, CanExecute or TryShowHelp on this
    ''' instance.
    ''' </summary>
    Public Sub New()
        AssemblyResolver.ResolveFor(AppDomain.CurrentDomain)
    End Sub

    ''' <summary>
    ''' These are the first-argument values that ExecuteCommandLine matches; any other first
    ''' argument goes to the pane plugin along with the full argument list.
    ''' </summary>
    Public Const SHORTCUT_HELP As String = "Help"
    Public Const SHORTCUT_ABOUT As String = "About"
    Public Const SHORTCUT_PUBLISH As String = "Publish"

    Public Overloads Overrides Function Execute(ParamArray parameters() As String) As Integer
        ' Any non-empty argument array is handled as a command-line call; an error here is logged
        ' with critical severity instead of being shown in a dialog, and -1 is returned.
        If parameters IsNot Nothing AndAlso parameters.Count > 0 Then 'CLI -Command line Support Section
            Try
                ExecuteCommandLine(parameters)
            Catch e As Exception
                CLI.Log(e.Message, LogSeverity.Critical)
                Return -1
            End Try
        Else 'Gui - Graphical User Integration
            'By loading the dock pane we ensure that the Command state of the plugin is properly refreshed if the Docked windows are closed
            Dim _dpp As DockPanePlugin = Nothing
            Try
                ' Passing forceVisible False makes this call a toggle: a hidden pane is shown and
                ' a visible one is hidden, and CanExecute then reports the result as the checked
                ' state.
                _dpp = LoadDockPanePlugin(DalbeTraNWPlugin.PLUGIN_NAME, False)
            Catch ex As Exception
                If _dpp IsNot Nothing Then _dpp.Visible = False
                MessageBox.Show("The plugin cannot be loaded or executed: " & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK)
                Return -1
            End Try
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Returns Nothing when the record is missing, is not a dock pane record or is disabled.
    ''' Otherwise it loads the plugin on first use and changes visibility only when a GUI is
    ''' present.
    ''' </summary>
    Private Function LoadDockPanePlugin(PuginId As String, forceVisible As Boolean) As DockPanePlugin
        Dim record As PluginRecord
        Dim result As DockPanePlugin = Nothing

        record = Application.Plugins.FindPlugin(PuginId)

        If record IsNot Nothing AndAlso TypeOf (record) Is DockPanePluginRecord AndAlso record.IsEnabled Then
            If record.LoadedPlugin Is Nothing Then
                record.LoadPlugin()
            End If
            result = CType(record.LoadedPlugin, DockPanePlugin)

            If Application.Gui IsNot Nothing Then
                If result IsNot Nothing Then
                    ' Example: a visible pane with forceVisible False becomes hidden; with
                    ' forceVisible True it stays visible.
                    If Not result.Visible Then
                        result.Visible = True ' Command will be executed only once the DockPane is loaded. Then it will just toggle its visibility.
                    Else
                        result.Visible = forceVisible ' Hide or show, depending of command behavior
                    End If
                End If
            End If
        End If

        Return result
    End Function


    ''' <summary>
    ''' IsChecked mirrors the pane's current visibility and stays False until the pane plugin is
    ''' loaded; the command is enabled unless the lookup throws.
    ''' </summary>
    Public Overrides Function CanExecute() As CommandState
        Dim isChecked As Boolean = False
        Try
            Dim record As PluginRecord = Application.Plugins.FindPlugin(DalbeTraNWPlugin.PLUGIN_NAME)
            If record IsNot Nothing AndAlso TypeOf (record) Is DockPanePluginRecord AndAlso record.IsEnabled AndAlso record.LoadedPlugin IsNot Nothing Then
                isChecked = CType(record.LoadedPlugin, DockPanePlugin).Visible
            Else
                isChecked = False
            End If

            Return New CommandState() With {
                    .IsEnabled = True,
                    .IsChecked = isChecked
                }
        Catch e As Exception
            MessageBox.Show("The plugin cannot be loaded: " & e.Message, "DalbeTra Exception", MessageBoxButtons.OK)
            Return New CommandState() With {
                    .IsEnabled = False,
                    .IsChecked = isChecked
                }
        End Try
    End Function

    Public Overrides Function TryShowHelp() As Boolean
        Try
            ' An empty topic is passed here, while the Help shortcut opens a specific page; any
            ' exception yields False.
            HelpMap.HelpMe(Application.Gui.MainWindow, "")
            Return True
        Catch
            Return False
        End Try
    End Function

    Public Sub ExecuteCommandLine(ParamArray parameters() As String)
        Dim dalbetraCtrl As DalbeTraNWPlugin

        ' Because visibility is forced, a command-line call always leaves the pane shown and never
        ' toggles it off.
        dalbetraCtrl = CType(LoadDockPanePlugin(DalbeTraNWPlugin.PLUGIN_NAME, True), DalbeTraNWPlugin)
        If dalbetraCtrl Is Nothing Then
            Throw New AutomationException(String.Format("Failed to load DalbeTra control from plugin: {0}", DalbeTraNWPlugin.PLUGIN_NAME))
        End If

        ' parameters must hold at least one element, which Execute ensures. The pane must load
        ' even for Help and About, which do not use it; if it fails to load, the exception above
        ' stops the dispatch and Execute turns it into -1.
        Select Case parameters(0)
            Case DalbeTraNWAddin.SHORTCUT_HELP
                HelpMap.HelpMe(Application.Gui.MainWindow, "WalkthroughDalbeTra101.html")
            Case DalbeTraNWAddin.SHORTCUT_ABOUT
                ' The About form's viewer is created without a plugin reference.
                Using aboutForm As New AboutUF(New NavisworksDalbeTraViewer(Nothing))
                    aboutForm.ShowDialog()
                End Using
            Case DalbeTraNWAddin.SHORTCUT_PUBLISH
                dalbetraCtrl.WebPublish()
            Case Else
                dalbetraCtrl.ExecuteCommandLine(parameters)
        End Select
    End Sub

End Class
