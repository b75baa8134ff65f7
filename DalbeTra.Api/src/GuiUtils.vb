Imports System.IO
Imports System.Windows.Forms.VisualStyles

Namespace DalbeTra.Api
''' <summary>
''' DalbeTra API gui utils.
''' </summary>
Public Module GuiUtils

    ''' <summary>
    ''' Binds a DataSource property to a Target property.
    ''' </summary>
    ''' <param name="Target">Target object or <see cref="IBindableComponent"/>.</param>
    ''' <param name="propertyName">Name of the target property.</param>
    ''' <param name="dataSource">DataSource object.</param>
    ''' <param name="dataMember">Name or path of the DataSource property.</param>
    ''' <returns>The created <see cref="Binding"/></returns>
    <System.Runtime.CompilerServices.Extension()>
    Public Function Bind(ByVal Target As IBindableComponent,
                         ByVal propertyName As String,
                         ByVal dataSource As Object,
                         ByVal dataMember As String,
                         Optional ByVal SourceUpdateMode As DataSourceUpdateMode = DataSourceUpdateMode.OnPropertyChanged,
                         Optional ByVal ControlUpdateMode As ControlUpdateMode = ControlUpdateMode.OnPropertyChanged) As Binding

        Dim b = New Binding(propertyName, dataSource, dataMember) With {
            .ControlUpdateMode = ControlUpdateMode,
            .DataSourceUpdateMode = SourceUpdateMode
        }
        Target.DataBindings.Add(b)
        Return b
    End Function

    ''' <summary>
    ''' Ask the user a single file path
    ''' </summary>
    ''' <param name="Title">Dialog title.</param>
    ''' <param name="Filter">Filter (ex. '<c>"Bmp|*.bmp|Png|*.png"</c>').</param>
    ''' <returns>The selected file path</returns>
    <System.Runtime.CompilerServices.Extension()>
    Public Function GetUserFile(ByVal Title As String,
                                Optional ByVal Filter As String = "All Files|*.*",
                                Optional ByVal CheckFileExists As Boolean = True) As String
        Dim dialog As New OpenFileDialog With {
                .Filter = Filter,
                .CheckFileExists = CheckFileExists,
                .Multiselect = False,
                .Title = Title
            }
        Using dialog
            If (dialog.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                Return dialog.FileName
            End If
        End Using
        Return Nothing
    End Function

    ''' <summary>
    ''' Ask the user to select a folder.
    ''' </summary>
    ''' <param name="Title">Dialog title.</param>
    ''' <param name="BasePath">Base folder path or an empty <see cref="String"/>.</param>
    ''' <returns>The selected file path</returns>
    <System.Runtime.CompilerServices.Extension()>
    Public Function GetUserFolder(ByVal Title As String,
                                  Optional ByVal BasePath As String = "") As String

        Dim dialog As New FolderBrowserDialog With {.Description = Title,
                                              .SelectedPath = BasePath}
        Using dialog

            If (dialog.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                Return dialog.SelectedPath
            End If

        End Using
        Return Nothing
    End Function

    ''' <summary>
    ''' Save a text file on disk after ask a file path to the user.
    ''' </summary>
    ''' <param name="Text">The text to save in the file.</param>
    ''' <param name="PromptTitle">File dialog title.</param>
    ''' <param name="FileName">Default file name.</param>
    ''' <param name="DefaultExtension">Default extension.</param>
    ''' <param name="AddExtension">Automaticaly add default extension to the file path.</param>
    ''' <param name="Filter">Filter (ex. '<c>"Bmp|*.bmp|Png|*.png"</c>').</param>
    ''' <param name="ShowInFolder">Open a explorer window after saving.</param>
    ''' <returns>The saved file path.</returns>
    <System.Runtime.CompilerServices.Extension()>
    Public Function SaveTextToFileWithPrompt(ByVal Text As String,
                                             ByVal PromptTitle As String,
                                             Optional ByVal FileName As String = "New File",
                                             Optional ByVal DefaultExtension As String = "",
                                             Optional ByVal AddExtension As Boolean = False,
                                             Optional ByVal Filter As String = "",
                                             Optional ByVal ShowInFolder As Boolean = False) As String

        Dim d As New SaveFileDialog With {.Title = PromptTitle,
                                                            .FileName = FileName,
                                                            .AddExtension = AddExtension,
                                                            .DefaultExt = DefaultExtension,
                                                            .Filter = Filter}
        Using d
            If d.ShowDialog() = Windows.Forms.DialogResult.OK Then
                File.WriteAllText(d.FileName, Text)
                If ShowInFolder Then FileUtils.ShowFileInExplorer(d.FileName)
                Return d.FileName
            End If
        End Using
        Return Nothing
    End Function

    ''' <summary>
    ''' Ask the user to select files.
    ''' </summary>
    ''' <param name="Title">Dialog title.</param>
    ''' <param name="Filter">Filter (ex. '<c>"Bmp|*.bmp|Png|*.png"</c>').</param>
    ''' <returns>The selected files paths.</returns>
    <System.Runtime.CompilerServices.Extension()>
    Public Function GetUserFiles(ByVal Title As String, Optional ByVal Filter As String = "All Files|*.*", Optional ByVal CheckFileExists As Boolean = True) As String()
        Dim dialog As New OpenFileDialog With {
                .Filter = Filter,
                .CheckFileExists = CheckFileExists,
                .Multiselect = True,
                .Title = Title
            }
        Using dialog
            If (dialog.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                Return dialog.FileNames
            End If
        End Using
        Return Nothing
    End Function

End Module

End Namespace
