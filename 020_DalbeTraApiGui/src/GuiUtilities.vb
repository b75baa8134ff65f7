Imports System.ComponentModel
Imports System.IO

Namespace DalbeTra.Api.Gui
Public Module GuiUtilities

    ''' <summary>
    ''' Returns True only after a successful save. Dialog cancel returns False, and a serialization
    ''' failure is shown to the user and also returns False.
    ''' </summary>
    Public Function SaveAsWithPrompt(ByVal Serializable As XmlSerializable, Optional ByVal DefaultName As String = Nothing) As Boolean
        Dim Filter As String
        Dim DefaultExt As String
        Dim IsProject As Boolean = False
        If TypeOf Serializable Is SensDispatcher Then
            DefaultExt = ".bsxp"
            Filter = "Project Files|*.bsxp|All Files|*.*"
            IsProject = True
        Else
            DefaultExt = ".bsxc"
            Filter = "Component Files|*.bsxc|All Files|*.*"
        End If
        If DefaultName Is Nothing Then
            If Serializable.HasSerializedPath Then DefaultName = Path.GetFileNameWithoutExtension(Serializable.HasSerializedPath)
        End If
        Using Dialog As New SaveFileDialog() With {.AddExtension = True, .Filter = Filter & "|All Files|*.*" _
                    , .DefaultExt = DefaultExt _
                    , .FileName = DefaultName}
            If Dialog.ShowDialog() = DialogResult.OK Then
                Try
                    If IsProject Then
                        Dim Proj As SensDispatcher = CType(Serializable, SensDispatcher)
                        ' A project still carrying the default name takes the chosen file name
                        ' before serialization, so the saved file contains that name.
                        If Proj.Name = "New Project" Then
                            Proj.Name = Path.GetFileNameWithoutExtension(Dialog.FileName)
                        End If
                    End If
                    Serializable.SerializeAs(Dialog.FileName)
                    Return True
                Catch ex As Exception
                    MessageBox.Show("The file cannot be saved." & vbCrLf & ex.Message, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
            End If
        End Using
        Return False
    End Function

    ''' <summary>
    ''' Handler for a binding's Format or Parse event that inverts a Boolean value. It expects
    ''' e.Value to be Boolean.
    ''' </summary>
    Public Sub NegateBinding(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        e.Value = Not e.Value
    End Sub

    Public Sub ConfigureIdMatch(ByVal Viewer As DalbeTraMatchViewer, ByVal View As SensDataView)
        Dim Project As List(Of SensDataView) = View.Parent.Parent.GetViews()
        Using Wizard As New IDMatchUF(Viewer, View, Project)
            Wizard.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Returns True only when the dialog is confirmed and the new dispatcher is added. A cancel is
    ''' shown as a warning and any other failure as an error, and both return False.
    ''' </summary>
    Public Function TryConfigureNewProject(ByVal Controller As DalbeTraController) As Boolean
        Try
            Dim node = New SensDispatcher(Controller.Viewer)
            With New DataNodeConfigurationUF(node)
                If .ShowDialog() = DialogResult.OK Then
                    Controller.Dispatchers.Add(node)
                    Return True
                Else
                    ' The node was never added to the controller, so it is disposed here before
                    ' reporting the cancel.
                    node.Dispose()
                    Throw New WarningException("Operation canceled.")
                End If
            End With
        Catch ex As WarningException
            MessageBox.Show(ex.Message, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Catch ex As Exception
            MessageBox.Show("Node creation error: " & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Shows a DataSourceProviderUF to pick a DataSourceCreator and configures the setup.
    ''' If result is canceled, throws a WarningException.
    ''' </summary>
    ''' <remarks>Takes a parameter so that it is not dependant from the project directly to secure reuse</remarks>
    Public Function PickNewSourceAndConfigure(ByVal SourcesProvider As SensDataSourcesProvider) As SensDataSource
        With New DataSourceProviderUF(SourcesProvider)
            If .ShowDialog() = DialogResult.OK Then
                Dim Creator = CType(.SourcesLbx.SelectedItem, SensDataSourceCreator)
                Dim Source As SensDataSource = Creator.CreateInstance()
                If New DataSourceConfigurationUF(Source).ShowDialog() = DialogResult.OK Then
                    Return Source
                Else
                    Throw New WarningException("Operation canceled.")
                End If
            Else
                Throw New WarningException("Operation canceled.")
            End If
        End With
    End Function

    Public Sub TryCreateOpenDirectory(ByVal Directory As String)
        Try
            If Not IO.Directory.Exists(Directory) Then
                IO.Directory.CreateDirectory(Directory)
            End If
            ' Starting a directory path opens it in the shell's file browser.
            System.Diagnostics.Process.Start(Directory)
        Catch ex As Exception
            MessageBox.Show("The directory does not exist and could not be created: " & Directory & Constants.mnl(2) & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Creates the directory if it does not exist and returns a path to a non existing file path
    ''' closest to the given value.
    ''' </summary>
    Public Function MakeSafeFileName(ByVal TargetFilePath As String) As String
        Dim BaseDir As String = IO.Path.GetDirectoryName(TargetFilePath)
        If Not IO.Directory.Exists(BaseDir) Then
            IO.Directory.CreateDirectory(BaseDir)
            Return TargetFilePath
        End If
        Dim Ext As String = IO.Path.GetExtension(TargetFilePath)
        Dim BaseName As String = IO.Path.GetFileNameWithoutExtension(TargetFilePath)
        Dim AddPath As String = TargetFilePath
        Dim Counter As Integer = 1
        ' The counter is raised before use, so the first alternative is "-2". For example, with
        ' report.csv and report-2.csv taken, the result is report-3.csv.
        Do While IO.File.Exists(AddPath)
            Counter += 1
            AddPath = IO.Path.Combine(BaseDir, BaseName & "-" & Counter.ToString() & Ext)
        Loop
        Return AddPath
    End Function

    ''' <summary>
    ''' Returns True with no prompt for zero or one record. The two settings thresholds apply
    ''' independently, so a count at or above both shows two prompts in turn.
    ''' </summary>
    Public Function UserConfirmMultiEdit(ByVal owner As IWin32Window, ByVal count As Integer) As Boolean
        If count <= 1 Then Return True
        If My.Settings.MULTI_EDIT_CONFIRMATION AndAlso My.Settings.MULTI_EDIT_CONFIRMATION_NUM <= count Then
            Dim msg = String.Format("Are you sure you want to edit {0} records?", count)
            ' The default button is No, so pressing Enter does not confirm. No, Cancel or closing
            ' the box all abort the edit.
            If MessageBox.Show(owner, msg, "DalbeTra - Gentle confirmation", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then
                Return False
            End If
        End If
        If My.Settings.MULTI_EDIT_CONFIRMATION_2 AndAlso My.Settings.MULTI_EDIT_CONFIRMATION_NUM_2 <= count Then
            Dim msg = String.Format("Are you really sure? {0} is a lot...", count)
            If MessageBox.Show(owner, msg, "DalbeTra - Serious confirmation", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Asks for each missing input in order. A cancel in any dialog sets e.Cancel and skips the
    ''' remaining inputs, while values already chosen stay set.
    ''' </summary>
    Public Sub FillMissingTransferInputs(ByVal e As TransferInputsNeededEventArgs)
        For Each input In e.MissingInputs
            Select Case input.Flag
                Case TransferInputFlags.SelectFile, TransferInputFlags.SelectMultiFiles
                    Using fd As New OpenFileDialog() With {.Title = input.Name, _
                                .Multiselect = (input.Flag = TransferInputFlags.SelectMultiFiles)}
                        ' A previous value is preselected only if it names an existing file.
                        If input.Value IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(input.Value.ToString()) _
                                AndAlso File.Exists(input.Value) Then
                            fd.FileName = input.Value
                        End If
                        If fd.ShowDialog() = DialogResult.OK Then
                            ' The value is always set to the FileNames array, even when single
                            ' selection is used.
                            input.Value = fd.FileNames
                        Else
                            e.Cancel = True
                            Return
                        End If
                    End Using
                Case TransferInputFlags.SelectSavePath
                    Using fd As New SaveFileDialog() With {.Title = input.Name}
                        If input.Value IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(input.Value.ToString()) _
                                    AndAlso File.Exists(input.Value) Then
                            fd.FileName = input.Value
                        End If
                        If fd.ShowDialog() = DialogResult.OK Then
                            input.Value = fd.FileName
                        Else
                            e.Cancel = True
                            Return
                        End If
                    End Using
                Case TransferInputFlags.SelectDirectory
                    Using bd As New FolderBrowserDialog()
                        If input.Value IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(input.Value.ToString()) _
                                    AndAlso Directory.Exists(input.Value) Then
                            bd.SelectedPath = input.Value
                        End If
                        If bd.ShowDialog() = DialogResult.OK Then
                            input.Value = bd.SelectedPath
                        Else
                            e.Cancel = True
                            Return
                        End If
                    End Using
                Case Else
                    ' The typed text is converted to the input's declared type.
                    Dim res As String = InputBox(String.Format("Value for missing input '{0}' for transfer", input.Name), "Input", input.Value.ToString())
                    input.Value = CTypeDynamic(res, input.Type)
            End Select
        Next
    End Sub

End Module
End Namespace
