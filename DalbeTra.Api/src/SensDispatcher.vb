' Acts as the root of a project: it owns the data node tree, a link to the viewer that hosts it, a
' parameter store and the save, backup and web-sharing settings, and reads and writes all of these
' as one XML element. Both constructors set the viewer before Initialize, because the parameter
' setup reads the viewer's store, and the data node must exist before any file is deserialized
' into it. Save may clear a read-only flag after asking listeners, copies the previous file to a
' dated backup, lets the base class write, and then restores the flag. When loading, viewer
' elements of other viewer types are kept and written back unchanged, and list-change events from
' the data node are passed on to this object's listeners.
Imports DalbeTra.Api.ModelDescription
Imports System.IO
Imports System.ComponentModel
Imports System.Xml
Imports System.Runtime.CompilerServices

Namespace DalbeTra.Api
Public NotInheritable Class SensDispatcher
    Inherits XmlSerializable
    Implements IDisposable
    Implements IVirtualizeStructure

#Region "Misc Properties"

    Public Const DEFAULT_PROJECT_NAME As String = "New Project"

    Sub New(viewer As DalbeTraViewer)
        _Viewer = viewer
        Initialize()
    End Sub

    Sub New(viewer As DalbeTraViewer, filepath As String)
        _Viewer = viewer
        Initialize()
        ' Runs after Initialize so that LoadXmlElementData finds a DataNode to load into and a
        ' parameter store to fill.
        DeserializeFile(filepath)
    End Sub

    Private Sub Initialize()
        LoadParameters()
        _DataNode = New SensDataNode(Me)
        ' The handler is removed in DisposeManagedResources, so Dispose has to be called to detach
        ' this object from the shared licence holder.
        AddHandler LicenceHolder.Holder.LicenceStateChanged, AddressOf LoadLicenceParametersHandler
    End Sub

    ' Displayed name
    Private _Name As String = DEFAULT_PROJECT_NAME
    Public Property Name As String Implements IVirtualizeStructure.Name
        Get
            Return _Name
        End Get
        Set(value As String)
            SetProperty(_Name, value, XML_DSP_NAME)
        End Set
    End Property

    Public Property VirtualPath As String Implements IVirtualizeStructure.VirtualPath
        Get
            Return Nothing
        End Get
        Set(value As String)

        End Set
    End Property

    ' Structure tree
    Private WithEvents _DataNode As SensDataNode
    Public ReadOnly Property DataNode As SensDataNode
        Get
            Return _DataNode
        End Get
    End Property

    ' DalbeTraion Viewer
    Private _UnsupportedSerializedViewers As New List(Of XmlElement)
    ''' <summary>
    ''' Set only by the constructors and may be Nothing, which is why the parameter, path and XML
    ''' code test it before use.
    ''' </summary>
    Public ReadOnly Property Viewer As DalbeTraViewer

    ' Serialized file info
    Public ReadOnly Property Info As String Implements IVirtualizeStructure.Info
        Get
            Return SerializedFilePath
        End Get
    End Property
    ''' <summary>
    ''' Info returns SerializedFilePath, so a change of path refreshes the path-based parameters and
    ''' also raises a change for Info.
    ''' </summary>
    Protected Overrides Sub OnPropertyChanged(<CallerMemberName> Optional PropertyName As String = Nothing)
        MyBase.OnPropertyChanged(PropertyName)
        If PropertyName = NameOf(SerializedFilePath) Then
            LoadFileParameters()
            MyBase.OnPropertyChanged(NameOf(Info))
        End If
    End Sub

#End Region

#Region "Parameters"

    Public ReadOnly Property ParametersStore As New ParametersStore(Function() Name, True)

    Private Sub LoadParameters()
        ' Links this store to the viewer's store when there is a viewer; without one the parent is
        ' Nothing.
        _ParametersStore.ParentStore = Viewer?.ParametersStore
        _ParametersStore.SetParameter("AppVersion", AppInfo.VersionName, True, True)
        LoadLicenceParameters()
        LoadFileParameters()
    End Sub
    Private Sub LoadLicenceParametersHandler(sender As Object, e As LicenceStateChangedEventArgs)
        LoadLicenceParameters()
    End Sub
    Private Sub LoadLicenceParameters()
        _ParametersStore.SetParameter("AppUser", LicenceHolder.Holder.LicensedUser, True, True)
        _ParametersStore.SetParameter("AppLicenceLevel", LicenceHolder.Holder.LicenceLevel.ToString, True, True)
    End Sub
    ''' <summary>
    ''' For an existing file such as C:\Data\Plant.bsxp this gives ProjectDirectory C:\Data and
    ''' ProjectFile Plant.bsxp. For a project that is unsaved, or whose file is missing, the project
    ''' name fills both the path and the file parameters, and the directory is Nothing.
    ''' </summary>
    Private Sub LoadFileParameters()
        If Not String.IsNullOrEmpty(SerializedFilePath) AndAlso File.Exists(SerializedFilePath) Then
            _ParametersStore.SetParameter("ProjectFilePath", SerializedFilePath, True, True)
            _ParametersStore.SetParameter("ProjectDirectory", Path.GetDirectoryName(SerializedFilePath), True, True)
            _ParametersStore.SetParameter("ProjectFile", Path.GetFileName(SerializedFilePath), True, True)
        Else
            _ParametersStore.SetParameter("ProjectFilePath", Name, True, True)
            _ParametersStore.SetParameter("ProjectDirectory", Nothing, True, True)
            _ParametersStore.SetParameter("ProjectFile", Name, True, True)
        End If
    End Sub

#End Region

#Region "Web"

    Private _AllowWebSharing As Boolean = True
    Public Property AllowWebSharing As Boolean
        Get
            Return _AllowWebSharing
        End Get
        Set(value As Boolean)
            SetProperty(_AllowWebSharing, value, XML_DSP_ALLOW_SHARING)
        End Set
    End Property

#End Region

#Region "Serialization"

#Region "Saving"
    Private _PromptReadonlyOverride As Boolean = True
    Public Property PromptReadonlyOverride As Boolean
        Get
            Return _PromptReadonlyOverride
        End Get
        Set(value As Boolean)
            SetProperty(_PromptReadonlyOverride, value, XML_DSP_PROMPT_RO_OVERRIDE)
        End Set
    End Property
    Public Event ReadonlyOverrideNeeded(sender As Object, e As CancelEventArgs)

#Region "Backup on save"

    Private _BackupOnSave As BackupFrequency = BackupFrequency.Daily
    Public Property BackupOnSave As BackupFrequency
        Get
            Return _BackupOnSave
        End Get
        Set(value As BackupFrequency)
            SetProperty(_BackupOnSave, value, XML_DSP_BACKUP_SAVE)
        End Set
    End Property
    ''' <summary>
    ''' A relative value is resolved against the project file's directory when Save makes a backup.
    ''' </summary>
    Private _BackupDirectory As String = ".\Backup"
    Public Property BackupDirectory As String
        Get
            Return _BackupDirectory
        End Get
        Set(value As String)
            SetProperty(_BackupDirectory, value, XML_DSP_BACKUP_DIR)
        End Set
    End Property
    ''' <summary>
    ''' A composite format string whose {0} receives the backup time. With the default, project
    ''' Plant backs up as "Plant - " followed by eight digits for year, month and day, then ".bsxp".
    ''' </summary>
    Private _BackupVersionSuffix As String = " - {0:yyyyMMdd}"
    Public Property BackupVersionSuffix As String
        Get
            Return _BackupVersionSuffix
        End Get
        Set(value As String)
            SetProperty(_BackupVersionSuffix, value, XML_DSP_BACKUP_SUFFIX)
        End Set
    End Property

#End Region

    Public Overrides Sub Save()
        ' Records that this call cleared the read-only flag, so the Finally block sets it again
        ' even when the save throws.
        Dim modifiedROStatus As Boolean = False
        Try
            'Override readonly if needed
            If File.Exists(SerializedFilePath) Then
                Dim projectFile As New FileInfo(SerializedFilePath)
                If projectFile.IsReadOnly Then
                    If Not PromptReadonlyOverride Then
                        Throw New Exception("The project file is read-only, activate the 'read-only override' project " &
                                            "option to allow DalbeTra to try And override anyway.")
                    Else
                        ' Cancel starts as True, so with no handler, or a handler that leaves it
                        ' set, the save is refused.
                        Dim eArgs As New CancelEventArgs() With {.Cancel = True}
                        RaiseEvent ReadonlyOverrideNeeded(Me, eArgs)
                        If eArgs.Cancel Then
                            Throw New Exception($"The Project was not saved as the file is read-only.")
                        Else
                            Try
                                projectFile.IsReadOnly = False
                                modifiedROStatus = True
                            Catch ex As Exception
                                Throw New Exception($"Could not override read-only flag of project {Name} ({SerializedFilePath}){vbNewLine}{ex.Message}")
                            End Try
                        End If
                    End If
                End If
                'Backup
                If BackupOnSave <> BackupFrequency.Never Then
                    Dim projectName As String = Path.GetFileNameWithoutExtension(SerializedFilePath)
                    Dim destinationDirectory As String = FileUtils.GetAbsolutePath(SerializedDirectory, BackupDirectory)
                    Dim makeNewFile As Boolean = True
                    If Directory.Exists(destinationDirectory) Then
                        ' A .bsxp file named as this project's backup for its last write time, and
                        ' whose last write counts as current for the frequency, blocks a new backup
                        ' in this period.
                        If Directory.GetFiles(destinationDirectory, "*.bsxp").Any(Function(f) IsBackupOf(f, projectName) AndAlso BackupOnSave.IsCurrent(New FileInfo(f).LastWriteTime)) Then
                            makeNewFile = False
                        End If
                    Else
                        ' A directory that has just been created holds no backups, so makeNewFile
                        ' stays True.
                        Directory.CreateDirectory(destinationDirectory)
                    End If
                    If makeNewFile Then
                        ' The time is read once so that the file name and the LastWriteTime set
                        ' below are equal, which IsBackupOf needs in order to recognise this
                        ' backup later.
                        Dim backupTime As DateTime = Now
                        Dim backupFileName As String = projectName & String.Format(BackupVersionSuffix, backupTime) & ".bsxp"
                        Dim backupFilePath As String = Path.Combine(destinationDirectory, backupFileName)
                        backupFilePath = FileUtils.MakeSafeFileName(backupFilePath)
                        ' The copy is taken from the file on disk before MyBase.Save rewrites it,
                        ' so the backup holds the previous save. A project with no file on disk
                        ' yet gets no backup.
                        File.Copy(SerializedFilePath, backupFilePath)
                        ' Setting the properties in the initializer applies them straight away, so
                        ' backups carry the backup time and are read-only.
                        Dim backupFile As New FileInfo(backupFilePath) With {.LastWriteTime = backupTime, .IsReadOnly = True}
                    End If
                End If
            End If
            'Save project
            MyBase.Save()
        Finally
            If modifiedROStatus Then
                ' Sets read-only again only when this call cleared it, whatever the outcome of the
                ' save.
                Dim projectFile As New FileInfo(SerializedFilePath) With {.IsReadOnly = True}
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the name the backup would have had from the file's own LastWriteTime and compares
    ''' the start of the name, ignoring case. With the default suffix only the day part counts, so
    ''' any backup written on that day matches.
    ''' </summary>
    Private Function IsBackupOf(filePath As String, projectName As String) As Boolean
        ' Where the name was taken, MakeSafeFileName adds "-2", "-3" and so on.
        Return Path.GetFileName(filePath).StartsWith(projectName & String.Format(BackupVersionSuffix, New FileInfo(filePath).LastWriteTime), StringComparison.OrdinalIgnoreCase)
    End Function

#End Region

    Public Event SourcesListChanged(sender As Object, e As ListChangedEventArgs)
    Public Event BoardsListChanged(sender As Object, e As ListChangedEventArgs)
    ''' <summary>
    ''' The data node's original sender and arguments are passed on unchanged.
    ''' </summary>
    Private Sub SourcesList_Changed(sender As Object, e As ListChangedEventArgs) Handles _DataNode.SourcesListChanged
        RaiseEvent SourcesListChanged(sender, e)
    End Sub
    Private Sub BoardsList_Changed(sender As Object, e As ListChangedEventArgs) Handles _DataNode.BoardsListChanged
        RaiseEvent BoardsListChanged(sender, e)
    End Sub

#End Region

#Region "Source / View"

    Public Function HasSource() As Boolean
        ' False when there is no data node, rather than throwing.
        Return DataNode IsNot Nothing AndAlso DataNode.HasSource
    End Function
    Public Function HasView(IncludeXRef As Boolean) As Boolean
        Return DataNode IsNot Nothing AndAlso DataNode.HasView(IncludeXRef)
    End Function

#End Region

#Region "Paths"

    ''' <summary> Tries to cast the file path into a working path, checks if path is web, environment variable or local absolute or relative </summary>
    Public Function ResolveRelativePath(filePath As String, Optional view As SensDataView = Nothing) As String
        Dim temp As String, fileOut As String

        ' Convert to environment variable
        temp = Trim(filePath)
        ' Expansion comes before every other test, so "%APPDATA%\x" is tested as the expanded
        ' path.
        temp = Environment.ExpandEnvironmentVariables(temp)

        ' Short cut when nothing is there
        If String.IsNullOrEmpty(temp) Then Return Nothing

        ' Environment variable or web adress
        If Uri.IsWellFormedUriString(temp, UriKind.Absolute) Then Return temp
        ' Tests the raw input, so text containing "://" that is not a well-formed absolute URI is
        ' still returned as a web path.
        If filePath.Contains("://") Then Return temp

        ' Local path
        If File.Exists(temp) Then Return temp ' Absolute local path

        ' Try to resolve relative path
        fileOut = ""
        ' Candidate roots are tried in order: the view's relative root, the view's file directory,
        ' the viewer's relative root and then the project directory. The first one for which
        ' IsValidPath succeeds gives the result.
        If view IsNot Nothing Then ' Try view relative paths
            If FileUtils.IsValidPath(view.RelativePathRoot, temp, fileOut) Then Return fileOut
            If FileUtils.IsValidPath(view.SerializedDirectory, temp, fileOut) Then Return fileOut
        End If
        If Viewer IsNot Nothing Then
            If FileUtils.IsValidPath(Viewer.RelativePathRoot, temp, fileOut) Then Return fileOut ' Try viewer
        End If
        If FileUtils.IsValidPath(SerializedDirectory, temp, fileOut) Then Return fileOut ' Try project file directory

        ' Unresolved
        Return temp

    End Function

#End Region

#Region "Misc"
    ''' <summary>
    ''' Per-user roaming path: %APPDATA%\DalbeTra\AutoSave\New.
    ''' </summary>
    Public Shared Function GetProjecDefaultAutoSaveDirectory() As String
        Return Path.Combine(
            Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData),
            "DalbeTra", "AutoSave", "New")
    End Function

    ''' <summary>
    ''' Collects every transfer that touches the view: the data node's cross-view transfers that use
    ''' it, the view's own exports, the transfer viewer's transfers that use it, and the imports of
    ''' an edit view. A transfer found by more than one route appears more than once.
    ''' </summary>
    Public Function GetViewTransfers(View As SensDataView) As DataTransfer()
        Dim transfers As New List(Of DataTransfer)
        transfers.AddRange(DataNode.CrossViewTransfers.Where(Function(t) t.UsesView(View)))
        transfers.AddRange(View.DataExports)
        If Viewer.IsTransferViewer Then transfers.AddRange(Viewer.AsTransferViewer?.Transfers.Where(Function(t) t.UsesView(View)))
        If View.IsEditView Then transfers.AddRange(View.AsEditView.DataImports)
        Return transfers.ToArray
    End Function

    Public Overrides Function ToString() As String
        Return Name
    End Function

#End Region

#Region "Xml"

    Public Const XML_DSP_ROOT As String = "SensDispatcher"
    Public Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_DSP_ROOT
        End Get
    End Property
    Public Const XML_DSP_NAME As String = "Name"
    Public Const XML_DSP_VIEWERS As String = "Viewers"
    Public Const XML_DSP_ALLOW_SHARING As String = "AllowWebSharing"
    Public Const XML_DSP_PROMPT_RO_OVERRIDE As String = "PromptReadonlyOverride"
    Public Const XML_DSP_BACKUP_SAVE As String = "BackupOnSave"
    Public Const XML_DSP_BACKUP_DIR As String = "BackupDirectory"
    Public Const XML_DSP_BACKUP_SUFFIX As String = "BackupVersionSuffix"
    ''' <summary>
    ''' Writes the settings as attributes, then the data node, the parameter store and last the
    ''' Viewers element. LoadXmlElementData matches children by name, so the order of children does
    ''' not matter when loading.
    ''' </summary>
    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
        Dim Elt As XmlElement = xmlDoc.CreateElement(rootName)

        ' Name
        Elt.SetAttribute(XML_DSP_NAME, Name)
        Elt.SetAttribute(XML_DSP_ALLOW_SHARING, AllowWebSharing.ToString)
        Elt.SetAttribute(XML_DSP_PROMPT_RO_OVERRIDE, PromptReadonlyOverride.ToString)
        ' Backup
        Elt.SetAttribute(XML_DSP_BACKUP_SAVE, BackupOnSave.ToString)
        Elt.SetAttribute(XML_DSP_BACKUP_DIR, BackupDirectory)
        Elt.SetAttribute(XML_DSP_BACKUP_SUFFIX, BackupVersionSuffix)

        ' Data Node
        Elt.AppendChild(DataNode.ToXmlDefaultElement(xmlDoc))

        ' Viewers
        Dim ViewerElt As XmlElement = xmlDoc.CreateElement(XML_DSP_VIEWERS)
        Dim AppViewerElt As XmlElement
        ' Without a viewer only the preserved foreign viewer elements are written.
        If Viewer IsNot Nothing Then
            AppViewerElt = Viewer.ToXmlDefaultElement(xmlDoc)
            ViewerElt.AppendChild(AppViewerElt)
        End If
        For Each uvElt As XmlElement In _UnsupportedSerializedViewers
            ' The stored nodes belong to the document they were loaded from, so they are
            ' deep-copied into this document before being appended.
            ViewerElt.AppendChild(xmlDoc.ImportNode(uvElt, True))
        Next
        Elt.AppendChild(ParametersStore.ToXmlDefaultElement(xmlDoc))
        Elt.AppendChild(ViewerElt)

        ' Output
        Return Elt
    End Function

    ''' <summary>
    ''' Child elements are loaded before attributes. An attribute that is absent keeps its current
    ''' value, including the defaults set in the field declarations.
    ''' </summary>
    Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)
        ' Viewers
        _UnsupportedSerializedViewers.Clear()
        For Each ChildNode As XmlNode In Elt.ChildNodes
            Select Case ChildNode.Name
                Case "SensDataNode"
                    ' Source
                    DataNode.LoadXmlElement(ChildNode)

                Case XML_DSP_VIEWERS
                    ' Application Viewer
                    For Each ChildViewerNode As XmlNode In ChildNode.ChildNodes
                        Dim vwType As String = DalbeTraViewer.GetTypeFromXmlElement(ChildViewerNode)
                        ' Viewers are matched on the type name written in the element. Only the
                        ' element for this viewer's exact type is applied, and every other element
                        ' is kept as it is.
                        If Viewer IsNot Nothing AndAlso vwType = Viewer.GetType.Name Then
                            Viewer.LoadXmlElement(ChildViewerNode)
                        Else
                            _UnsupportedSerializedViewers.Add(ChildViewerNode)
                        End If
                    Next

                Case "ParametersStore"
                    ' Data, name and view
                    ParametersStore.LoadXmlElement(ChildNode)

            End Select
        Next ChildNode

        ' Load data and attributes
        For Each xmlAttr As XmlAttribute In Elt.Attributes
            Select Case xmlAttr.Name
                Case XML_DSP_NAME
                    Name = xmlAttr.Value

                Case XML_DSP_ALLOW_SHARING
                    ' Boolean.Parse accepts only "True" or "False", ignoring case and surrounding
                    ' spaces, and throws on any other value, which stops the load.
                    AllowWebSharing = Boolean.Parse(xmlAttr.Value)

                Case XML_DSP_PROMPT_RO_OVERRIDE
                    PromptReadonlyOverride = Boolean.Parse(xmlAttr.Value)

                Case XML_DSP_BACKUP_SAVE
                    BackupOnSave = ConvertUtils.EnumFromString(Of BackupFrequency)(xmlAttr.Value)

                Case XML_DSP_BACKUP_DIR
                    BackupDirectory = xmlAttr.Value

                Case XML_DSP_BACKUP_SUFFIX
                    BackupVersionSuffix = xmlAttr.Value

            End Select

        Next xmlAttr
    End Sub

#End Region

#Region "IDisposable Support"
    Private disposedValue As Boolean ' Pour détecter les appels redondants

    ' IDisposable
    Protected Sub Dispose(disposing As Boolean)
        ' The flag makes later calls do nothing, so the data node is disposed and the licence
        ' handler removed only once.
        If Not Me.disposedValue Then
            If disposing Then
                DisposeManagedResources()
            End If
        End If
        Me.disposedValue = True
    End Sub

    Private Sub DisposeManagedResources()
        DataNode?.Dispose()
        RemoveHandler LicenceHolder.Holder.LicenceStateChanged, AddressOf LoadLicenceParametersHandler
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Ne modifiez pas ce code. Insérez le code de nettoyage dans Dispose(disposing As Boolean).
        Dispose(True)
    End Sub

#End Region

End Class
End Namespace
