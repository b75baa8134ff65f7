' Hosts the DalbeTra control in a Navisworks dock pane and ties its lifetime to the pane.
' CreateControlPane builds a viewer around this plugin, then a controller on that viewer, then the
' control on that controller; DestroyControlPane saves settings and disposes the controller. The
' controller is the shared state: InitializeControl replaces it, DestroyControlPane clears it, and
' WebPublish and ExecuteCommandLine use it. ExecuteCommandLine registers the Navisworks viewer
' commands, creates the controller if no pane exists yet and hands the arguments to the CLI.
' PluginInfo separately describes an add-in by its registered name and reads its assembly details
' lazily, falling back to fixed values when loading fails.
Imports System.ComponentModel
Imports System.Reflection
Imports Autodesk.Navisworks.Api
Imports Autodesk.Navisworks.Api.Plugins
Imports DalbeTra.Api.Automation
Imports DalbeTra.Api
Imports DalbeTra.Api.Gui

<Plugin("DalbeTraNW.DalbeTraNWPlugin",
        "ZALRILOR",
         DisplayName:="DalbeTra")>
<DockPanePlugin(350, 200, FixedSize:=False, AutoScroll:=True)>
Public Class DalbeTraNWPlugin
    Inherits DockPanePlugin
    ''' <summary>
    ''' This is the plugin id with the vendor appended, "DalbeTraNW.DalbeTraNWPlugin" + "." +
    ''' "ZALRILOR", which is the form FindPlugin is given.
    ''' </summary>
    Public Const PLUGIN_NAME As String = "DalbeTraNW.DalbeTraNWPlugin.ZALRILOR"
    ''' <summary>
    ''' Set by InitializeControl and cleared by DestroyControlPane; WebPublish and the command-line
    ''' path depend on it being set.
    ''' </summary>
    Dim _Controller As DalbeTraController
    Dim _Control As DalbeTraControl

    ''' <summary>
    ''' Called in the constructor, so it runs before any pane is created on this instance.
    ''' </summary>
    Public Sub New()
        AssemblyResolver.ResolveFor(AppDomain.CurrentDomain)
    End Sub

    ''' <summary>
    ''' A failure during construction is shown to the user, and Nothing is returned as the pane
    ''' content.
    ''' </summary>
    Public Overrides Function CreateControlPane() As Control
        Try
            Return InitializeControl()
        Catch ex As Exception
            MessageBox.Show("An error occured while loading the DalbeTra control." & vbCrLf & ex.Message, "DalbeTra - Plugin", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Rebuilds from scratch: any previous control is disposed, and any previous controller saves
    ''' its settings before disposal, so a second call keeps the first controller's settings.
    ''' </summary>
    Private Function InitializeControl() As Control
        If _Control IsNot Nothing Then
            _Control.Dispose()
            _Control = Nothing
        End If
        If _Controller IsNot Nothing Then
            _Controller.SaveSettings()
            _Controller.Dispose()
            _Controller = Nothing
        End If
        ' The order matters: the viewer wraps this plugin instance, the controller is built on the
        ' viewer, and the control is built on the controller.
        Dim DalbetraViewer As NavisworksDalbeTraViewer = New NavisworksDalbeTraViewer(Me)
        _Controller = New DalbeTraController(DalbetraViewer, Nothing)
        Dim DalbeTraControl1 As New DalbeTraControl(_Controller)
        _Control = DalbeTraControl1

        DalbeTraControl1.Dock = DockStyle.Fill
        ' Forces the control to be created before the pane is returned.
        DalbeTraControl1.CreateControl()
        Return DalbeTraControl1
    End Function

    ''' <summary>
    ''' The field is cleared before saving and disposing, so if SaveSettings or Dispose throws, the
    ''' plugin no longer holds the half-closed controller and a later InitializeControl starts
    ''' fresh. The error is shown to the user, not rethrown.
    ''' </summary>
    Public Overrides Sub DestroyControlPane(ByVal pane As Control)
        MyBase.DestroyControlPane(pane)
        _Control = Nothing
        Try
            'Make sure that the settings and state of the applications is saved upon exit
            If _Controller IsNot Nothing Then
                Dim closingController As DalbeTraController = _Controller
                _Controller = Nothing
                closingController.SaveSettings()
                closingController.Dispose()
            End If
        Catch ex As Exception
            MessageBox.Show("An error occured while closing DalbeTra control." & vbCrLf & ex.Message, "DalbeTra - Plugin", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub WebPublish()
        ' Throws when no pane has been created yet or after the pane has been destroyed.
        If Me._Controller Is Nothing Then Throw New ArgumentException("Controller not initialized.")
        _Controller.WebPublish()
    End Sub

    Public Sub ExecuteCommandLine(args As String())
        'Register the navisworks specific Commands to the Command Registry.
        For Each cmd In NavisworksCli.GetViewerCommands()
            SystemCommands.RegisterViewerCommand(cmd)
        Next

        'Log info
        CLI.Log(String.Format("{0} ({1}) successfully launched.", GetType(Application).Assembly.Location, Application.Version.RuntimeProductName), LogSeverity.Info)

        If _Controller Is Nothing Then InitializeControl() 'Bypasses the initial timer else DalbetraControl.LoadSettings could run after the CLI is deployed
        ' When this is reached from the add-in, args still includes the first argument, which
        ' matched no shortcut there.
        CLI.ExecuteCommands(args, _Controller)
    End Sub

End Class

''' <summary>
''' Describes an add-in plugin by its full registered name and loads its assembly information lazily
''' through the plugin record.
''' </summary>
Public Class PluginInfo
    Public Sub New(name As String, Optional switch As String = Nothing)
        _FullName = name
        _Switch = switch
    End Sub

    Public _OriginalDisplayName As String
    Public ReadOnly Property OriginalDisplayName As String
        Get
            Return _OriginalDisplayName
        End Get
    End Property

    Public Property RibbonDisplayName As String
    Public ReadOnly Property FullName As String
    Public ReadOnly Property DisplayName As String
        Get
            ' DisplayName never triggers LoadInfo, so unless RibbonDisplayName is set, FullName is
            ' returned until ProductName, AssemblyName or Version has been read.
            If Not String.IsNullOrEmpty(RibbonDisplayName) Then Return RibbonDisplayName
            If Not String.IsNullOrEmpty(OriginalDisplayName) Then Return OriginalDisplayName
            Return FullName
        End Get
    End Property

    Public ReadOnly Property ProductName As String
        Get
            ' _info stays Nothing after a failed load, so every read retries LoadInfo and returns
            ' FullName while loading keeps failing.
            If _info Is Nothing Then _info = LoadInfo(False)
            If _infoLoadingFailed Then Return FullName
            Return _info.ProductName
        End Get
    End Property

    Public ReadOnly Property AssemblyName As String
        Get
            If _info Is Nothing Then _info = LoadInfo(False)
            If _infoLoadingFailed Then Return FullName
            Return _info.AssemblyName
        End Get
    End Property

    Public ReadOnly Property Version As Version
        Get
            If _info Is Nothing Then _info = LoadInfo(False)
            ' Fallback when the plugin cannot be loaded; for example, an unknown FullName gives
            ' version 0.0.0.0.
            If _infoLoadingFailed Then Return New Version("0.0.0.0")
            Return _info.Version
        End Get
    End Property

    Private _info As Microsoft.VisualBasic.ApplicationServices.AssemblyInfo
    Public ReadOnly Property Switch As String
    Private _infoLoadingFailed As Boolean

    Private Function LoadInfo(throwException As Boolean) As Microsoft.VisualBasic.ApplicationServices.AssemblyInfo
        Try
            Dim record As AddInPluginRecord

            ' A record of another type fails the cast and, like a missing record, ends in the
            ' catch block.
            record = CType(Application.Plugins.FindPlugin(FullName), AddInPluginRecord)
            If record Is Nothing Then Throw New ArgumentException("Plugin not found: " + FullName)
            ' The plugin must be loaded because its runtime type is needed to find the assembly
            ' and read the Plugin attribute.
            If Not record.IsLoaded Then record.LoadPlugin()

            Dim type As Type = record.LoadedPlugin.[GetType]()
            Dim assembly As Assembly = Reflection.Assembly.GetAssembly(type)

            Dim attribute As PluginAttribute = CType(System.Attribute.GetCustomAttribute(type, GetType(PluginAttribute)), PluginAttribute)

            If attribute IsNot Nothing Then
                ' Line feeds become spaces, so "Bim" & vbLf & "Sens" reads "DalbeTra".
                _OriginalDisplayName = Replace(attribute.DisplayName, vbLf, " ")
            End If

            ' Success resets the flag, so a later successful retry clears an earlier failure.
            _infoLoadingFailed = False
            Return New Microsoft.VisualBasic.ApplicationServices.AssemblyInfo(assembly)
        Catch
            _infoLoadingFailed = True
            If throwException Then Throw
        End Try

        ' Reached only when the catch block does not rethrow, and every caller shown here passes
        ' False.
        _infoLoadingFailed = True
        Return Nothing
    End Function

    Public Property HelpLink As String
End Class
