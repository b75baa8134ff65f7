Imports System.Diagnostics
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text
Imports Xunit

''' <summary>
''' Runs the viewer as the program it is (mono DalbeTraViewer.exe &lt;file&gt;, under the test's X display), with its
''' settings in a folder of the test, and watches its windows (xdotool) and its messages.
''' </summary>
Public Class ViewerTests

    <Fact>
    Public Sub OpensTheProjectOfItsArgumentAndSavesItsSettingsWhenClosed()
        ' A fresh copy of the sample project together with its csv.
        Dim project = CopySample()
        Using viewer = StartViewer(project)
            ' The window takes the name of the project it shows.
            Dim window = FindWindow("^Sample$")
            ' A window id of 0 means the search timed out; the viewer's output is added to the
            ' failure message.
            Assert.True(window <> 0, "No window named after the project: " & viewer.Output)
            ' Closed as a window manager would, so the viewer goes through its normal close and
            ' can save its settings on the way out.
            CloseWindow(window)
            Assert.True(viewer.Process.WaitForExit(60000), "The viewer did not close.")
        End Using
        ' StartViewer points XDG_DATA_HOME at DataHome, so user.config is looked for under it at
        ' any depth; the test passes when one of those files holds the project's path.
        Dim settings = Directory.GetFiles(DataHome, "user.config", SearchOption.AllDirectories)
        Assert.Contains(settings, Function(f) File.ReadAllText(f).Contains(project))
    End Sub

    <Fact>
    Public Sub SaysThatATextFileIsNotSupported()
        Dim text = Path.Combine(Path.GetDirectoryName(CopySample()), "Notes.txt")
        File.WriteAllText(text, "notes")
        ' Mono's --trace option for MessageBox.Show writes those calls to the captured output,
        ' where the message text is looked for.
        Using viewer = StartViewer(text, "--trace=M:System.Windows.Forms.MessageBox:Show")
            Dim deadline = Now.AddSeconds(60)
            ' Waits up to 60 s, checking every 200 ms; the asserts run even after a timeout and
            ' then fail with the output shown.
            While Not viewer.Output.Contains("This file format is not supported") AndAlso Now < deadline
                Threading.Thread.Sleep(200)
            End While
            Assert.Contains("Cannot open '" & text & "'", viewer.Output)
            Assert.Contains("This file format is not supported", viewer.Output)
        End Using
    End Sub

    ''' <summary>
    ''' One temporary folder per run of the class, holding the sample copies and the settings
    ''' folder.
    ''' </summary>
    Private Shared ReadOnly Temp As String = Path.Combine(Path.GetTempPath(), "dalbetra-viewer-tests-" & Guid.NewGuid.ToString("N"))
    Private Shared ReadOnly DataHome As String = Path.Combine(Temp, "settings")

    Private Shared Function CopySample() As String
        Dim root = New DirectoryInfo(Path.GetDirectoryName(GetType(ViewerTests).Assembly.Location))
        ' Walks up from the test assembly's folder to the first one holding a DalbeTra.Api folder,
        ' where the samples are.
        While Not Directory.Exists(Path.Combine(root.FullName, "DalbeTra.Api"))
            root = root.Parent
        End While
        ' A new folder per copy keeps each test's project files apart.
        Dim dir = Directory.CreateDirectory(Path.Combine(Temp, Guid.NewGuid.ToString("N"))).FullName
        For Each file In {"Sample.bsxp", "People.csv"}
            IO.File.Copy(Path.Combine(root.FullName, "DalbeTra.Api", "samples", file), Path.Combine(dir, file))
        Next
        Return Path.Combine(dir, "Sample.bsxp")
    End Function

    ''' <summary>The viewer's process and what it wrote; disposing ends it when still running.</summary>
    Private Class RunningViewer
        Implements IDisposable
        ''' <summary>
        ''' Set by StartViewer before the process starts.
        ''' </summary>
        Public Process As Process
        Private ReadOnly _Output As New StringBuilder
        Public ReadOnly Property Output As String
            Get
                ' The output events arrive on other threads, so reads and appends share this lock.
                SyncLock _Output
                    Return _Output.ToString
                End SyncLock
            End Get
        End Property
        Public Sub Append(sender As Object, e As DataReceivedEventArgs)
            SyncLock _Output
                ' The last event of a stream carries Nothing, which adds an empty line.
                _Output.AppendLine(e.Data)
            End SyncLock
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Kills only a viewer still running; one that closed by itself is just disposed.
            If Not Process.HasExited Then Process.Kill()
            Process.Dispose()
        End Sub
    End Class

    Private Shared Function StartViewer(file As String, Optional monoOptions As String = "") As RunningViewer
        Dim exe = Path.Combine(Path.GetDirectoryName(GetType(ViewerTests).Assembly.Location), "DalbeTraViewer.exe")
        ' Mono options come first, and the exe and file are quoted so paths with spaces stay one
        ' argument each.
        Dim psi As New ProcessStartInfo("mono", $"{monoOptions} ""{exe}"" ""{file}""") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        ' Keeps the viewer's settings inside the test folder rather than the user's own.
        psi.EnvironmentVariables("XDG_DATA_HOME") = DataHome
        Dim viewer As New RunningViewer With {.Process = New Process With {.StartInfo = psi}}
        ' Handlers are attached before Start and reading begins after it, since
        ' BeginOutputReadLine needs a started process; both streams feed the one buffer.
        AddHandler viewer.Process.OutputDataReceived, AddressOf viewer.Append
        AddHandler viewer.Process.ErrorDataReceived, AddressOf viewer.Append
        viewer.Process.Start()
        viewer.Process.BeginOutputReadLine()
        viewer.Process.BeginErrorReadLine()
        Return viewer
    End Function

    ''' <summary>The id of the first window whose name matches, waiting a minute at most; 0 when none.</summary>
    Private Shared Function FindWindow(namePattern As String) As Long
        ' xdotool --sync waits until a matching window exists; timeout ends it after 60 s, when no
        ' line is read and 0 is returned.
        Using search = Process.Start(New ProcessStartInfo("timeout", $"60 xdotool search --sync --name ""{namePattern}""") With {
            .UseShellExecute = False, .RedirectStandardOutput = True})
            ' Only the first id is used when several windows match.
            Dim id = search.StandardOutput.ReadLine()
            search.WaitForExit()
            Return If(String.IsNullOrEmpty(id), 0, Long.Parse(id))
        End Using
    End Function

    ' Closing as a window manager does: a WM_DELETE_WINDOW message, which the form takes as its close button.
    <StructLayout(LayoutKind.Sequential, Size:=192)>
    Private Structure XClientMessageEvent
        ''' <summary>
        ''' Fields follow Xlib's XClientMessageEvent in order, with IntPtr for its long and pointer
        ''' fields so they take the native size; only the first data item is declared, and the
        ''' remaining bytes up to Size stay zero.
        ''' </summary>
        Public Type As Integer
        Public Serial As IntPtr
        Public SendEvent As Integer
        Public Display As IntPtr
        Public Window As IntPtr
        Public MessageType As IntPtr
        Public Format As Integer
        ''' <summary>
        ''' Carries the WM_DELETE_WINDOW atom, since a WM_PROTOCOLS message names its protocol in
        ''' the first data item.
        ''' </summary>
        Public Data0 As IntPtr
    End Structure

    <DllImport("libX11.so.6")>
    Private Shared Function XOpenDisplay(name As IntPtr) As IntPtr
    End Function
    <DllImport("libX11.so.6")>
    Private Shared Function XInternAtom(display As IntPtr, name As String, onlyIfExists As Boolean) As IntPtr
    End Function
    <DllImport("libX11.so.6")>
    Private Shared Function XSendEvent(display As IntPtr, window As IntPtr, propagate As Boolean, mask As IntPtr, ByRef e As XClientMessageEvent) As Integer
    End Function
    <DllImport("libX11.so.6")>
    Private Shared Function XCloseDisplay(display As IntPtr) As Integer
    End Function

    Private Shared Sub CloseWindow(window As Long)
        ' IntPtr.Zero opens the display named by the DISPLAY variable.
        Dim display = XOpenDisplay(IntPtr.Zero)
        Dim e As New XClientMessageEvent With {.Type = 33, .Window = New IntPtr(window), .Format = 32,
            .MessageType = XInternAtom(display, "WM_PROTOCOLS", False), .Data0 = XInternAtom(display, "WM_DELETE_WINDOW", False)}
        ' With propagate False and an empty mask the event goes to the client that created the
        ' window, here the viewer.
        XSendEvent(display, e.Window, False, IntPtr.Zero, e)
        ' XSendEvent only queues the request; closing the display flushes it to the server before
        ' the test waits for the exit.
        XCloseDisplay(display)
    End Sub

End Class
