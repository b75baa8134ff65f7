' Runs one executable as a Windows service, its own installer and an interactive configuration
' tool. Main checks Environment.UserInteractive: an interactive session hides the console and
' shows the ServerConfigUF dialog, while a non-interactive start with no arguments hands a new
' service instance to the service control manager, and one with arguments runs install, uninstall
' or reinstall commands. OnStart reads four settings, builds an IxleRel.Api.Server from them and
' starts it at the configured address. OnStop stops that server, and the _Server field carries it
' between the two calls. ServerServiceInstaller is found by AssemblyInstaller and registers the
' service under the same name.
Imports System.ComponentModel
Imports System.ServiceProcess
Imports System.Configuration.Install
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Reflection

Public Class DalbeTraLicencesService
    Inherits ServiceProcess.ServiceBase

    ''' <summary>
    ''' The constructor, the installer and every ServiceController lookup use this one name, so they
    ''' stay consistent only while they all read it from here.
    ''' </summary>
    Public Const SERVICE_NAME As String = "DalbeTraLicencesServer"

    ''' <summary>
    ''' Holds the running server from OnStart until OnStop, and is Nothing before the first start.
    ''' </summary>
    Private _Server As IxleRel.Api.Server = Nothing

    ''' <summary>
    ''' These keys are passed to AppSettings.GetSettingValue in OnStart.
    ''' </summary>
    Friend Const SETT_LIC_DIR As String = "LIC_DIR"
    Friend Const SETT_SRV_ADDRESS As String = "SRV_ADDRESS"
    Friend Const SETT_SRV_LEASE_CHECK_INTERVAL As String = "LEASE_CHECK_INTERVAL"
    Friend Const SETT_SRV_LEASE_MAX_DURATION As String = "LEASE_MAX_DURATION"

    ''' <summary>
    ''' These are the nCmdShow values that HideConsole and ShowConsole pass to ShowWindow.
    ''' </summary>
    Private Const SW_HIDE As Integer = 0
    Private Const SW_SHOW As Integer = 5
    <DllImport("kernel32.dll")>
    Public Shared Function GetConsoleWindow() As IntPtr
    End Function
    <DllImport("user32.dll")>
    Public Shared Sub ShowWindow(hWnd As IntPtr, nCmdShow As Integer)
    End Sub


    Public Sub New()
        MyBase.new()
        ServiceName = SERVICE_NAME
    End Sub

    ''' <summary>
    ''' Windows Forms dialogs need a single-threaded apartment, which the interactive branch uses.
    ''' </summary>
    <STAThread()>
    Public Shared Sub Main(args As String())
        ' Command-line switches are handled only in the non-interactive branch, so an interactive
        ' session ignores args and always opens the dialog.
        If Environment.UserInteractive Then
            Console.WriteLine("Starting Server Configuration Assistant")
            Try
                ' We are not running under the service control manager, show the service configuration UI
                Application.EnableVisualStyles()
                ' The console stays hidden while the dialog is open and is shown again only if an
                ' error occurs, so the message can be read.
                HideConsole()
                Using configUF As New ServerConfigUF
                    If configUF.ShowDialog <> System.Windows.Forms.DialogResult.OK Then
                        Exit Sub
                    End If
                End Using
            Catch ex As Exception
                ' Waiting for a key keeps the console open, so the error stays visible until the
                ' user dismisses it.
                ShowConsole()
                Console.ForegroundColor = ConsoleColor.Red
                Console.WriteLine("Error: " & ex.Message)
                Console.WriteLine()
                Console.ForegroundColor = ConsoleColor.Gray
                Console.WriteLine("Press any key to exit")
                Console.ReadKey()
            End Try

        Else
            If args.Length = 0 Then
                ' If called without paramter, Start the Service
                Run(New DalbeTraLicencesService)
            Else
                ' Parse commandline and execute commands
                ExecuteCommands(args)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only the first argument is read. For example, "-r" uninstalls the service if it is present
    ''' and then installs it. Invalid switches and state conflicts throw ArgumentException to the
    ''' caller.
    ''' </summary>
    Public Shared Sub ExecuteCommands(commands As String())
        ' Parse command line
        Select Case commands(0)
            Case "-i", "-install"
                If IsInstalled() Then
                    Throw New ArgumentException("The service is already installed, it must be uninstalled first. Use the -u switch instead.")
                End If
                Install()
            Case "-u", "-uninstall"
                If Not IsInstalled() Then
                    Throw New ArgumentException("The service is not installed, it must be installed first. Use the -i switch instead.")
                End If
                UnInstall()
            Case "-r", "-reinstall"
                If IsInstalled() Then
                    UnInstall()
                End If
                Install()
            Case Else
                Throw New ArgumentException(commands(0) & " is not a valid command.")
        End Select
    End Sub

    Protected Overrides Sub OnStart(ByVal args() As String)
        ' When "-debug" is the only start parameter, a debugger is offered before the settings are
        ' read.
        If args.Length = 1 AndAlso args(0) = "-debug" Then Debugger.Launch()
        ' In case this is restart
        If _Server IsNot Nothing Then
            _Server.Stop()
            _Server = Nothing
        End If
        Dim licDir As String = Nothing
        Dim address As String = Nothing
        Dim hbInterval As Integer, hbLeaseDuration As Integer
        ' These defaults are replaced by the parsed settings. Any failure in the Try is rethrown,
        ' so the server is only ever built from parsed values.
        hbInterval = 10
        hbLeaseDuration = 8
        Try
            licDir = AppSettings.GetSettingValue(SETT_LIC_DIR)
            address = AppSettings.GetSettingValue(SETT_SRV_ADDRESS)
            hbInterval = Integer.Parse(AppSettings.GetSettingValue(SETT_SRV_LEASE_CHECK_INTERVAL))
            hbLeaseDuration = Integer.Parse(AppSettings.GetSettingValue(SETT_SRV_LEASE_MAX_DURATION))
            ' A licence directory that does not exist, or a blank address, counts as a bad
            ' configuration even when every setting was found.
            If Not Directory.Exists(licDir) OrElse String.IsNullOrWhiteSpace(address) Then Throw New FileNotFoundException("Configuration file not found or invalid.")
        Catch ex As Exception
            ' The ArgumentException is thrown out of OnStart, so the service fails to start. The
            ' message includes the directory, the address and the executable path.
            Throw New ArgumentException(String.Format("The Licence Directory '{0}', or server base address '{1}' are invalid or inaccessible, the configuration file may be missing. Try editing the configuration manually using the Configuration Assistant: '{2}'.{3}" & ex.Message,
                                                      licDir, address, System.Reflection.Assembly.GetExecutingAssembly().CodeBase, vbCrLf))
        End Try

        ' The server gets the two public keys from the resources, both interval values, and a
        ' logger that writes under the service name.
        _Server = New IxleRel.Api.Server(licDir, My.Resources.DALBETRA_LIC_KEY_Public, My.Resources.DALBETRA_ACT_KEY_Public, hbInterval, hbLeaseDuration, New IxleRel.Api.WindowsEventServerLogger(SERVICE_NAME))
        _Server.Start(address)
    End Sub

    Protected Overrides Sub OnStop()
        _Server.Stop()
        _Server = Nothing
    End Sub

    Public Shared Function IsInstalled() As Boolean
        Using controller As System.ServiceProcess.ServiceController = New System.ServiceProcess.ServiceController(SERVICE_NAME)
            ' Searches the list of registered services by name, so no exception is raised when the
            ' service is absent.
            Return ServiceProcess.ServiceController.GetServices().Any(Function(s) s.ServiceName = SERVICE_NAME)
        End Using
    End Function

    ''' <summary>
    ''' Install and Commit share one state dictionary. If either fails, Rollback receives the same
    ''' state before the exception is rethrown.
    ''' </summary>
    Public Shared Sub Install()
        Using inst As AssemblyInstaller = GetInstaller()
            Dim state As IDictionary = New Hashtable
            Try
                inst.Install(state)
                inst.Commit(state)
            Catch
                inst.Rollback(state)
                Throw
            End Try
        End Using
    End Sub

    Public Shared Sub UnInstall()
        Using inst As AssemblyInstaller = GetInstaller()
            Dim state As IDictionary = New Hashtable
            inst.Uninstall(state)
        End Using
    End Sub

    Private Shared Function GetInstaller() As AssemblyInstaller
        ' Uses the assembly that declares this class, so that the AssemblyInstaller finds
        ' ServerServiceInstaller through its RunInstaller attribute.
        Dim assemblyPath As Reflection.Assembly = Reflection.MethodBase.GetCurrentMethod().DeclaringType.Assembly
        Dim installer As New AssemblyInstaller(assemblyPath, Nothing)
        installer.UseNewContext = True
        Return installer
    End Function

    Public Shared Function IsRunning()
        Using controller As New System.ServiceProcess.ServiceController(SERVICE_NAME)
            ' Returns early when the service is not installed, because reading Status for an
            ' unregistered service raises InvalidOperationException.
            If Not IsInstalled() Then Return False
            Return (controller.Status = ServiceProcess.ServiceControllerStatus.Running)
        End Using
    End Function

    ''' <summary>
    ''' With restart True, a running service is stopped first. Without it, an already running
    ''' service is an error.
    ''' </summary>
    Public Shared Sub StartService(restart As Boolean)
        If Not IsInstalled() Then
            Throw New ArgumentException("The service must be installed before it can be started")
        End If
        If IsRunning() Then
            If restart Then
                StopService()
            Else
                Throw New ArgumentException("The service is already running.")
            End If
        End If
        Using controller As New System.ServiceProcess.ServiceController(SERVICE_NAME)
            controller.Start()
            ' If the status is not reached within 30 seconds, WaitForStatus throws
            ' System.ServiceProcess.TimeoutException.
            controller.WaitForStatus(ServiceProcess.ServiceControllerStatus.Running, TimeSpan.FromSeconds(30))
        End Using
    End Sub

    Public Shared Sub StopService()
        ' An uninstalled service also fails this check, because IsRunning returns False for it.
        If Not IsRunning() Then
            Throw New ArgumentException("The service is either not installed or not running")

        End If
        Using controller As New System.ServiceProcess.ServiceController(SERVICE_NAME)
            controller.Stop()
            controller.WaitForStatus(ServiceProcess.ServiceControllerStatus.Stopped, TimeSpan.FromSeconds(30))
        End Using

    End Sub

    Private Shared Sub HideConsole()
        Dim handle As IntPtr = GetConsoleWindow()

        ShowWindow(handle, SW_HIDE)
    End Sub

    Private Shared Sub ShowConsole()
        Dim handle As IntPtr = GetConsoleWindow()

        ShowWindow(handle, SW_SHOW)
    End Sub

End Class

''' <summary>
''' RunInstaller(True) lets the AssemblyInstaller from GetInstaller create this class and run its
''' Installers.
''' </summary>
<RunInstaller(True)> Public Class ServerServiceInstaller
    Inherits System.Configuration.Install.Installer

    Private process As ServiceProcess.ServiceProcessInstaller
    Private service As ServiceProcess.ServiceInstaller

    Sub New()
        ' Instantiate required objects
        process = New ServiceProcess.ServiceProcessInstaller
        service = New ServiceProcess.ServiceInstaller

        ' And load them with some custom settings
        process.Account = ServiceProcess.ServiceAccount.LocalSystem 'We need to run with Admin rights
        ' The service starts automatically at boot under LocalSystem, which is set just above.
        service.StartType = ServiceProcess.ServiceStartMode.Automatic
        ' This must equal SERVICE_NAME, otherwise IsInstalled and the ServiceController calls
        ' would not find the registered service.
        service.ServiceName = DalbeTraLicencesService.SERVICE_NAME
        service.DisplayName = "DalbeTra Licences Server"
        service.Description = "Licensing Server for DalbeTra, managing remote machines connection to securely share floating licences for the application." & vbCrLf &
            "When running, the server is accessible at the address configured using the service executable as Address/Server"
        ' Add installers to collection. 
        Installers.Add(process)
        Installers.Add(service)
    End Sub

End Class
