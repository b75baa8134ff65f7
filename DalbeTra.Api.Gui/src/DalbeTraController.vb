Imports System.ComponentModel

Namespace DalbeTra.Api.Gui

    Public Class DalbeTraController
        Implements IDisposable, INotifyPropertyChanged

#Region "INotifyPropertyChanged Section"

        ' Implements INotifyPropertyChanged
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Sets the property value and call OnPropertyChanged if value changed.
        ''' </summary>
        ''' <typeparam name="T"></typeparam>
        ''' <param name="storage">The field holding the property's value.</param>
        ''' <param name="value">The desired value for the property.</param>
        ''' <param name="PropertyName">The property's name (optional if call from property setter).</param>
        ''' <returns>True if the value was changed, false if the existing value matched the desired value.</returns>
        ''' <remarks></remarks>
        Protected Function SetProperty(Of T)(ByRef storage As T, value As T, <System.Runtime.CompilerServices.CallerMemberName> Optional PropertyName As String = Nothing) As Boolean

            ' Object.Equals compares boxed values and handles Nothing on either side. An unchanged
            ' value returns False and raises no PropertyChanged.
            If Object.Equals(storage, value) Then Return False

            storage = value
            OnPropertyChanged(PropertyName)
            Return True

        End Function

        ''' <summary>
        ''' Raises PropertyChanged event.
        ''' Do nothing if the object is disposing.
        ''' Synchronizes the event call on the SynchronizingObject UI thread.
        ''' </summary>
        ''' <param name="PropertyName">The Property name (optional, could be infered from caller member name).</param>
        ''' <remarks></remarks>
        Protected Overridable Sub OnPropertyChanged(<System.Runtime.CompilerServices.CallerMemberName> Optional PropertyName As String = Nothing)

            ' Notifications are dropped while Dispose runs. Clearing dispatchers and detaching
            ' handlers would otherwise reach listeners that are being torn down.
            If _Disposing Then Return

            ' Synchronization
            If SynchronizingObject IsNot Nothing AndAlso SynchronizingObject.InvokeRequired Then

                ' Invoke is synchronous, so the caller waits until the UI thread has raised the
                ' event. Exit Sub prevents the event from being raised a second time on the
                ' calling thread.
                SynchronizingObject.Invoke(New OnPropertyChangedDelegate(AddressOf OnPropertyChanged), New Object() {PropertyName})

                Exit Sub

            End If

            ' Raise Event
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(PropertyName))

        End Sub

#End Region

#Region "Dispose Section"

        ' Disposables: Members must also be disposed
        ' Implements IDisposable

        Private _DisposedValue As Boolean
        Private _Disposing As Boolean

        Protected Overridable Sub Dispose(disposing As Boolean)

            If Not _DisposedValue Then
                Try
                    ' This flag stays set only for the teardown below and is reset in Finally.
                    ' Handlers that check it are silenced only while dispatchers are closed.
                    _Disposing = True

                    ' Detaches from modules and setting events
                    RemoveHandler My.Settings.PropertyChanged, AddressOf Settings_Changed
                    RemoveHandler SensDataSourcesProvider.Provider.SourceSelectionRequired, AddressOf Provider_SourceSelectionRequired

                    RemoveHandler LicenceHolder.Holder.LicenceStateChanged, AddressOf LicenceStateChanged

                    ' Releases subscriber
                    RemoveHandler Viewer.ParametersStore.ParameterValueMissing, AddressOf ParameterStoreValueRequired
                    ' This handler was attached only when the viewer is a match viewer, so it is
                    ' detached under the same condition.
                    If MatchViewer IsNot Nothing Then _
                        RemoveHandler MatchViewer.IdMatchChanged, AddressOf OnViewerIdMatchCanged
                    If ModelExportViewerExtensions.IsModelExportViewer(Viewer) Then _
                        RemoveHandler CType(Viewer, XmlSerializable).PropertyChanged, AddressOf ViewerHasModel_Changed

                    ' Dispose the autorefresh timer
                    If _AutoRefreshTimer IsNot Nothing Then
                        _AutoRefreshTimer.Dispose()
                        _AutoRefreshTimer = Nothing
                    End If

                    ' Close all dispatchers
                    If Dispatchers IsNot Nothing Then

                        For Each Dispatcher In Dispatchers
                            Dispatcher.Dispose()
                            Dispatcher = Nothing
                        Next

                        _Dispatchers = Nothing

                    End If

                Finally
                    _Disposing = False
                End Try
            End If
            _DisposedValue = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

#End Region

#Region " General Access to Viewer and Manager "

        ' SET as constructed with viewer and managing synchronizing object

        Public ReadOnly Viewer As DalbeTraViewer

        Public ReadOnly SelectionViewer As DalbeTraSelectionViewer
        Public Property IsSelectionViewer As Boolean

        Public ReadOnly MatchViewer As DalbeTraMatchViewer
        Public ReadOnly IsMatchViewer As Boolean

        Public ReadOnly AppearanceViewer As DalbeTraAppearancesViewer
        Public ReadOnly IsAppearancesViewer As Boolean

        Public ReadOnly TransferViewer As ITransferViewer
        Public ReadOnly IsTransferViewer As Boolean

        Public Sub New(viewer As DalbeTraViewer, Optional synchronizingObject As ISynchronizeInvoke = Nothing)
            ' VISUAL BASIC CLASS INITIALIZER
            ' SET the inner viewer and the UI marshalling object
            MyBase.New()

            ' Stores the viewer
            Me.Viewer = viewer
            Me.SynchronizingObject = synchronizingObject

            ' Updates settings if needed
            If Not My.Settings._SETTINGS_UPGRADED Then
                My.Settings.Upgrade()
                My.Settings._SETTINGS_UPGRADED = True
            End If

            ' Attaches to modules
            AddHandler My.Settings.PropertyChanged, AddressOf Settings_Changed
            AddHandler SensDataSourcesProvider.Provider.SourceSelectionRequired, AddressOf Provider_SourceSelectionRequired

            ' Checks the type
            If TypeOf viewer Is DalbeTraSelectionViewer Then
                SelectionViewer = viewer
                IsSelectionViewer = True
            End If

            If TypeOf viewer Is DalbeTraMatchViewer Then
                MatchViewer = viewer
                IsMatchViewer = True
                AddHandler MatchViewer.IdMatchChanged, AddressOf OnViewerIdMatchCanged
                SyncMatchViewerSettings()
            End If

            If TypeOf viewer Is DalbeTraAppearancesViewer Then
                AppearanceViewer = viewer
                IsAppearancesViewer = True
                SyncAppearanceViewerSettings()
            End If

            If TransferViewerExtension.IsTransferViewer(viewer) Then
                TransferViewer = viewer
                IsTransferViewer = True
            End If

            If ModelExportViewerExtensions.IsModelExportViewer(viewer) Then _
                AddHandler CType(viewer, XmlSerializable).PropertyChanged, AddressOf ViewerHasModel_Changed

            ' Monitors the requests of parameters
            AddHandler viewer.ParametersStore.ParameterValueMissing, AddressOf ParameterStoreValueRequired

            ' Monitors licence state changes to close unvalid dispatchers
            AddHandler LicenceHolder.Holder.LicenceStateChanged, AddressOf LicenceStateChanged

            ' Loads and binds last open dispatchers
            ReloadSourcesLibraries(True)
            ReloadElementLibraries(False)
            ' Restoring is asynchronous, so the constructor returns before the last open projects
            ' are added.
            If My.Settings.RESTORE_LAST_OPEN Then RestoreLastOpenFiles(False)

        End Sub

        Private Sub Settings_Changed(sender As Object, e As PropertyChangedEventArgs)
            ' The case labels must match the settings property names exactly. Each change is
            ' forwarded only when the viewer has the matching capability.
            Select Case e.PropertyName
                Case "ID_CHECK_ANCESTORS"
                    If IsMatchViewer Then MatchViewer.MatchInheritance = My.Settings.ID_CHECK_ANCESTORS

                Case "ID_CHECK_DESCENDANTS"
                    If IsMatchViewer Then MatchViewer.MatchDescendance = My.Settings.ID_CHECK_DESCENDANTS

                Case "TRIG_FILTER_GRID"
                    If IsMatchViewer Then MatchViewer.SyncViewerFilter = My.Settings.TRIG_FILTER_GRID

                Case "TRIG_SELECT_GRID"
                    If IsMatchViewer Then MatchViewer.SyncViewerSelection = My.Settings.TRIG_SELECT_GRID

                Case "TRIG_SELECT_3D"
                    If IsMatchViewer Then MatchViewer.SyncViewSelection = My.Settings.TRIG_SELECT_3D

                Case "TRIG_REFRAME_3D"
                    If IsMatchViewer Then MatchViewer.IsReframingActive = My.Settings.TRIG_REFRAME_3D

                Case "TRIG_AUTO_FIT_RATIO"
                    If IsMatchViewer Then MatchViewer.FitRatio = My.Settings.TRIG_AUTO_FIT_RATIO

                Case "TRIG_REFRAME_MODE"
                    If IsMatchViewer Then MatchViewer.FitMode = My.Settings.TRIG_REFRAME_MODE

                Case "TRIG_ISOLATE_SELECTION"
                    If IsAppearancesViewer Then AppearanceViewer.IsIsolatingActive = My.Settings.TRIG_ISOLATE_SELECTION

            End Select
        End Sub

        ''' <summary>
        ''' The constructor applies the current settings once. After that, Settings_Changed mirrors
        ''' single changes.
        ''' </summary>
        Private Sub SyncMatchViewerSettings()
            MatchViewer.MatchInheritance = My.Settings.ID_CHECK_ANCESTORS
            MatchViewer.MatchDescendance = My.Settings.ID_CHECK_DESCENDANTS
            MatchViewer.SyncViewerFilter = My.Settings.TRIG_FILTER_GRID
            MatchViewer.SyncViewerSelection = My.Settings.TRIG_SELECT_GRID
            MatchViewer.SyncViewSelection = My.Settings.TRIG_SELECT_3D
            MatchViewer.IsReframingActive = My.Settings.TRIG_REFRAME_3D
            MatchViewer.FitRatio = My.Settings.TRIG_AUTO_FIT_RATIO
            MatchViewer.FitMode = My.Settings.TRIG_REFRAME_MODE
        End Sub

        Private Sub SyncAppearanceViewerSettings()
            AppearanceViewer.IsIsolatingActive = My.Settings.TRIG_ISOLATE_SELECTION
        End Sub

        Public Sub SaveSettings()

            ' Saves settings
            My.Settings.Save()

            ' Auto saves dispatchers
            If LicenceHolder.Holder.IsValidAdmin(False, True) Then
                ' Modes other than All and Active save no dispatcher here.
                Select Case My.Settings.AUTO_SAVE_MODE

                    Case AutoSaveMode.All
                        For Each Dispatcher In Me.Dispatchers
                            If Dispatcher.HasUnsavedEdit Then SafeSaveDispatcher(Dispatcher)
                        Next

                    Case AutoSaveMode.Active
                        Dim SavedOne As Boolean = False
                        For Each Dispatcher In Me.Dispatchers
                            Dim DisSources As List(Of SensDataView) = Dispatcher.DataNode.GetViews(False)
                            ' Active mode treats a dispatcher as active when at least one of its
                            ' views has loaded data. Only those with unsaved edits are saved.
                            If DisSources.Any(Function(v) v.DataLoaded) Then
                                If Dispatcher.HasUnsavedEdit Then ' Only save edited sources
                                    SafeSaveDispatcher(Dispatcher)
                                    SavedOne = True
                                End If
                            End If
                        Next
                        ' When no dispatcher with loaded data was saved, only the first dispatcher
                        ' is considered, whether or not its views are loaded.
                        If Not SavedOne Then
                            ' Still no dispatcher with loaded view in edit mode
                            Dim FirstDispatcher As SensDispatcher = Me.Dispatchers.FirstOrDefault
                            If FirstDispatcher IsNot Nothing AndAlso FirstDispatcher.HasUnsavedEdit Then
                                ' Save the first dispatcher without checking views dataloaded (empty)
                                SafeSaveDispatcher(FirstDispatcher)
                            End If
                        End If

                End Select
            End If

        End Sub

        Private Sub SafeSaveDispatcher(dsp As SensDispatcher)

            Try
                ' Saving requires editing to be enabled. EnableEditing may raise
                ' EditingPasswordRequired through the dispatcher.
                If Not dsp.IsEditingEnabled Then dsp.EnableEditing(Nothing)
                dsp.Save()
            Catch
                ' Avoids loosing data
                ' Save on editing the temporary location with back up timestamp
                If Not dsp.IsEditingEnabled Then
                    ' cannot be opened if cannot be enabled editing
                    Exit Sub
                End If
                Dim BackupDir As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "DalbeTra", "Backup")
                ' The backup name is the dispatcher name followed by "_Backup" and a yyMMdd-HHmmss
                ' timestamp. The dispatcher keeps this new name in memory after the copy is saved.
                Dim BackupName As String = String.Format("{0}_Backup{1:yyMMdd-HHmmss}", dsp.Name, Now())
                dsp.Name = BackupName
                IO.Directory.CreateDirectory(BackupDir)
                ' Errors in this backup path are not caught here and reach the caller of
                ' SaveSettings.
                dsp.SaveAs(IO.Path.Combine(BackupDir, BackupName & ".bsxp"))
            End Try

        End Sub

        Private Sub LicenceStateChanged(sender As Object, e As LicenceStateChangedEventArgs)

            If UINeedInvoke() Then

                ' Licence events can arrive off the UI thread. Clearing the bound list must happen
                ' on the thread that owns the bindings.
                UIInvoke(New Action(Sub() LicenceStateChanged(sender, e)), Nothing)

            Else

                ' Clear dispatchers in case the licence is change and require file relinking or view hide
                ' On entering or exiting online mode
                ' Or changing online server
                If e.OldMode = LicenceMode.Floating OrElse e.NewMode = LicenceMode.Floating Then _
                    Dispatchers.Clear()

            End If

        End Sub

        ''' <summary>
        ''' This initializer runs before the constructor body, so the drop manager receives a
        ''' controller whose viewer is not yet set.
        ''' </summary>
        Public ReadOnly Property DropManager As FileDragDropManager = New FileDragDropManager(Me)

        ' SET user interface synchro object
        Public Property SynchronizingObject As ISynchronizeInvoke

        Private Function UINeedInvoke() As Boolean
            If SynchronizingObject Is Nothing Then Return False
            Return SynchronizingObject.InvokeRequired
        End Function

        Private Function UIInvoke(method As [Delegate], args() As Object) As Object
            If SynchronizingObject Is Nothing Then Return Nothing
            ' Nothing is marshalled once disposal has started or finished. Callers receive Nothing
            ' instead.
            If _Disposing OrElse _DisposedValue Then Return Nothing
            Return SynchronizingObject.Invoke(method, args)
        End Function

        Private Function UIMessageBox(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
            ' UI invoke threadsafe messagebox
            If SynchronizingObject Is Nothing Then Return MessageBox.Show(text, caption, buttons, icon)

            Return UIInvoke(Function() MessageBox.Show(text, caption, buttons, icon), Nothing)

        End Function

        ''' <summary>
        ''' This delegate is used for threadsafe OnPropertyChanged invoke.
        ''' </summary>
        ''' <param name="PropertyName">The Property name to raise the event with.</param>
        ''' <remarks>Defined only for the used evens.</remarks>
        Private Delegate Sub OnPropertyChangedDelegate(PropertyName As String)

#End Region

#Region " MatchViewer Accessors"

        Public Function GetActiveIdMatch() As IDMatch
            Return GetIdMatch(ActiveView)
        End Function

        ''' <summary>
        ''' Returns the current ID realtionship with a specific view within the current Match Viewer disciplines.
        ''' If the current Viewer is not a match viewer, returns Nothing.
        ''' </summary>
        ''' <param name="View"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetIdMatch(View As SensDataView) As IDMatch
            ' Gets the match between the given source node and viewer

            If View Is Nothing OrElse Not IsMatchViewer Then Return Nothing

            ' The viewer is cast only after IsMatchViewer has been checked. Non-match viewers
            ' always get Nothing.
            Return CType(Viewer, DalbeTraMatchViewer).GetIdMatch(View)

        End Function

        ''' <summary>
        ''' Triggered when the selection or inheritance relationship changes within an expert Match Viewer.
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Public Event ViewerIdMatchChanged(sender As Object, e As EventArgs)

        Private Sub OnViewerIdMatchCanged(sender As Object, e As EventArgs)
            ' Launches the match changed event
            RaiseEvent ViewerIdMatchChanged(Me, e)
        End Sub

#End Region

#Region " DISPATCHERS DIRECT DISPATCHERS Accessors"

        ' A link between a view and a viewer is characterised by a dispactcher

        ' SET Manipulation and query access to the dispatchers

        Private WithEvents _ActiveDispatcherMonitor As SensDispatcher
        Private _CachedConfigurationActiveView As SensDataView
        Private _CachedConfigurationBoardViews As List(Of SensDataView)

        Private Sub MonitorActiveDispatcher()

            ' Releases previous monitor
            If _ActiveDispatcherMonitor IsNot Nothing Then
                RemoveHandler _ActiveDispatcherMonitor.ParametersStore.ApplyingConfiguration, AddressOf ActiveDispatcher_ApplyingConfiguration
                RemoveHandler _ActiveDispatcherMonitor.ParametersStore.ConfigurationApplied, AddressOf ActiveDispatcher_ConfigurationApplied
                RemoveHandler _ActiveDispatcherMonitor.ParametersStore.ConfigurationChangeError, AddressOf ParameterStoreConfigurationChangedError
            End If

            ' Sets the active dispatcher
            _ActiveDispatcherMonitor = ActiveDispatcher

            ' Attaches to the new one
            If _ActiveDispatcherMonitor IsNot Nothing Then
                AddHandler _ActiveDispatcherMonitor.ParametersStore.ApplyingConfiguration, AddressOf ActiveDispatcher_ApplyingConfiguration
                AddHandler _ActiveDispatcherMonitor.ParametersStore.ConfigurationApplied, AddressOf ActiveDispatcher_ConfigurationApplied
                AddHandler _ActiveDispatcherMonitor.ParametersStore.ConfigurationChangeError, AddressOf ParameterStoreConfigurationChangedError
            End If

            ' Sends auto discipline update
            OnPropertyChanged("CanWebShare")
            OnPropertyChanged("IsWebSharingAllowed")

        End Sub

        ''' <summary>
        ''' ApplyingConfiguration and ConfigurationApplied work as a pair. The views captured here
        ''' are restored or reloaded once the new configuration is in place.
        ''' </summary>
        Private Sub ActiveDispatcher_ApplyingConfiguration(sender As Object, e As EventArgs)
            ' Caches the active view and boards view to reset them accordingly to the new configuration
            ' The active dispatcher cannot changed during the process

            _CachedConfigurationActiveView = ActiveView
            _CachedConfigurationBoardViews = ActiveBoard?.GetViews(True).ToList

        End Sub

        Private Sub ActiveDispatcher_ConfigurationApplied(sender As Object, e As EventArgs)
            ' Reset the active view and boards view according to the new configuration

            Try

                ' A configuration change can orphan the active view and clear it. The cached view
                ' is re-activated only in that case; otherwise the cached board views are checked.
                If ActiveView Is Nothing AndAlso _CachedConfigurationActiveView IsNot Nothing Then

                    ' Restore the selection as it may have been invalid
                    SetActiveView(_CachedConfigurationActiveView, RefreshReason.User)

                ElseIf Not IsNullOrEmpty(_CachedConfigurationBoardViews) Then

                    ' Check if board views need reset
                    _CachedConfigurationBoardViews.Where(Function(v) Not v.DataLoaded).ToList.ForEach(
                        Sub(v) v.Refresh(RefreshReason.User))

                End If

            Finally
                ' The cache is cleared even when restoring fails, so a later ConfigurationApplied
                ' cannot reuse views from an earlier configuration.
                _CachedConfigurationActiveView = Nothing
                _CachedConfigurationBoardViews = Nothing
            End Try

        End Sub

        Private Sub ParameterStoreConfigurationChangedError(sender As Object, e As ConfigurationChangeErrorEventArgs)
            ' Default warning on configuration failure + handled by default

            If e.Handled Then Exit Sub

            UIMessageBox(String.Format("Configuration changed error: {0}{1}", ControlChars.NewLine, e.Exception.Message),
                         "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)

            e.Handled = True

        End Sub

        Private Sub ParameterStoreValueRequired(sender As Object, e As ParameterMissingEventArgs)
            '   Ask the user to manually specify the value

            Try

                ' If the dialog throws, e.Value stays unset and the store receives no value for
                ' this parameter.
                e.Value = ParameterMissingUF.GetManualParameterValue(e.RootStore, e.ParameterSystemName)

            Catch exp As Exception
                UIMessageBox(String.Format("Failed to get parameter value: {0}{1}", ControlChars.NewLine, exp.Message),
                             "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End Sub

#End Region

#Region " DISPATCHERS KEY ACCESSOR "

        ' Access to the active dispatchers
        ' Load, save, close and restore dispatchers list

        ' SET manipulation and query of the whole list

        Private WithEvents _Dispatchers As BindingList(Of SensDispatcher) = New BindingList(Of SensDispatcher) With {.RaiseListChangedEvents = True}
        Public ReadOnly Property Dispatchers As BindingList(Of SensDispatcher)
            Get
                Return _Dispatchers
            End Get
        End Property

        Public ReadOnly Property ActiveDispatcher As SensDispatcher
            Get
                ' Returns the dispatcher of the active source or board
                If ActiveSource IsNot Nothing AndAlso Not ActiveSource.IsOrphan Then Return ActiveSource.Parent.Parent
                ' The board is consulted only when there is no attached active source. Activating
                ' a view clears the board, so at most one of them is set.
                If ActiveBoard IsNot Nothing AndAlso Not ActiveBoard.IsOrphan Then Return ActiveBoard.Parent.Parent
                Return Nothing
            End Get
        End Property

        Public Function IsActiveDispatcher(Dispatcher As SensDispatcher) As Boolean
            ' Returns true if the given dispatcher is the active one.
            Return Object.Equals(Dispatcher, ActiveDispatcher)
        End Function

        Public Sub AddProjectFromFile(filePath As String)
            ' Add a dispatcher from file.
            If IsProjectOpen(filePath) Then Exit Sub ' Project already open

            Me.Dispatchers.Add(New SensDispatcher(Viewer, filePath))

        End Sub

        Public Function IsProjectOpen(filePath As String) As Boolean

            Return Dispatchers.Any(Function(d) d.SerializedFilePath = filePath)

        End Function

        Public Sub CloseProject(Dispatcher As SensDispatcher)
            ' Closes a given dispatcher.
            ' Required for clean dispatcher cycling: remove from public collection, remove sources, disconnect its events
            If Me.Dispatchers.Contains(Dispatcher) Then

                Dispatchers.Remove(Dispatcher)
                Dispatcher.Dispose()

            End If

        End Sub

        Public Function GetActiveOrFirstDispatcher() As SensDispatcher
            ' Return the current active dispatcher or the first one available
            If ActiveDispatcher IsNot Nothing Then Return ActiveDispatcher

            Return Dispatchers.FirstOrDefault

        End Function

        Private _RecentFiles As New RecentFiles
        Private _RecentFilesLoaded As Boolean = False
        Private ReadOnly Property RecentFiles As RecentFiles
            Get
                ' Loads the list just in time
                If Not _RecentFilesLoaded Then
                    ' The recent list is parsed from settings on first access only. Later changes
                    ' are written back through UpdateRecentFilesSetting.
                    _RecentFiles.ParseText(My.Settings.RECENT_FILES)
                    _RecentFilesLoaded = True
                End If
                Return _RecentFiles
            End Get
        End Property

        Public Function GetAllRecentFiles() As String()
            Return Me.RecentFiles.GetAllFiles
        End Function

        Public Function GetPinnedFiles() As String()
            Return Me.RecentFiles.Pinned.ToArray
        End Function

        Public Function GetRecentFiles() As String()
            Return Me.RecentFiles.Recent.ToArray
        End Function

        Private Sub Dispatchers_PathsListChanged(sender As Object, e As ListChangedEventArgs) Handles _Dispatchers.ListChanged
            ' Maintains the recent files basing on the serializedPath of the dispatchers

            If UINeedInvoke() Then UIInvoke(New Action(Sub() Dispatchers_PathsListChanged(sender, e)), Nothing) : Exit Sub

            Try
                ' An ItemChanged event counts only when the SerializedFilePath property changed,
                ' for example after Save As. Other property edits do not rewrite the settings.
                Dim refreshAutoLoad As Boolean = e.ListChangedType = ListChangedType.ItemChanged AndAlso
                                                 e.PropertyDescriptor.Name = "SerializedFilePath"
                If refreshAutoLoad OrElse StructureChanged(e.ListChangedType, True) Then SaveDispatchersFilesListSetting()

                If refreshAutoLoad OrElse e.ListChangedType = ListChangedType.ItemAdded Then
                    ' For ItemAdded and ItemChanged, NewIndex is the index of the affected
                    ' dispatcher in the list.
                    AddRecentFile(Me._Dispatchers.Item(e.NewIndex).SerializedFilePath)
                    UpdateRecentFilesSetting()
                End If
            Catch msgEX As Exception
                UIMessageBox("An error occured, the changes in the project list may not be saved." & ControlChars.NewLine & msgEX.Message,
                         "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End Sub

        Public Sub AddRecentFile(FilePath As String)
            RecentFiles.AddRecent(FilePath)
            UpdateRecentFilesSetting()
            OnRecentFilesChanged(EventArgs.Empty)
        End Sub

        Public Sub SetRecentFilePin(FilePath As String, Pinned As Boolean)
            If Pinned Then
                RecentFiles.PinRecentFile(FilePath)
            Else
                RecentFiles.UnPinRecentFile(FilePath)
            End If
            UpdateRecentFilesSetting()
            OnRecentFilesChanged(EventArgs.Empty)
        End Sub

        Public Sub RemoveRecentFile(FilePath As String)

            Me.RecentFiles.RemoveRecent(FilePath)
            UpdateRecentFilesSetting()
            OnRecentFilesChanged(EventArgs.Empty)

        End Sub

        Public Sub RemoveRecentFiles()

            Me.RecentFiles.Clear()
            UpdateRecentFilesSetting()
            OnRecentFilesChanged(EventArgs.Empty)

        End Sub

        Public Sub RemoveInvalidRecentFiles()
            ' Checks existence on the file system

            Dim CorrectionDone As Integer = 0

            ' The loop runs backwards because RemoveRecent shrinks the list being indexed.
            For i As Integer = Me.RecentFiles.Pinned.Count - 1 To 0 Step -1
                Dim cFile As String = Me.RecentFiles.Pinned(i)
                If Not IO.File.Exists(cFile) Then
                    Me.RecentFiles.RemoveRecent(cFile)
                    CorrectionDone += 1
                End If

            Next

            For i As Integer = Me.RecentFiles.Recent.Count - 1 To 0 Step -1
                Dim cFile As String = Me.RecentFiles.Recent(i)
                If Not IO.File.Exists(cFile) Then
                    Me.RecentFiles.RemoveRecent(cFile)
                    CorrectionDone += 1
                End If

            Next

            ' Settings are written and the event is raised only when at least one entry was
            ' removed.
            If CorrectionDone > 0 Then
                UpdateRecentFilesSetting()
                OnRecentFilesChanged(EventArgs.Empty)
            End If

        End Sub

        Public Event RecentFilesChanged(sender As Object, e As EventArgs)

        Protected Sub OnRecentFilesChanged(e As System.EventArgs)
            RaiseEvent RecentFilesChanged(Me, e)
        End Sub

        Private Sub UpdateRecentFilesSetting()
            My.Settings.RECENT_FILES = Me.RecentFiles.ToText
        End Sub

        Private Const DISP_SEP As String = ";"
        Private Sub SaveDispatchersFilesListSetting()
            ' Paths are joined with ";" and restored with Split on the same constant, so each path
            ' must be free of ";". For example, two projects A.bsxp and B.bsxp are stored as
            ' "A.bsxp;B.bsxp".
            My.Settings.CX_DISPATCHER_FILES = Join(Me.Dispatchers.Select(Function(d) d.SerializedFilePath).ToArray, DISP_SEP)
        End Sub

        Private _IsRestoringProjects As Boolean = False
        Public ReadOnly Property IsRestoringProjects As Boolean
            Get
                Return _IsRestoringProjects
            End Get
        End Property

        Public Sub RestoreLastOpenFiles(resetExceptions As Boolean)

            If resetExceptions Then ClearExtensionsLoadingException()

            ' Load project files on a background worker
            Dim restoreWorker As New BackgroundWorker
            AddHandler restoreWorker.DoWork, AddressOf RestoreLastOpenFilesWork
            AddHandler restoreWorker.RunWorkerCompleted, AddressOf RestoreLastOpenFilesCompleted
            ' The flag is raised before the worker starts and is cleared only in the completed
            ' handler's Finally block. Cancellation and errors still reset it.
            SetProperty(_IsRestoringProjects, True, NameOf(IsRestoringProjects))
            restoreWorker.RunWorkerAsync(Dispatchers.Select(Function(d) d.SerializedFilePath).ToList)

        End Sub

        ''' <summary>
        ''' This runs on the BackgroundWorker thread. It only builds the list of paths to open; the
        ''' dispatchers are created in the completed handler.
        ''' </summary>
        Private Sub RestoreLastOpenFilesWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
            Dim Exceptions As New List(Of Exception)
            Dim FilesToLoad As New List(Of String)

            ' Gets last open file names
            Dim LastOpenFiles As String() = Split(My.Settings.CX_DISPATCHER_FILES, DISP_SEP)

            ' Retreives the serialized files if exists or not open byother CX
            For Each file In LastOpenFiles

                Try
                    ' Paths already open are skipped, so a restore after opening the same project
                    ' by hand does not duplicate it.
                    If DirectCast(e.Argument, List(Of String)).Contains(file) Then Continue For ' Already open

                    If IO.File.Exists(file) OrElse XmlSerializable.IsSerializationUrl(file) Then FilesToLoad.Add(file)

                Catch exp As Exception
                    ' Project file is not valid
                    Exceptions.Add(exp)
                End Try
            Next

            ' The result is set before the aggregated exception is thrown, but the completed
            ' handler ignores it once Error is set.
            e.Result = FilesToLoad

            ' If Exceptions Then throw an aggregated exceptions
            If Exceptions.Count > 0 Then Throw New AggregateException(Exceptions.ToArray)

        End Sub

        Private Sub RestoreLastOpenFilesCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
            ' Handles visual updated after success
            Try
                If e.Cancelled Then Exit Sub
                ' RunWorkerCompletedEventArgs.Result throws when Error is set, so Result is only
                ' read on the Else branch. When any path raised during the scan, none of the found
                ' files is opened in this pass.
                If e.Error IsNot Nothing Then
                    CType(e.Error, AggregateException).InnerExceptions.ToList.ForEach(
                        Sub(ex) AddExtensionLoadingException(ex))
                ElseIf e.Result IsNot Nothing Then
                    DirectCast(e.Result, List(Of String)).ForEach(Sub(f) TryAddProjectFromFile(f))
                End If
                DirectCast(sender, BackgroundWorker).Dispose()
            Catch restore_ex As Exception
                AddExtensionLoadingException(restore_ex)
            Finally
                SetProperty(_IsRestoringProjects, False, NameOf(IsRestoringProjects))
            End Try
        End Sub

        Private Sub TryAddProjectFromFile([file] As String)
            Try
                AddProjectFromFile([file])
            Catch load_ex As Exception
                AddExtensionLoadingException(load_ex)
            End Try
        End Sub

        Private _ExtensionsLoadingExceptions As New List(Of Exception)
        Public ReadOnly Property ExtensionsLoadingExceptions As Exception()
            Get
                ' Nothing is returned rather than an empty array when there are no errors.
                ' HasExtensionsLoadingException is the test to use.
                If _ExtensionsLoadingExceptions.Count = 0 Then Return Nothing
                Return _ExtensionsLoadingExceptions.ToArray
            End Get
        End Property

        Private Sub AddExtensionLoadingException(Exception As Exception)
            _ExtensionsLoadingExceptions.Add(Exception)
            OnPropertyChanged(NameOf(ExtensionsLoadingExceptions))
            OnPropertyChanged(NameOf(HasExtensionsLoadingException))
        End Sub
        Private Sub ClearExtensionsLoadingException()
            ' Listeners are notified only when there was something to clear.
            If HasExtensionsLoadingException Then
                _ExtensionsLoadingExceptions.Clear()
                OnPropertyChanged(NameOf(ExtensionsLoadingExceptions))
                OnPropertyChanged(NameOf(HasExtensionsLoadingException))
            End If
        End Sub
        Public ReadOnly Property HasExtensionsLoadingException As Boolean
            Get
                Return _ExtensionsLoadingExceptions.Count > 0
            End Get
        End Property

        Public Sub ReloadSourcesLibraries(resetExceptions As Boolean)

            Try

                If resetExceptions Then ClearExtensionsLoadingException()
                SensDataSourcesProvider.Provider.LoadSystemAndUserSourcesLibraries()

            Catch lib_ex As Exception

                AddExtensionLoadingException(lib_ex)

            End Try
        End Sub

        Public Sub ReloadElementLibraries(resetExceptions As Boolean)

            Try

                If resetExceptions Then ClearExtensionsLoadingException()
                BoardElementProvider.Provider.LoadSystemAndUserLibraries()

            Catch lib_ex As Exception

                AddExtensionLoadingException(lib_ex)

            End Try
        End Sub


        ' Key events from the data cache, host the change notifications
        Private Sub Dispatchers_ListChanged(sender As Object, e As ListChangedEventArgs) Handles _Dispatchers.ListChanged

            ' ItemDeleted and Reset are the only list changes that can remove the active
            ' dispatcher.
            If e.ListChangedType = ListChangedType.ItemDeleted OrElse e.ListChangedType = ListChangedType.Reset Then
                ' If the active dispatcher was removed, avoids invalid source
                If Not Dispatchers.Contains(ActiveDispatcher) Then
                    SetActiveView(Nothing, RefreshReason.Orphan)
                    SetActiveBoard(Nothing, RefreshReason.Orphan)
                End If

                ' Deattaches events from removed dispatchers
                DisposeOrphanDispatchers()

            ElseIf e.ListChangedType = ListChangedType.ItemAdded Then
                ' Updates:
                ' - HasView Will raise the HasView if the added item is the first with a view
                MonitorDispatcher(Dispatchers(e.NewIndex))

            End If

            OnDispatchersListChanged(e)

        End Sub

        Public Event DispatchersListChanged(sender As Object, e As ListChangedEventArgs)

        Protected Sub OnDispatchersListChanged(e As System.ComponentModel.ListChangedEventArgs)

            If _Disposing Then Exit Sub

            ' UI invoke check
            If UINeedInvoke() Then UIInvoke(Sub() OnDispatchersListChanged(e), Nothing) : Exit Sub

            RaiseEvent DispatchersListChanged(Me, e)

        End Sub

        Public Event DispatchersStrutureChanged(sender As Object, e As ListChangedEventArgs)

        Private Sub OnDispatchersStrutureChanged(e As System.ComponentModel.ListChangedEventArgs)

            If _Disposing Then Exit Sub

            ' UI invoke check
            If UINeedInvoke() Then UIInvoke(Sub() OnDispatchersStrutureChanged(e), Nothing) : Exit Sub

            RaiseEvent DispatchersStrutureChanged(Me, e)

        End Sub

#Region "  Dispatchers Monitoring  "

        ' These collection add specific event handlers to the dispatchers

        Public Event EditingPasswordRequired(sender As Object, e As XmlSerializablePasswordRequiredEventArgs)

        Private Sub OnEditingPasswordRequired(e As Object)

            ' Is the controller for the dispatcher, it transfer the event to the program exec.
            RaiseEvent EditingPasswordRequired(Me, CType(e, XmlSerializablePasswordRequiredEventArgs))
        End Sub

        Public Event DispatcherBrandingChanged(sender As Object, e As EventArgs)

        Private Sub OnDispatcherBrandingChanged(e As EventArgs)
            RaiseEvent DispatcherBrandingChanged(Me, e)
        End Sub

        Private _MonitoredDispatchers As New List(Of SensDispatcher)

        Private Sub MonitorDispatcher(dispatcher As SensDispatcher)
            ' If present monitor existing it, does not leak events and overrides data not overwritten when forced.
            ReleaseDispatcher(dispatcher)

            AddHandler dispatcher.EditingPasswordRequired, AddressOf Dispatcher_EditingPasswordRequired
            AddHandler dispatcher.ReadonlyOverrideNeeded, AddressOf Dispatcher_ReadonlyOverrideNeeded
            AddHandler dispatcher.DataNode.BrandingChanged, AddressOf Dispatcher_BrandingChanged
            AddHandler dispatcher.DataNode.SourcesListChanged, AddressOf HasView_SourcesChanged

            AddHandler dispatcher.ParametersStore.ActiveConfigurationNeeded, AddressOf Dispatcher_ConfigNeeded

            ' Only the sources present at this moment are subscribed for view-list changes.
            For Each Source In dispatcher.DataNode.DataSources
                AddHandler Source.ViewsListChanged, AddressOf HasView_ViewsChanged
            Next

            _MonitoredDispatchers.Add(dispatcher)

        End Sub

        Private Sub ReleaseDispatcher(dispatcher As SensDispatcher)
            ' Removes the handled events

            RemoveHandler dispatcher.EditingPasswordRequired, AddressOf Dispatcher_EditingPasswordRequired
            RemoveHandler dispatcher.ReadonlyOverrideNeeded, AddressOf Dispatcher_ReadonlyOverrideNeeded
            RemoveHandler dispatcher.DataNode.SourcesListChanged, AddressOf HasView_SourcesChanged
            RemoveHandler dispatcher.DataNode.BrandingChanged, AddressOf Dispatcher_BrandingChanged
            RemoveHandler dispatcher.ParametersStore.ActiveConfigurationNeeded, AddressOf Dispatcher_ConfigNeeded

            For Each Source In dispatcher.DataNode.DataSources
                RemoveHandler Source.ViewsListChanged, AddressOf HasView_ViewsChanged
            Next

            _MonitoredDispatchers.Remove(dispatcher)

        End Sub

        Private Sub DisposeOrphanDispatchers()

            ' The loop runs backwards because ReleaseDispatcher removes the entry from
            ' _MonitoredDispatchers.
            For i As Integer = _MonitoredDispatchers.Count - 1 To 0 Step -1
                Dim d As SensDispatcher = _MonitoredDispatchers.Item(i)
                If Not Me.Dispatchers.Contains(d) Then
                    ' Release hadler
                    ReleaseDispatcher(d)
                    ' Dispose
                    d.Dispose()
                End If
            Next

        End Sub

        Private Sub Dispatcher_EditingPasswordRequired(sender As Object, e As XmlSerializablePasswordRequiredEventArgs)
            ' Transfer the request to the DalbeTra Controller users
            OnEditingPasswordRequired(e)
        End Sub

        Private Sub Dispatcher_ReadonlyOverrideNeeded(sender As Object, e As CancelEventArgs)
            ' Transfer the request to the DalbeTra Controller users
            Try
                ' Forces stay disabled
                If My.Settings.PROJECT_ALWAYS_OVERRIDE Then e.Cancel = False : Exit Sub

                ' Asks the user
                e.Cancel = Not UIMessageBox(String.Format("Project '{0}' is read-only, allow {1} to attempt to override anyway?", CType(sender, SensDispatcher).Name, "DalbeTra"),
                                    "Readonly Override", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.OK

            Catch exp As Exception

                ' Nothing
            End Try

        End Sub

        Private Sub HasView_DispatchersChanged(sender As Object, e As System.ComponentModel.ListChangedEventArgs) Handles _Dispatchers.ListChanged
            ' Monitors changes in the availability of views.

            ' Watch for changes in the structure of the views.
            If Not StructureChanged(e.ListChangedType, False) Then Exit Sub

            ' Updates the HasView status.
            UpdateHasView()

            ' Notifies abostract structural change
            OnDispatchersStrutureChanged(e)

        End Sub

        Private Sub HasView_SourcesChanged(sender As Object, e As System.ComponentModel.ListChangedEventArgs)
            ' Monitors changes in the availability of views.

            ' Watch for changes in the structure of the views.
            If Not StructureChanged(e.ListChangedType, False) Then Exit Sub

            ' Updates the HasView status.
            UpdateHasView()

            ' Notifies abostract structural change
            OnDispatchersStrutureChanged(e)

        End Sub

        Private Sub HasView_ViewsChanged(sender As Object, e As System.ComponentModel.ListChangedEventArgs)
            ' Monitors changes in the availability of views.

            ' Watch for changes in the structure of the views.
            If Not StructureChanged(e.ListChangedType, False) Then Exit Sub

            ' Updates the HasView status.
            UpdateHasView()

            ' Notifies abostract structural change
            OnDispatchersStrutureChanged(e)

        End Sub

        Private Sub Dispatcher_BrandingChanged(sender As Object, e As EventArgs)
            OnDispatcherBrandingChanged(EventArgs.Empty)
        End Sub

        Private Sub Dispatcher_ConfigNeeded(sender As Object, e As EventArgs)
            RaiseEvent DispatcherActiveConfigurationNeeded(sender, CType(e, ActiveConfigurationNeededEventArgs))
        End Sub

        Public Event DispatcherActiveConfigurationNeeded(sender As Object, e As ActiveConfigurationNeededEventArgs)

#End Region

#End Region

#Region " DISPATCHERS SOURCE ACCESSOR "

        ' SET A dispatchers has a source which associated to several view ( Microsoft Project agregating several gantt projects )
        ' DATAVIEWS can be added and removed from a source.
        ' But are created ONLY by a source.

        ' ACCESS to source from views
        Public ReadOnly Property ActiveSource As SensDataSource
            Get
                ' A source is active only through an active view. When a board is active,
                ' ActiveSource is Nothing.
                If _ActiveView Is Nothing Then Return Nothing
                Return _ActiveView.Parent
            End Get
        End Property

        Public Function IsActiveSource(Source As SensDataSource) As Boolean
            Return Object.Equals(Source, ActiveSource)
        End Function

        Public Sub RefreshSource(Source As SensDataSource, reason As RefreshReason)
            ' Refresh the data of a source, attempts to set active the view of the same class
            Dim AV As SensDataView = ActiveView
            ' Initialize may rebuild the views. The view is re-selected only if the same instance
            ' is still in DataViews.
            Source.Initialize()
            For Each View In Source.DataViews
                If View Is AV Then
                    SetActiveView(View, reason) : Exit For
                End If
            Next
        End Sub

        Public Function HasSources() As Boolean

            If Me.Dispatchers Is Nothing Then Return False
            If Me.Dispatchers.Count = 0 Then Return False

            For Each Dispatcher In Me.Dispatchers
                If Dispatcher.HasSource Then Return True
            Next

            Return False

        End Function

        Public Sub AddSourcesFromFiles(FileNames As IEnumerable(Of String), TargetDispatcher As SensDispatcher, ByRef Invalid() As String)
            ' Handles sources draggend in viewer from their file path

            Dim count As Integer = 0
            Dim length As Integer = FileNames.Count

            ' Collects problematic files
            Dim notRecognised As New List(Of String)

            ' Fetches the creator
            For Each File In FileNames
                count += 1
                Try
                    Dim ls As SensDataSource = SensDataSourcesProvider.Provider.GetSourceForFile(File, Nothing)
                    ' Only the last entry passes True. With three files, only the third file's
                    ' first view is activated, so earlier files do not switch the active view back
                    ' and forth.
                    AddSource(ls, (count = length), TargetDispatcher)
                Catch exp As Exception
                    notRecognised.Add(File)
                End Try

            Next

            ' Returns invalid
            ReDim Invalid(notRecognised.Count - 1)
            notRecognised.CopyTo(Invalid)

        End Sub

        Public Sub AddSourcesFromUrls(Urls As IEnumerable(Of String), TargetDispatcher As SensDispatcher, ByRef Invalid() As String)
            ' Handles sources draggend in viewer from their file path

            Dim count As Integer = 0
            Dim length As Integer = Urls.Count

            ' Collects problematic files
            Dim notRecognised As New List(Of String)

            ' Fetches the creator
            For Each Url In Urls
                count += 1
                Try
                    Dim ls As SensDataSource = SensDataSourcesProvider.Provider.GetSourceForUrl(Url, Nothing)
                    AddSource(ls, (count = length), TargetDispatcher)
                Catch exp As Exception
                    notRecognised.Add(Url)
                End Try

            Next

            ' Returns invalid
            ReDim Invalid(notRecognised.Count - 1)
            notRecognised.CopyTo(Invalid)

        End Sub

        Private Sub Provider_SourceSelectionRequired(sender As Object, e As SourceCreatorSelectionRequiredEventArgs)
            ' Handles this event: if not handled, utomatic selection of the first creator is used.
            If e.Handled Then Exit Sub

            ' The picker runs only when no other subscriber handled the request. If the dialog is
            ' not confirmed, SelectedCreator is left unset.
            Using creatorPicker As New SourceCreatorPickerUF(e.Creators, e.Target)
                If creatorPicker.ShowDialog = DialogResult.OK Then e.SelectedCreator = creatorPicker.SelectedCreator
            End Using

        End Sub

        Public Sub AddSource(source As SensDataSource, ActivateFirstView As Boolean, Optional parent As SensDispatcher = Nothing)
            ' Add the source into a parent
            ' Creates a parent if none

            ' Basic parent determination:
            ' 1. First parent is the parent of the active
            ' 2. If no active, and only one dispatcher, the parent is the first one
            ' 3. Else create a new dispatcher.
            If parent Is Nothing Then parent = ActiveDispatcher
            ' Without an active dispatcher, the single open dispatcher is reused. With two or more
            ' open, a new dispatcher is created.
            If parent Is Nothing AndAlso Dispatchers.Count = 1 Then parent = Dispatchers.FirstOrDefault
            If parent Is Nothing Then parent = New SensDispatcher(Viewer)

            ' The source is added before the dispatcher joins Dispatchers. The ItemAdded handler
            ' then finds it in DataSources and subscribes to its ViewsListChanged event.
            parent.DataNode.DataSources.Add(source)

            ' A new dispatcher source has been added
            If Not Dispatchers.Contains(parent) Then
                ' must also have a file name because it may be saved later on
                If String.IsNullOrEmpty(parent.SerializedFilePath) OrElse Not IO.File.Exists(parent.SerializedFilePath) Then _
                    GuiUtilities.SaveSafeNew(parent)
                Dispatchers.Add(parent)
            End If

            ' Activation of the source
            If ActivateFirstView AndAlso source.HasView Then SetActiveView(source.DataViews.Item(0), RefreshReason.Orphan)

        End Sub

#End Region

#Region " DISPATCHERS VIEW ACCESSORS "
        ' View is the ROOT of the contextual data of the Viewer
        ' View has a strongly typed data. It is the panel content

        Private WithEvents _ActiveView As SensDataView

        ''' <summary>
        ''' Return the current active view in the fashion of a DalbeTra user
        ''' </summary>
        ''' <value>The active view.</value>
        ''' <remarks></remarks>
        Public ReadOnly Property ActiveView As SensDataView
            Get
                Return _ActiveView
            End Get
        End Property

        Public Function IsActiveView(view As SensDataView) As Boolean
            ' ACCESSOR: Contextual tests in the controller might use null views

            If view Is Nothing Then Return False
            If ActiveView Is Nothing Then Return False
            ' Views are compared by reference, not by value.
            Return view Is ActiveView

        End Function

        Public Sub SetActiveView(view As SensDataView, reason As RefreshReason)
            ' Sets the active view as the selected.
            ' Fires the change events after the dispatcher list changed event, so the control's grid has already updated
            ' and can select a node based on the view value.

            If Object.Equals(_ActiveView, view) Then Exit Sub

            Try

                Me.SuspendAutoRefresh()
                Dim CallRefresh As Boolean = False

                ' If not null, ensures a dispatcher.
                If view IsNot Nothing Then

                    ' blanked selection switch -- must be done before setting new values
                    SetActiveBoard(Nothing, reason)
                    SetActiveLayout(Nothing)

                    ' A view reaches its dispatcher in three steps: view, source, data node,
                    ' dispatcher.
                    Dim d As SensDispatcher = view.Parent.Parent.Parent

                    ' Attaches dispatcher and source to active
                    If Not Dispatchers.Contains(d) Then Dispatchers.Add(d)

                    ' Activates if datas are not loaded
                    If Not view.DataLoaded OrElse view.HasDataChanges Then
                        ' A loaded view without pending changes is shown as is. Only a reload here
                        ' triggers the colour filter below.
                        view.Refresh(reason)
                        CallRefresh = True
                    End If

                End If

                ' _ActiveView is WithEvents, so this assignment moves the ViewClosed, refresh,
                ' selection and data-load handlers to the new view.
                _ActiveView = view
                ' ActiveSource derives from _ActiveView, so it must be read after the view is
                ' stored. MonitorActiveDispatcher in turn derives from ActiveSource.
                _ActiveSourceMonitor = ActiveSource
                MonitorActiveDispatcher()

                ' Notifies the data path string change and the load status
                OnPropertyChanged("IsDataLoaded")
                OnPropertyChanged("ActiveDataPath")

                ' Sends the change event to the controlled user
                OnViewActivated(New SensDataViewEventArgs(view))

                If CallRefresh Then ReApplyAutoColorFilter(view, reason)

            Finally
                Me.ResumeAutoRefresh()
            End Try

        End Sub

        Public Event ViewActivated(sender As Object, e As SensDataViewEventArgs)

        ''' <summary>
        ''' Triggers an event which transfers the view activated event into the GUI user.
        ''' </summary>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Protected Sub OnViewActivated(e As SensDataViewEventArgs)
            If _Disposing Then Exit Sub

            ' UI invoke check
            If UINeedInvoke() Then UIInvoke(Sub() OnViewActivated(e), Nothing) : Exit Sub

            RaiseEvent ViewActivated(Me, e)

        End Sub

        Private WithEvents _ActiveSourceMonitor As SensDataSource

        Private Sub ActiveDispatcher_SourcesListChanged(sender As Object, e As System.ComponentModel.ListChangedEventArgs) Handles _ActiveDispatcherMonitor.SourcesListChanged
            ' Monitors change of the active dispatcher sources
            If e.ListChangedType = ListChangedType.ItemDeleted OrElse e.ListChangedType = ListChangedType.Reset Then
                ' Removal possibility
                If Not Me._ActiveDispatcherMonitor.DataNode.DataSources.Contains(ActiveSource) Then _
                    SetActiveView(Nothing, RefreshReason.Orphan)
            End If
        End Sub

        Private Sub ActiveSource_ViewsListChanged(sender As Object, e As System.ComponentModel.ListChangedEventArgs) Handles _ActiveSourceMonitor.ViewsListChanged
            ' Monitors change of the active source views
            If e.ListChangedType = ListChangedType.ItemDeleted OrElse e.ListChangedType = ListChangedType.Reset Then
                ' Removal possibility
                If Not Me._ActiveSourceMonitor.DataViews.Contains(ActiveView) Then _
                    SetActiveView(Nothing, RefreshReason.Orphan)
            End If

        End Sub

        Private Sub ActiveSource_InitializationChanged(sender As Object, e As EventArgs) Handles _ActiveSourceMonitor.InitializationChanged
            ' Deactivates view if source get unintialized
            If Not _ActiveSourceMonitor.IsInitialized Then SetActiveView(Nothing, RefreshReason.Orphan)
        End Sub

        Private Sub ActiveView_ViewClosed(sender As Object, e As SensDataViewEventArgs) Handles _ActiveView.ViewClosed
            SetActiveView(Nothing, RefreshReason.Orphan)
        End Sub

        Private Sub ActiveView_ViewRefreshing(sender As Object, e As SensDataViewRefreshEventArgs) Handles _ActiveView.ViewRefreshing
            ' Triggered when the view starts a data refresh. It could be interrupted.
            OnActiveViewRefreshing(e)

        End Sub

        Public Event ActiveViewRefreshing(sender As Object, e As SensDataViewEventArgs)

        Protected Sub OnActiveViewRefreshing(e As SensDataViewEventArgs)
            If _Disposing Then Exit Sub

            ' UI invoke check
            If UINeedInvoke() Then UIInvoke(Sub() OnActiveViewRefreshing(e), Nothing) : Exit Sub

            RaiseEvent ActiveViewRefreshing(Me, e)

        End Sub

        Private Sub ActiveView_ViewRefreshed(sender As Object, e As SensDataViewRefreshEventArgs) Handles _ActiveView.ViewRefreshed
            ' Triggered when the view completes a data refresh.
            OnActiveViewRefreshed(e)
            ' Listeners see the refresh before the colour filter is applied.
            ReApplyAutoColorFilter(ActiveView, e.Reason)
        End Sub

        Public Event ActiveViewRefreshed(sender As Object, e As SensDataViewEventArgs)

        Protected Sub OnActiveViewRefreshed(e As SensDataViewEventArgs)
            If _Disposing Then Exit Sub

            ' UI invoke check
            If UINeedInvoke() Then UIInvoke(Sub() OnActiveViewRefreshed(e), Nothing) : Exit Sub

            RaiseEvent ActiveViewRefreshed(Me, e)

        End Sub

        Private WithEvents _AutoRefreshTimer As New System.Timers.Timer

        Public Sub SuspendAutoRefresh()
            ' Suspends automatic view refresh triggered by the escalator or user.
            ' Required when one action will change multiple parameters
            ' and the are on the same page
            If _AutoRefreshTimer IsNot Nothing Then _AutoRefreshTimer.Stop()

        End Sub

        Public Sub ResumeAutoRefresh(Optional interval As Integer = Nothing)
            ' Resumes auto refresh. Interval must not be smaller the 10s to not stress too much the machine
            If _Disposing Then Exit Sub

            _AutoRefreshTimer.Stop()

            ' Launches a background timer for auto refresh
            _AutoRefreshTimer.Interval = Math.Max(interval, 10000)
            _AutoRefreshTimer.Start()

        End Sub

        Private Sub AutoRefreshTimer_Tick(sender As Object, e As EventArgs) Handles _AutoRefreshTimer.Elapsed
            ' Refreshed views each timer tick if not manipulating dialogs or other active views
            If _Disposing Then Exit Sub

            ' UI invoke check
            If UINeedInvoke() Then UIInvoke(New Action(Sub() AutoRefreshTimer_Tick(sender, e)), Nothing) : Exit Sub

            ' Only pending on enabled conditions IF an another form is open, it is a modal -> so block
            If Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).Count > 0 Then Exit Sub
            If Not My.Settings.AUTO_REFRESH Then Exit Sub
            If ActiveView Is Nothing AndAlso ActiveBoard Is Nothing Then Exit Sub

            Try
                ' The timer is stopped while the views refresh, so a slow refresh cannot overlap
                ' the next tick. The Finally block restarts it with the 10 s floor.
                Me.SuspendAutoRefresh()

                ' With an active view, only that view is refreshed, and only when loaded.
                ' Otherwise the loaded views of the active board are refreshed.
                GetActiveViews(True).ForEach(Sub(v) v.Refresh(RefreshReason.Timer))

            Catch e1 As Exception

                Throw New ArgumentException("A refresh triggered by the timer failed." & vbCrLf & e1.Message)

            Finally

                Me.ResumeAutoRefresh()

            End Try

        End Sub

        Private Sub ActiveView_SelectionChanged(sender As Object, e As ViewSelectionChangedEventArgs) Handles _ActiveView.SelectionChanged
            ' change in the view selection can be notify to the user managing the viewer: Viewer selection may change
            ' No need of pre selection event because the new active dispatcher node still has the same ID though its values.
            OnActiveViewSelectionChanged(e)
        End Sub

        Public Event ActiveViewSelectionChanged(sender As Object, e As ViewSelectionChangedEventArgs)

        Protected Sub OnActiveViewSelectionChanged(e As ViewSelectionChangedEventArgs)
            If _Disposing Then Exit Sub

            ' UI invoke check
            If UINeedInvoke() Then UIInvoke(Sub() OnActiveViewSelectionChanged(e), Nothing) : Exit Sub

            RaiseEvent ActiveViewSelectionChanged(Me, e)
        End Sub


        Public ReadOnly Property HasView As Boolean
        Private Sub UpdateHasView()
            ' Updates the view availability to trigger the enable of related controls

            SetProperty(_HasView, CBool(Me.Dispatchers?.Any(Function(d) d.HasView(True))), NameOf(HasView))

        End Sub

        Public Function GetFirstView(VisibleOnly As Boolean) As SensDataView
            For Each Dispatcher In Me.Dispatchers
                For Each Source In Dispatcher.DataNode.DataSources
                    For Each View In Source.DataViews
                        ' A view's visibility path is its source's virtual site followed by its
                        ' own.
                        If VisibleOnly AndAlso Not Dispatcher.DataNode.IsVisiblePath(VirtualiseStructure.VirtualSite(Source) & VirtualiseStructure.VirtualSite(View)) Then Continue For
                        Return View
                    Next
                Next
            Next
            Return Nothing
        End Function

        Public Function GetActiveOrFirstView(VisibleOnly As Boolean) As SensDataView
            If ActiveView IsNot Nothing AndAlso (Not VisibleOnly OrElse
                                                 ActiveView.Parent?.Parent?.IsVisiblePath(VirtualiseStructure.VirtualSite(ActiveView.Parent) + VirtualiseStructure.VirtualSite(ActiveView)) = True) Then Return ActiveView

            Return GetFirstView(VisibleOnly)
        End Function

        Public Function GetActiveViews(LoadedOnly As Boolean) As List(Of SensDataView)
            Dim Ret As New List(Of SensDataView)
            ' A view takes precedence over a board. Because activating a view clears the board, an
            ' unloaded active view with LoadedOnly set gives an empty list.
            If ActiveView IsNot Nothing AndAlso (Not LoadedOnly OrElse ActiveView.DataLoaded) Then
                Ret.Add(ActiveView)
            ElseIf ActiveBoard IsNot Nothing Then
                Ret.AddRange(ActiveBoard.GetViews(LoadedOnly))
            End If
            Return Ret
        End Function

        Public Function GetActiveOrFirstBoard(VisibleOnly As Boolean) As SensBoard
            If ActiveBoard IsNot Nothing AndAlso (Not VisibleOnly OrElse ActiveBoard.Parent?.IsVisiblePath(VirtualiseStructure.VirtualSite(ActiveBoard)) = True) Then Return ActiveBoard

            Return GetFirstBoard(VisibleOnly)
        End Function

        Public Function GetFirstBoard(VisibleOnly As Boolean) As SensBoard
            For Each Dispatcher In Me.Dispatchers
                For Each Board In Dispatcher.DataNode.Boards
                    If VisibleOnly AndAlso Not Dispatcher.DataNode.IsVisiblePath(VirtualiseStructure.VirtualSite(Board)) Then Continue For
                    Return Board
                Next
            Next
            Return Nothing
        End Function

        Public Function GetFilterBuilders() As List(Of RowFilterBuilder)
            ' FilterBuilder is taken from every active view, loaded or not.
            Return GetActiveViews(False).Select(Function(v) v.FilterBuilder).ToList
        End Function

#End Region

#Region " DISPATCHERS LAYOUT ACCESSOR "

        ' SET the viewed layout: the page shown by default in case the source of the dispatcher projects various layout

        Public ReadOnly Property ActiveLayout As SensLayout
        Public Sub SetActiveLayout(Layout As SensLayout)
            ' The styles changes are directly affected to the document by each style

            _ActiveLayout = Layout
            ' The event is raised even when the same layout is set again.
            OnLayoutActivated(EventArgs.Empty)

        End Sub

        Public Function IsActiveLayout(Layout As SensLayout) As Boolean
            ' ACCESSOR

            ' For contextual tests in the controller
            If ActiveView Is Nothing Then Return False
            Return Object.Equals(_ActiveLayout, Layout)

        End Function

        Public Event LayoutActivated(sender As Object, e As EventArgs)
        Protected Sub OnLayoutActivated(e As EventArgs)
            ' No GUI invokation check because should not be used in listed object.
            RaiseEvent LayoutActivated(Me, e)
        End Sub

#End Region

#Region " ACTIVE BOARD ACCESSOR "

        Private WithEvents _ActiveBoard As SensBoard

        Public ReadOnly Property ActiveBoard As SensBoard
            Get
                Return _ActiveBoard
            End Get
        End Property

        Public Function IsActiveBoard(Board As SensBoard) As Boolean
            ' For controllers

            If ActiveBoard Is Nothing Then Return False

            Return Object.Equals(Board, ActiveBoard)

        End Function

        Public Sub SetActiveBoard(b As SensBoard, reason As RefreshReason)
            ' Sets active layout and source, and board as active

            Try
                Me.SuspendAutoRefresh()

                ' Activating a board clears the active view, so a view and a board are never
                ' active together. Passing Nothing only clears the board.
                If b IsNot Nothing Then
                    ' Unload any to visualize the board content
                    SetActiveView(Nothing, reason)

                    ' Board content is loaded on activation only when BOARD_LOAD_ON_ACTIVATE is
                    ' set. Otherwise IsDataLoaded may stay False until a refresh.
                    If My.Settings.BOARD_LOAD_ON_ACTIVATE Then b.Refresh(reason, False)
                End If

                _ActiveBoard = b

                MonitorActiveDispatcher()

                OnBoardActivated(EventArgs.Empty)
                OnPropertyChanged("ActiveDataPath")
                OnPropertyChanged("IsDataLoaded")

            Finally
                Me.ResumeAutoRefresh()
            End Try

        End Sub

        Private Sub OnBoardListChanged(sender As Object, e As ListChangedEventArgs) Handles _ActiveDispatcherMonitor.BoardsListChanged
            If e.ListChangedType = ListChangedType.ItemDeleted OrElse e.ListChangedType = ListChangedType.Reset Then
                ' Removal possibility
                If Not Me._ActiveDispatcherMonitor.DataNode.Boards.Contains(ActiveBoard) Then _
                    SetActiveBoard(Nothing, RefreshReason.Orphan)
            End If
        End Sub

        Public Event BoardActivated(sender As Object, e As EventArgs)
        Protected Sub OnBoardActivated(e As EventArgs)
            If _Disposing Then Exit Sub

            ' UI invoke check
            If UINeedInvoke() Then UIInvoke(Sub() OnBoardActivated(e), Nothing) : Exit Sub

            RaiseEvent BoardActivated(Me, e)

        End Sub

        Private Sub ActiveBoard_ViewRefreshed(sender As Object, e As SensDataViewRefreshEventArgs) Handles _ActiveBoard.ViewRefreshed
            ' Triggered when the view content is reloaded.
            ReApplyAutoColorFilter(CType(sender, SensDataView), e.Reason)
        End Sub

#End Region

#Region "  ACTIVE DATA PATH STRING  "

        Public ReadOnly Property ActiveDataPath As String
            Get
                Dim Ret As String = ""
                Dim Sep As String = " > "
                ' With a view active, the path reads "Project > Source > View > Layout". With a
                ' board active, it reads "Project > Board". With nothing active, it is "".
                If ActiveDispatcher IsNot Nothing Then
                    Ret &= ActiveDispatcher.Name
                    If ActiveSource IsNot Nothing Then
                        Ret &= Sep & ActiveSource.Name
                        If ActiveView IsNot Nothing Then
                            Ret &= Sep & ActiveView.Name
                            If ActiveLayout IsNot Nothing Then Ret &= Sep & ActiveLayout.Name
                        End If
                    ElseIf ActiveBoard IsNot Nothing Then
                        Ret &= Sep & ActiveBoard.Name
                    End If
                End If
                Return Ret
            End Get
        End Property

        Private Sub ActiveDataPath_Changed(sender As Object, e As PropertyChangedEventArgs) Handles _ActiveDispatcherMonitor.PropertyChanged, _ActiveSourceMonitor.PropertyChanged, _ActiveView.PropertyChanged, _ActiveBoard.PropertyChanged
            ' Only renames change the path text. Other property changes on these objects are
            ' ignored.
            If e.PropertyName = "Name" Then OnPropertyChanged("ActiveDataPath")
        End Sub

#End Region

#Region "  ACTIVE DATA LOAD  "

        ''' <summary>
        ''' Handles load status in the GUI user.
        ''' Nota Bene: Because the Escalator may update layouts (that do not unload the View)
        ''' there is no bypass when the same (or another) layout of the same view is requested to be updated. 
        ''' </summary>
        ''' <returns>True if the data of the active board or view are loaded.</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property IsDataLoaded As Boolean
            Get
                If ActiveView IsNot Nothing Then Return ActiveView.DataLoaded
                If ActiveBoard IsNot Nothing Then Return CBool(ActiveBoard.DataLoaded)
                Return False
            End Get
        End Property

        Private Sub ActiveView_DataLoaded(sender As Object, e As EventArgs) Handles _ActiveView.DataLoadedChanged
            ' Triggered when the content of the view is reloaded.
            OnPropertyChanged("IsDataLoaded")
            OnPropertyChanged("CanWebShare")
        End Sub

        Private Sub ActiveBoard_DataLoaded(sender As Object, e As EventArgs) Handles _ActiveBoard.DataLoadedChanged
            ' Triggered when the content of the active board is loaded or unloaded.
            OnPropertyChanged("IsDataLoaded")
            OnPropertyChanged("CanWebShare")
        End Sub

#End Region

#Region " AutoColor "

        Private Sub ReApplyAutoColorFilter(view As SensDataView, reason As RefreshReason)
            If Not IsReasonTriggeringColorFilter(reason) Then Exit Sub
            If view Is Nothing Then Exit Sub
            If Not IsAppearancesViewer Then Exit Sub

            ' GetIdMatch returns Nothing unless the viewer is also a match viewer. The filter is
            ' applied only for viewers that are both appearance and match viewers and have an ID
            ' match for the view.
            If GetIdMatch(view) Is Nothing Then Exit Sub

            ' Applied only if an Appearance Viewer
            Dim acf As ColorFilter = view.AutoColorFilter
            If acf IsNot Nothing Then CType(Viewer, DalbeTraAppearancesViewer).ApplyColorFilter(acf, False)
        End Sub

        Private Function IsReasonTriggeringColorFilter(reason As RefreshReason) As Boolean
            ' Orphan, and any reason not listed here, never re-applies the filter.
            Select Case reason
                Case RefreshReason.User : If My.Settings.AUTO_COLOUR_FILTER_USER Then Return True
                Case RefreshReason.Edit : If My.Settings.AUTO_COLOUR_FILTER_EDIT Then Return True
                Case RefreshReason.Notification : If My.Settings.AUTO_COLOUR_FILTER_NOTIFICATION Then Return True
                Case RefreshReason.Timer : If My.Settings.AUTO_COLOUR_FILTER_TIMER Then Return True
                Case RefreshReason.Configuration : If My.Settings.AUTO_COLOUR_FILTER_CONFIGURATION Then Return True

            End Select
            Return False
        End Function

#End Region

#Region " WEB PUBLISH "

        Private Sub ViewerHasModel_Changed(sender As Object, e As PropertyChangedEventArgs)
            If Object.Equals(e.PropertyName, "HasModel") Then _
                OnPropertyChanged(NameOf(CanWebShare))
        End Sub
        Private Sub ActiveDispatcherAllowWebSharing_Changed(sender As Object, e As PropertyChangedEventArgs) Handles _ActiveDispatcherMonitor.PropertyChanged
            If Object.Equals(e.PropertyName, "AllowWebSharing") Then
                OnPropertyChanged(NameOf(CanWebShare))
                OnPropertyChanged(NameOf(IsWebSharingAllowed))
            End If
        End Sub

        Public ReadOnly Property CanWebShare As Boolean
            Get
                ' Requires a publishable scoped view: data or model can be published
                Dim ActiveDispatcher As SensDispatcher = Me.ActiveDispatcher
                ' Publishing views needs a dispatcher that allows web sharing and has loaded data.
                ' An exportable model alone is enough, regardless of AllowWebSharing.
                Dim HasPublishableViews As Boolean = ActiveDispatcher IsNot Nothing AndAlso ActiveDispatcher.AllowWebSharing AndAlso Me.IsDataLoaded
                Dim mev As IModelExportViewer = Me.Viewer.AsModelExportViewer
                Dim HasPublishableModel As Boolean = mev IsNot Nothing AndAlso mev.HasModel
                Return HasPublishableViews OrElse HasPublishableModel
            End Get
        End Property

        Public ReadOnly Property IsWebSharingAllowed As Boolean
            Get
                ' True when no dispatcher is active, so sharing is not shown as blocked before a
                ' project is selected.
                Return Me.ActiveDispatcher Is Nothing OrElse Me.ActiveDispatcher.AllowWebSharing
            End Get
        End Property
        Public Sub WebPublish()

            If Not Me.CanWebShare Then Exit Sub
            Dim ScopedView As SensDataView = Me.ActiveView
            Dim ScopedLayout As SensLayout = Me.ActiveLayout

            ' When a board is active, and no views are loaded
            ' search in the Board for loaded views with loaded layout.
            If ScopedView Is Nothing AndAlso Me.ActiveBoard IsNot Nothing Then
                Dim boardLoadedViews As BoardDataElement() = ActiveBoard.Elements.OfType(Of BoardDataElement).Where(Function(e) e.View IsNot Nothing AndAlso e.View.DataLoaded).ToArray
                If Not IsNullOrEmpty(boardLoadedViews) Then
                    ' With a single loaded board view, its own layout is used, which keeps the
                    ' content and the layout from the same element.
                    If boardLoadedViews.Count = 1 Then
                        ' Sets both the scoped view the scope layout according
                        ' 3 False Mechanisms:
                        '   1. Escalator will fail to rebuild layout because Layout.SetView() will refresh the View.
                        '   2. Takes the first loaded Layout but for another view -> Interface issue: Mixing contents and layout
                        '   3. Takes the layout of a loaded view that is not displayed -> Interface issue, Rebuild a false layout out of context.
                        ScopedView = boardLoadedViews(0).View
                        ScopedLayout = boardLoadedViews(0).Layout

                    Else
                        ' If the picker is cancelled, ScopedView stays Nothing and sharing
                        ' continues with the model scope only.
                        ScopedView = ItemPickerUF.Pick(boardLoadedViews.Select(Of SensDataView)(Function(x) x.View).ToArray, "Share", "Name", False, Nothing)
                        If ScopedView IsNot Nothing Then _
                            ScopedLayout = boardLoadedViews.First(Function(x) x.ViewId = ScopedView.ViewId).Layout

                    End If

                End If

            End If

            If ScopedView IsNot Nothing Then

                ' Controls the pre-sharing intercepted
                Dim warning As String = ScopedView.GetPreSharingWarning

                If Not String.IsNullOrEmpty(warning) AndAlso
                   UIMessageBox(warning, "DalbeTra", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then Exit Sub

            End If

            ' Pick the export parameters:
            Dim mev As IModelExportViewer = Me.Viewer.AsModelExportViewer
            Dim DataScope As DataExportScope
            Dim ModelScope As ModelExportScope
            Dim Permissions As ReportPermissions
            Dim IncludeNormals As Boolean = False
            Using SaveDial As New ShareUF(DirectCast(mev, DalbeTraViewer), ScopedView)
                ' Cancelling the share dialog stops the publish before anything is uploaded.
                If SaveDial.ShowDialog <> DialogResult.OK Then Exit Sub
                DataScope = SaveDial.DataScope
                ModelScope = SaveDial.ModelScope
                Permissions = SaveDial.Permissions
                IncludeNormals = SaveDial.IncludeModelNormals
            End Using

            ' Determines the model's author based on if we a model exists
            Dim author As String = Nothing
            ' An author is set only when the viewer can export a model.
            If mev IsNot Nothing Then author = Viewer.Name

            Dim result As String = BimWatcher.UploadReport(DataScope, ScopedView, ScopedLayout, ModelScope, IncludeNormals, mev, Permissions, My.Settings.SHARING_DELETE_TMP_FILES, author)

            If My.Settings.SHARING_OPEN_ACTION_DIALOGUE Then

                Using sharing_result As New SharingResultUF(result)
                    AddHandler sharing_result.LinkingRequested, AddressOf Linking_Requested
                    sharing_result.ShowDialog()
                End Using

            Else
                ' The upload result is opened with the shell's default handler for that string.
                System.Diagnostics.Process.Start(result)

            End If

        End Sub

        ' Local linking procedure
        Private Sub Linking_Requested(sender As Object, e As LinkingRequestedEventArgs)
            ' Handles linking requested by the result controller (DalbeTra api normally ask to the user)
            ' Expected: linking is handled here to handle a gui message on error, relying on linking result not with progress.

            Dim invalid As String() = Nothing
            ' A Nothing target lets AddSource choose the parent: the active dispatcher, the only
            ' open dispatcher, or a new saved one.
            Me.AddSourcesFromUrls(New String() {e.Url}, Nothing, invalid)

            ' The invalid array always has a length after AddSourcesFromUrls, zero when every Url
            ' was linked. Cancel is only set when at least one Url failed.
            If invalid.Count > 0 Then
                Dim failingList As String = "Some Urls have not been linked:" & vbCrLf & String.Join(vbCrLf, invalid)

                UIMessageBox(failingList, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Error)
                e.Cancel = True
            End If

        End Sub

#End Region

    End Class
End Namespace
