' Decides whether a drag over the window may be dropped, then routes the dropped items to the
' controller. HandleDragEnter only sets the cursor effect. HandleDragDrop does the loading in
' three stages: project files, then data source files, then a dropped URL text. Each stage reports
' its own failures in a message box. Both methods read the same two formats from the drag data,
' the file list and plain text.
Imports System.IO

Namespace DalbeTra.Api.Gui

Public Class FileDragDropManager

    Public Sub New(ByVal controller As DalbeTraController)
        _Controller = controller
    End Sub

    Private _Controller As DalbeTraController

    ''' <summary>
    ''' The effect starts as None and becomes Link as soon as one dropped file qualifies, or,
    ''' failing that, when the text names a usable URL.
    ''' </summary>
    Public Sub HandleDragEnter(ByVal e As DragEventArgs)
        e.Effect = DragDropEffects.None

        Dim files() As String = e.Data.GetData(DataFormats.FileDrop)
        Dim visitedExtensions As New List(Of String)
        If files IsNot Nothing AndAlso files.Length > 0 Then

            For Each f In files
                Dim ext = Path.GetExtension(f)
                ' Each extension is checked only once, because a rejected one is remembered: for
                ' a.csv and b.csv the lookup runs for a.csv only, and b.csv is skipped.
                If Not visitedExtensions.Contains(ext, StringComparer.InvariantCultureIgnoreCase) AndAlso _
                    (FileUtils.IsDalbeTraConfigFile(f) OrElse SensDataSourcesProvider.Provider.GetSourceFileInstantiators(ext).Length > 0) Then
                    e.Effect = DragDropEffects.Link
                    Exit Sub
                Else
                    visitedExtensions.Add(ext)
                End If
            Next

        End If

        ' Reached only when no file qualified. The text must be an absolute URL, and it is
        ' accepted only when a URL instantiator exists for its host.
        Dim url As String = e.Data.GetData(DataFormats.Text)
        If Not String.IsNullOrEmpty(url) AndAlso Uri.IsWellFormedUriString(url, UriKind.Absolute) Then
            ' string dropped
            Dim urlObject = New Uri(url)
            If SensDataSourcesProvider.Provider.GetSourceUrlInstantiators(urlObject.Host).Length > 0 Then
                ' do not show pointer when it fails anyway
                e.Effect = DragDropEffects.Link
            End If
        End If

    End Sub

    ''' <summary>
    ''' Files and URL text from the same drop are both processed, and ForDispatcher is passed to the
    ''' controller for both kinds of source.
    ''' </summary>
    Public Sub HandleDragDrop(ByVal e As DragEventArgs, ByVal ForDispatcher As SensDispatcher)

        Dim files As String() = e.Data.GetData(DataFormats.FileDrop)
        If files.IsNullOrEmpty = False Then
            Dim DataSourceFiles As New List(Of String)
            Dim SensSourceFiles As New List(Of String)

            ' Config files are treated as projects; every other file goes to the source importer,
            ' and its extension is not checked here.
            For Each filePath As String In files
                If FileUtils.IsDalbeTraConfigFile(filePath) _
                    Then
                    SensSourceFiles.Add(filePath)
                Else
                    DataSourceFiles.Add(filePath)
                End If
            Next

            ' First check Project loading
            Dim ProjectLoadFailures As New List(Of String)
            For Each filePath In SensSourceFiles
                Try
                    Dim ext As String = Path.GetExtension(filePath)
                    ' Of the config files, only .bsxp is opened. Other config extensions, and
                    ' files whose loading throws, are listed as failures so the loop carries on
                    ' with the rest.
                    If ext.Equals(".bsxp", StringComparison.InvariantCultureIgnoreCase) Then
                        ' Open and add a .bsxp project file
                        _Controller.AddProjectFromFile(filePath)
                    Else
                        ProjectLoadFailures.Add(filePath)
                    End If
                Catch
                    ProjectLoadFailures.Add(filePath)
                End Try
            Next
            If ProjectLoadFailures.Count > 0 Then
                Dim s As String = "Some Project files have not been opened:" + vbCrLf + String.Join(vbCrLf, ProjectLoadFailures)
                MessageBox.Show(s, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            ' Then open sources data
            Dim ImportFailures() As String = Nothing
            Try
                ' The controller fills ImportFailures. An exception raised in this block is shown
                ' with its message instead of the per-file list.
                _Controller.AddSourcesFromFiles(DataSourceFiles, ForDispatcher, ImportFailures)
                If ImportFailures.Count > 0 Then
                    Dim s As String = "Some Source files have not been imported:" + vbCrLf + String.Join(vbCrLf, ImportFailures)
                    MessageBox.Show(s, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Catch ex As Exception
                MessageBox.Show("Some Source files have not been imported." + vbCrLf + ex.Message, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If


        Dim url As String = e.Data.GetData(DataFormats.Text)

        Dim UrlsNotAdded() As String = Nothing
        ' This stage runs whatever happened with the files, so a drop that carries both formats
        ' can add files and a URL.
        If Not String.IsNullOrEmpty(url) AndAlso Uri.IsWellFormedUriString(url, UriKind.Absolute) Then
            ' string dropped
            _Controller.AddSourcesFromUrls(New String() {url}, ForDispatcher, UrlsNotAdded)
            If UrlsNotAdded.Count > 0 Then
                Dim s As String = "Some Urls have not been linked:" + vbCrLf + String.Join(vbCrLf, UrlsNotAdded)
                MessageBox.Show(s, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If

    End Sub

End Class

End Namespace
