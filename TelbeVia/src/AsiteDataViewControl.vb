Imports DalbeTra.Api
Imports DalbeTra.Api.Gui
Imports System.Windows.Forms

''' <summary>
''' Parameters for a simple Asite data source
''' </summary>
Public Class AsiteDataViewControl

    'Reference to the view
    Private _View As AsiteDataView

    ''' <summary>
    ''' Each control gets the view's current value before it is bound. Every binding is two-way and
    ''' updates on each property change, so a keystroke writes straight to the view.
    ''' </summary>
    Public Sub New(view As AsiteDataView)
        InitializeComponent()
        'remember the view
        _View = view
        ' Initialize Workspace
        WorskpaceTb.Text = _View.WorkspaceName
        ' Bind
        GuiUtils.Bind(WorskpaceTb, "Text", _View, "WorkspaceName", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        ' Initialize Folder
        FolderTb.Text = _View.FolderPath
        ' Bind
        GuiUtils.Bind(FolderTb, "Text", _View, "FolderPath", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        ' Initialize recursive
        RecursiveCBx.Checked = _View.Recursive
        ' Bind
        GuiUtils.Bind(RecursiveCBx, "Checked", _View, "Recursive", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        'bind the download path component
        DownloadPathTB.Text = _View.CustomDownloadDirectory
        GuiUtils.Bind(DownloadPathTB, "Text", _View, "CustomDownloadDirectory", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        'bind the configuration button
        UseCustomRBtn.Checked = _View.UseCustomDownloadDirectory
        ' Only the custom radio button is bound. Both buttons share FlowLayoutPanel1, so checking
        ' one unchecks the other; the default button starts checked and covers the False case.
        GuiUtils.Bind(UseCustomRBtn, "Checked", _View, "UseCustomDownloadDirectory", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        'set the visibility of the custom download path controls
        SetCustomDownloadVisibility()

    End Sub

    Private Sub BrowseWorkspaceBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseWorkspaceBtn.Click

        ' The parent source is initialized only when the user browses. Any failure, including in
        ' Initialize, becomes a message box, and the Finally restores the cursor.
        Try
            'set the cursor to a wait cursor while loading data
            Me.Cursor = Cursors.WaitCursor

            'initialize the parent source if needed
            If (Not _View.ParentSource.IsInitialized) Then
                'initialize the parent source
                _View.ParentSource.Initialize()
            End If

            'Select the workspace to load in the folder browser
            Using selectWorkspacesForm As WorkspacesUF = New WorkspacesUF(_View.ParentSource.Session)
                If selectWorkspacesForm.ShowDialog() = DialogResult.OK Then
                    Dim sel As AsiteWorkspace = selectWorkspacesForm.SelectedWorkspace
                    'was a workspace selected
                    If (sel IsNot Nothing) Then
                        ' Only the name is stored. A cancelled dialog or no selection leaves the
                        ' workspace unchanged.
                        _View.WorkspaceName = sel.Name
                    End If
                    
                End If
            End Using


        Catch ex As Exception
            MessageBox.Show("The workspace selection failed." + vbCrLf + ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            'set the cursor back
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub BrowseFolderBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseFolderBtn.Click
        Try
            'set the cursor to a wait cursor while loading data
            Me.Cursor = Cursors.WaitCursor

            'Select the Folder to load in the folder browser
            Using selectfolderForm As FoldersUF = New FoldersUF(_View.Workspace)
                If selectfolderForm.ShowDialog() = DialogResult.OK Then
                    Dim sel As AsiteFolder = selectfolderForm.SelectedFolder
                    'was a folder selected
                    If (sel IsNot Nothing) Then
                        _View.FolderPath = sel.GetPath(True)
                    End If

                End If
            End Using

        Catch ex As Exception
            MessageBox.Show("The folder selection failed." + vbCrLf + ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            'set the cursor back
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both check and uncheck, so switching back to the default folder
    ''' hides the path controls again.
    ''' </summary>
    Private Sub UseCustomRBtn_CheckedChanged(sender As Object, e As EventArgs) Handles UseCustomRBtn.CheckedChanged
        SetCustomDownloadVisibility()
    End Sub

    ''' <summary>
    ''' this method sets the visibility of the components relevant to the custom download directory depending on the settings of the view
    ''' </summary>
    Private Sub SetCustomDownloadVisibility()
        DownloadPathTB.Visible = UseCustomRBtn.Checked
        BrowseDownloadLocBtn.Visible = UseCustomRBtn.Checked
    End Sub

    Private Sub BrowseDownloadLocBtn_Click(sender As Object, e As EventArgs) Handles BrowseDownloadLocBtn.Click
        ' The Using block below disposes this dialog even though it is created outside it.
        Dim folderBrowser As FolderBrowserDialog = New FolderBrowserDialog()
        folderBrowser.Description = "Select A download directory"
        'set the default path
        Using folderBrowser
            ' Directory.Exists is False for an empty, null or missing path, so the dialog then
            ' opens at the default download directory.
            If System.IO.Directory.Exists(_View.CustomDownloadDirectory) Then
                folderBrowser.SelectedPath = _View.CustomDownloadDirectory
            Else
                folderBrowser.SelectedPath = _View.DocumentDefaultDownloadDirectory
            End If

            If (folderBrowser.ShowDialog() = DialogResult.OK) Then
                ' This writes to the text box, not the view. The binding on DownloadPathTB carries
                ' the path to CustomDownloadDirectory.
                DownloadPathTB.Text = folderBrowser.SelectedPath
            End If
        End Using
    End Sub
End Class
