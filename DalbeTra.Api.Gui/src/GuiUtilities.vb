' Shared Windows Forms helpers that put dialogs in front of saving, project creation, data source
' picking, id matching, multi-record edits and transfer inputs. Most methods show a dialog and act
' only when it closes with OK or Yes. Otherwise they report through a False return, Nothing, a
' WarningException or the event's Cancel flag. Saving goes through the object's SerializeAs, and
' MakeSafeFileName picks a free path for new projects.
Imports System.ComponentModel
Imports System.IO

Namespace DalbeTra.Api.Gui
Public Module GuiUtilities

    ''' <summary>
    ''' Asks for a path and saves the object there, returning True only after SerializeAs succeeds.
    ''' A cancelled dialog or a failed save returns False. A SensDispatcher gets the project filter
    ''' and extension; any other object gets the component ones.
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
        ' An explicit DefaultName wins. Otherwise the dialog offers the name of the file the
        ' object was last serialized to, without its extension. With neither, it opens with no
        ' name.
        If DefaultName Is Nothing Then
            If Serializable.HasSerializedPath Then DefaultName = Path.GetFileNameWithoutExtension(Serializable.SerializedFilePath)
        End If
        Using Dialog As New SaveFileDialog() With {.AddExtension = True, .Filter = Filter _
                    , .DefaultExt = DefaultExt _
                    , .FileName = DefaultName}
            If Dialog.ShowDialog() = DialogResult.OK Then
                Try
                    If IsProject Then
                        Dim Proj As SensDispatcher = CType(Serializable, SensDispatcher)
                        ' Only the placeholder name is replaced: a project still called New
                        ' Project and saved as Plant.bsxp becomes Plant, while a name the user
                        ' chose is kept.
                        If Proj.Name = "New Project" Then
                            Proj.Name = Path.GetFileNameWithoutExtension(Dialog.FileName)
                        End If
                    End If
                    Serializable.SerializeAs(Dialog.FileName)
                    Return True
                Catch ex As Exception
                    ' Any exception from serializing is shown to the user and becomes a False
                    ' return instead of propagating.
                    MessageBox.Show("The file cannot be saved." & vbCrLf & ex.Message, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
            End If
        End Using
        Return False
    End Function

    ''' <summary>
    ''' Serves as both the Format and the Parse handler, so a True source shows as False and an
    ''' unchecked control writes True back. The value is inverted with Not, so it is meant for
    ''' Boolean bindings.
    ''' </summary>
    Public Sub NegateBinding(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        e.Value = Not e.Value
    End Sub

    ''' <summary>
    ''' Makes a Boolean binding show and write back the opposite value.
    ''' </summary>
    Public Function Negate(ByVal Binding As Binding) As Binding
        AddHandler Binding.Format, AddressOf NegateBinding
        AddHandler Binding.Parse, AddressOf NegateBinding
        ' The value was read before the handlers were attached: read it again, negated.
        Binding.ReadValue()
        Return Binding
    End Function

    ''' <summary>
    ''' Saves a project that has no file yet to a new file named after it in the directory of new
    ''' projects, so that it can be saved again later.
    ''' </summary>
    Public Sub SaveSafeNew(ByVal Project As SensDispatcher)
        ' When the target file already exists, MakeSafeFileName returns a numbered variant, so an
        ' earlier save of a project with the same name is not overwritten.
        Dim FilePath = MakeSafeFileName(Path.Combine(SensDispatcher.GetProjecDefaultAutoSaveDirectory(), Project.Name & ".bsxp"))
        Project.SerializeAs(FilePath)
    End Sub

    ''' <summary>
    ''' Pairs the comma separated links with the comma separated names at the same place; a link
    ''' without a name is named after itself, and blank links are left out.
    ''' </summary>
    Public Function ParseNamedUrls(ByVal Links As String, ByVal Names As String) As List(Of NamedUrl)
        Dim Result As New List(Of NamedUrl)
        ' If turns Nothing into an empty string, whose Split yields one empty item, so Nothing for
        ' Links gives an empty list. Names match links by raw position, so a skipped blank link
        ' still uses up its name. Example: Links "a, ,b,c" with Names "A,,X" gives (a,A), (b,X),
        ' (c,c).
        Dim NamesList = If(Names, "").Split(","c)
        Dim LinksList = If(Links, "").Split(","c)
        For i = 0 To LinksList.Length - 1
            Dim Url = LinksList(i).Trim()
            If Url = "" Then Continue For
            Dim Name = If(i < NamesList.Length, NamesList(i).Trim(), "")
            Result.Add(New NamedUrl(Url, If(Name = "", Url, Name)))
        Next
        Return Result
    End Function

    ''' <summary>
    ''' Shows the changes a transfer is about to make, id columns first and without the hidden
    ''' columns, and returns True when the user accepts them.
    ''' </summary>
    Public Function ReviewChanges(ByVal Changes As DataTable, ByVal IdColumns As String(), ByVal HiddenColumns As String(), ByVal Owner As IWin32Window) As Boolean
        ' The review works on a copy, so removing and reordering columns never alters the table
        ' the caller will apply.
        Dim Shown = Changes.Copy()
        For Each Name In If(HiddenColumns, {})
            If Shown.Columns.Contains(Name) Then Shown.Columns.Remove(Name)
        Next
        Dim Ordinal = 0
        ' Each id column that is present moves to the next leading position, in the order given;
        ' absent names take no position. Example: ids {"Key","Missing","Site"} put Key at 0 and
        ' Site at 1.
        For Each Name In If(IdColumns, {})
            If Shown.Columns.Contains(Name) Then Shown.Columns(Name).SetOrdinal(Ordinal) : Ordinal += 1
        Next
        Using Review As New SampleDataUF(Shown) With {.Text = "Review the changes"}
            ' How the review window is closed does not matter. The answer comes only from the
            ' Yes/No box, which counts every row of the original table.
            Review.ShowDialog(Owner)
        End Using
        Return MessageBox.Show(Owner, String.Format("Apply the {0} change(s)?", Changes.Rows.Count), "DalbeTra", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
    End Function

    ''' <summary>
    ''' The board element to add: with FromClipboard, the one whose XML the clipboard holds; else,
    ''' with AskUser, a new element of the kind the user picks. Nothing when there is none.
    ''' </summary>
    Public Function GetUserBoardElement(ByVal FromClipboard As Boolean, ByVal AskUser As Boolean) As BoardElement
        ' The clipboard is tried first, and a valid element there is returned without asking the
        ' user, even when AskUser is True.
        If FromClipboard AndAlso Clipboard.ContainsText() Then
            Try
                Dim Doc As New Xml.XmlDocument()
                Doc.LoadXml(Clipboard.GetText())
                ' XML with a different root name falls through to the picker, like text that fails
                ' to parse. Only XmlException is caught, so other exceptions from building the
                ' element reach the caller.
                If Doc.DocumentElement.Name = BoardElement.XML_BE_ROOT Then Return BoardElement.FromXmlElement(Doc.DocumentElement)
            Catch ex As Xml.XmlException
                ' Text that is no XML holds no element.
            End Try
        End If
        If Not AskUser Then Return Nothing
        ' Cancelling the picker gives Nothing, which the null-conditional call passes on.
        Dim Picked = ItemPickerUF.Pick(BoardElementProvider.Provider.Instantiators, "Select the element to add", "DisplayName")
        Return Picked?.CreateInstance()
    End Function

    ''' <summary>
    ''' Opens the id match set-up of the viewer on the given views, View first, at the tab page
    ''' named Tab when given.
    ''' </summary>
    Public Sub ConfigureIdMatch(ByVal Viewer As DalbeTraMatchViewer, ByVal Views As IEnumerable(Of SensDataView), ByVal View As SensDataView, Optional ByVal Tab As String = Nothing)
        Dim Project As List(Of SensDataView) = Views.ToList()
        Using Wizard As New IDMatchUF(Viewer, View, Project)
            ' Controls.Find also searches nested controls. The first TabPage with that name
            ' becomes the selected tab of its parent TabControl before the dialog opens. An empty
            ' or unknown Tab leaves the default page.
            Dim Page = If(String.IsNullOrEmpty(Tab), Nothing, Wizard.Controls.Find(Tab, True).OfType(Of TabPage).FirstOrDefault)
            If Page IsNot Nothing Then DirectCast(Page.Parent, TabControl).SelectedTab = Page
            Wizard.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Creates a project on the controller's viewer and lets the user configure it, adding it to
    ''' Dispatchers and returning True only on OK. On cancel the node is disposed and a warning is
    ''' shown. Any other failure shows an error, and both cases return False.
    ''' </summary>
    Public Function TryConfigureNewProject(ByVal Controller As DalbeTraController) As Boolean
        Try
            Dim node = New SensDispatcher(Controller.Viewer)
            Using Dlg As New DataNodeConfigurationUF(node)
                If Dlg.ShowDialog() = DialogResult.OK Then
                    Controller.Dispatchers.Add(node)
                    Return True
                Else
                    node.Dispose()
                    ' Throwing leaves the Using block, so the dialog is disposed before the catch
                    ' below shows the warning.
                    Throw New WarningException("Operation canceled.")
                End If
            End Using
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
        Using Provider As New DataSourceProviderUF(SourcesProvider)
            If Provider.ShowDialog() = DialogResult.OK Then
                ' The creator is the item selected in the provider's list when OK was pressed, and
                ' the source is instantiated only then.
                Dim Creator = CType(Provider.SourcesLbx.SelectedItem, SensDataSourceCreator)
                Dim Source As SensDataSource = Creator.CreateInstance()
                Using Config As New DataSourceConfigurationUF(Source)
                    If Config.ShowDialog() = DialogResult.OK Then
                        Return Source
                    Else
                        Throw New WarningException("Operation canceled.")
                    End If
                End Using
            Else
                Throw New WarningException("Operation canceled.")
            End If
        End Using
    End Function

    ''' <summary>
    ''' Creates the directory if needed, then opens it through the shell with Process.Start. A
    ''' failure in either step shows the same error message.
    ''' </summary>
    Public Sub TryCreateOpenDirectory(ByVal Directory As String)
        Try
            If Not IO.Directory.Exists(Directory) Then
                IO.Directory.CreateDirectory(Directory)
            End If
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
        ' A directory created here is empty, so the target cannot exist yet and is returned
        ' unchanged.
        If Not IO.Directory.Exists(BaseDir) Then
            IO.Directory.CreateDirectory(BaseDir)
            Return TargetFilePath
        End If
        Dim Ext As String = IO.Path.GetExtension(TargetFilePath)
        Dim BaseName As String = IO.Path.GetFileNameWithoutExtension(TargetFilePath)
        Dim AddPath As String = TargetFilePath
        Dim Counter As Integer = 1
        ' Numbering starts at 2. If report.bsxp exists, report-2.bsxp is tried, then
        ' report-3.bsxp, and so on until a name is free.
        Do While IO.File.Exists(AddPath)
            Counter += 1
            AddPath = IO.Path.Combine(BaseDir, BaseName & "-" & Counter.ToString() & Ext)
        Loop
        Return AddPath
    End Function

    ''' <summary>
    ''' Returns True without a prompt for zero or one record. Two independent checks follow, each
    ''' switched on by its own setting and triggered when count reaches its own threshold. Any
    ''' answer other than Yes, including Cancel, gives False. Example: with thresholds 10 and 100
    ''' both enabled, 5 records pass silently, 50 ask once and 500 ask twice.
    ''' </summary>
    Public Function UserConfirmMultiEdit(ByVal owner As IWin32Window, ByVal count As Integer) As Boolean
        If count <= 1 Then Return True
        If My.Settings.MULTI_EDIT_CONFIRMATION AndAlso My.Settings.MULTI_EDIT_CONFIRMATION_NUM <= count Then
            Dim msg = String.Format("Are you sure you want to edit {0} records?", count)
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
    ''' Asks for each missing transfer input in turn, choosing the dialog from the input's flag. A
    ''' cancelled dialog or an empty answer sets e.Cancel and returns at once, so later inputs stay
    ''' unasked while earlier ones keep their new values.
    ''' </summary>
    Public Sub FillMissingTransferInputs(ByVal e As TransferInputsNeededEventArgs)
        For Each input As TransferInput In e.MissingInputs
            Select Case input.Flag
                Case TransferInputFlags.OpenFile, TransferInputFlags.OpenFileSet
                    Using fd As New OpenFileDialog() With {.Title = input.Name, _
                                .Multiselect = (input.Flag = TransferInputFlags.OpenFileSet)}
                        ' The current value becomes the starting file only when it names an
                        ' existing file.
                        If input.Value IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(input.Value.ToString()) _
                                AndAlso File.Exists(input.Value) Then
                            fd.FileName = input.Value
                        End If
                        If fd.ShowDialog() = DialogResult.OK Then
                            input.Value = fd.FileNames
                        Else
                            e.Cancel = True
                            Return
                        End If
                    End Using
                Case TransferInputFlags.SaveFile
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
                Case TransferInputFlags.OpenFolder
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
                    ' Other flags get a text box prefilled with the current value. An empty reply
                    ' counts as cancel, so an empty string cannot be entered.
                    Dim res As String = InputBox(String.Format("Value for missing input '{0}' for transfer", input.Name), "Input", Convert.ToString(input.Value))
                    If String.IsNullOrEmpty(res) Then
                        e.Cancel = True
                        Return
                    End If
                    ' CTypeDynamic converts the text to the input's declared type at run time, and
                    ' text that cannot be converted throws out of this method.
                    input.Value = CTypeDynamic(res, input.Type)
            End Select
        Next
    End Sub

End Module
End Namespace
