' Exposes an Excel workbook file as a data source through NPOI. The path comes from saved XML
' settings, the configuration control or LoadSourceFile. ReloadWorkbook then resolves the path,
' opens the file through WaitForFile, loads it with WorkbookFactory, can evaluate every formula,
' and refreshes the views that had already loaded data. The workbook, its formula evaluator and
' the cached date style are shared state that CloseWorkbook clears together. DataDate records when
' the in-memory copy last matched the file. SaveWorkbook writes back only if formulas evaluated
' without error and the file is unchanged since DataDate, and an optional FileSystemWatcher raises
' DataChanged for changes made by others.
Imports System.Xml
Imports System.IO
Imports NPOI.SS.UserModel
Imports DalbeTra.Api
Imports DalbeTra.Api.Gui
Imports System.Windows.Forms

<SensDataSource("Excel", EmbeddedIcon:="ExcelNPOI_Icon.png", EmbeddedSmallIcon:="ExcelNPOI_SmallIcon.png",
            ToolTip:="Connect to Excel using the NPOI external libraries. It is independent from the Excel version and whether it is 32 or 64 bits",
            Categories:={DataSourceCategory.Books, DataSourceCategory.Files}),
 ConfigureFromFile(".xls", ".xlt", ".xlsx", ".xlsm", ".xltx", ".xltm")>
Public Class ExcelNPOIDataSource
    Inherits SensDataSource
    Implements IUserConfigurable, IConfigureFromFile

    ''' <summary>
    ''' Set only by the WorkbookPath setter, so a source counts as configured once it has a
    ''' non-empty path.
    ''' </summary>
    Private _IsConfigured As Boolean = False

    Public Sub New()
        ' Placeholder entropy, replace with the application's own value
        MyBase.EncryptionEntropy = New Byte() {0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20}
    End Sub

#Region "Setup"

#Region "Controls"
    Public Function GetConfigurationControl() As UserControl Implements IUserConfigurable.GetConfigurationControl
        ' Each call builds a new control bound to this instance, so edits made in it go straight
        ' to this source's properties.
        Return New ExcelNPOIDataSourceControl(Me)
    End Function
#End Region

#Region "Properties"
    Public ReadOnly Property IsConfigured As Boolean Implements IUserConfigurable.IsConfigured
        Get
            Return _IsConfigured
        End Get
    End Property

    Public Overrides ReadOnly Property Info As String
        Get
            ' A Nothing path is concatenated as empty, giving just "File: ".
            Return "File: " & WorkbookPath
        End Get
    End Property
#End Region

#Region "Methods"
    Public Overrides Function NewView() As SensDataView
        Return New ExcelNPOIDataView(Me)
    End Function
#End Region

#End Region

#Region "Access"


#Region "Data Declaration"
    Private _WorkbookPath As String
    ''' <summary>
    ''' Holds the resolved form of _CachedWorkbookPath, so both fields must change together.
    ''' </summary>
    Private _WorkbookAbsolutePath As String          ' Cache, used to avoid multiple resolve by the parent data store
    Private _CachedWorkbookPath As String
    Private _Workbook As IWorkbook
    Private _DataDate As Date
    ''' <summary>
    ''' Read as seconds by ReloadWorkbook; 5 lets WaitForFile retry for about five seconds.
    ''' </summary>
    Private _FileReadTimeout As Decimal = 5           ' Decimal used to facilitate user control
    Private _EvaluateFormulas As Boolean = True
    Private _FormulaEvaluator As IFormulaEvaluator
    ''' <summary>
    ''' Set when EvaluateAll threw during the last reload that evaluated formulas; SaveWorkbook
    ''' refuses to write while it is True.
    ''' </summary>
    Private _HasUnsupportedFunction As Boolean
    Private _BackupFile As Boolean = True
    ''' <summary>
    ''' Set by CreateBackupFile and never cleared in this class, so one backup per instance
    ''' satisfies NeedBackUp.
    ''' </summary>
    Private _BackedUp As Boolean = False
#End Region

#Region "Properties"
    Public Property WorkbookPath() As String
        Get
            Return _WorkbookPath
        End Get
        Set(ByVal value As String)
            ' The dependent notifications and the listener restart run only when SetProperty
            ' reports a change, so assigning the same path again does nothing.
            If SetProperty(_WorkbookPath, value, NameOf(WorkbookPath)) Then
                Me.OnPropertyChanged(NameOf(WorkbookAbsolutePath))
                ' IsConfigured follows whether the new path is non-empty.
                SetProperty(_IsConfigured, value <> "", NameOf(IsConfigured))
                ' Restarting moves the watcher to the new file's folder; without it, events would
                ' still come from the old path.
                If NotifyDataChanges Then StartChangeListener()
            End If
        End Set
    End Property

    Public ReadOnly Property WorkbookAbsolutePath() As String
        Get
            ' The resolved value is reused only while the raw path equals the one it was resolved
            ' from.
            If Not Object.Equals(_CachedWorkbookPath, _WorkbookPath) Then
                ' Without a grandparent the raw path is returned as is and the cache key is left
                ' unset, so the next read checks again and can resolve once a parent store is
                ' attached.
                If Parent?.Parent Is Nothing Then
                    _WorkbookAbsolutePath = _WorkbookPath
                Else
                    _WorkbookAbsolutePath = Parent.Parent.ResolveRelativePath(_WorkbookPath)
                    _CachedWorkbookPath = _WorkbookPath
                End If
            End If
            Return _WorkbookAbsolutePath
        End Get
    End Property

    ' This property is exposed only for internal usage and Macro Code usage
    Public ReadOnly Property Workbook() As IWorkbook
        Get
            Return _Workbook
        End Get
    End Property

    Public ReadOnly Property DataDate() As DateTime
        Get
            Return _DataDate
        End Get
    End Property

    Public Property FileReadTimeout() As Decimal
        Get
            Return _FileReadTimeout
        End Get
        Set(ByVal Value As Decimal)
            SetProperty(_FileReadTimeout, Value, NameOf(FileReadTimeout))
        End Set
    End Property

    Public Property EvaluateFormulas() As Boolean
        Get
            Return _EvaluateFormulas
        End Get
        Set(ByVal Value As Boolean)
            SetProperty(_EvaluateFormulas, Value, XML_XLNPOIDS_EVALUATE)
        End Set
    End Property

    Public ReadOnly Property FormulaEvaluator() As IFormulaEvaluator
        Get
            Return _FormulaEvaluator
        End Get
    End Property

    Public ReadOnly Property HasUnsupportedFunction() As Boolean
        Get
            Return _HasUnsupportedFunction
        End Get
    End Property

    Public Property BackupFile() As Boolean
        Get
            Return _BackupFile
        End Get
        Set(ByVal value As Boolean)
            SetProperty(_BackupFile, value, XML_XLNPOIDS_BACKUP)
        End Set
    End Property

    Public ReadOnly Property BackedUp() As Boolean
        Get
            Return _BackedUp
        End Get
    End Property

    Public ReadOnly Property NeedBackUp() As Boolean
        Get
            ' True while backups are enabled and CreateBackupFile has not yet succeeded on this
            ' instance.
            Return (_BackupFile AndAlso Not BackedUp)
        End Get
    End Property

    ''' <summary>
    ''' Compared against each style's DataFormat; NPOI exposes that format as a Short, hence the
    ''' type.
    ''' </summary>
    Private DEFAULT_DATE_FORMAT As Short = 14
    Private _DefaultDateCellStyle As ICellStyle
    Public ReadOnly Property DefaultDateCellStyle() As ICellStyle
        Get
            ' Styles belong to one workbook, so the cache is dropped whenever the workbook is
            ' reloaded or closed. Reading this property needs a loaded workbook.
            If _DefaultDateCellStyle Is Nothing Then
                ' An existing style with the wanted format is reused before a new one is created,
                ' so repeated use does not keep adding styles to the file.
                For i = 0 To Workbook.NumCellStyles - 1
                    Dim style = Workbook.GetCellStyleAt(CShort(i))
                    If style.DataFormat = DEFAULT_DATE_FORMAT Then
                        _DefaultDateCellStyle = style
                        Exit For
                    End If
                Next

                If _DefaultDateCellStyle Is Nothing Then
                    _DefaultDateCellStyle = Workbook.CreateCellStyle
                    _DefaultDateCellStyle.DataFormat = DEFAULT_DATE_FORMAT
                End If
            End If

            Return _DefaultDateCellStyle
        End Get
    End Property

#End Region

#Region "Methods"
    ' Custom Initialization
    Protected Overrides Sub OnSourceInitializing(e As SensDataSourceEventArgs)
        MyBase.OnSourceInitializing(e)
        ' Loads the file during initialization, so a missing or locked workbook makes
        ' initialization fail with the exception thrown there.
        ReloadWorkbook()
    End Sub


    Public Sub ReloadWorkbook()
        Dim path = WorkbookAbsolutePath

        ' Checked first so that a missing file fails at once rather than after the whole
        ' WaitForFile timeout.
        If Not Io.File.Exists(path) Then
            Throw New FileNotFoundException("Workbook not found: '" & path & "'")
        End If

        If NotifyDataChanges Then StartChangeListener()

        Dim timeout As System.TimeSpan = System.TimeSpan.FromSeconds(Me.FileReadTimeout)
        ' A Nothing stream means every attempt within the timeout failed with an IOException.
        Using stream = WaitForFile(path, Io.FileMode.Open, Io.FileAccess.Read, Io.FileShare.Read, timeout)
            If stream Is Nothing Then Throw New Io.IOException("The file is being used by another process.")

            ' The old workbook is closed only after the new file has opened, so a timeout keeps
            ' the previous workbook. If WorkbookFactory.Create then throws, _Workbook is left
            ' Nothing.
            CloseWorkbook()
            _Workbook = WorkbookFactory.Create(stream)
        End Using

        _DataDate = Now
        ' CloseWorkbook already cleared this, but the explicit reset keeps the cache valid if the
        ' close call moves.
        _DefaultDateCellStyle = Nothing     ' Reset the default style in case it has changed

        ' When evaluation is off, the evaluator stays Nothing after CloseWorkbook, and
        ' SaveWorkbook is blocked by its EvaluateFormulas check before it is used.
        If Me.EvaluateFormulas Then
            _FormulaEvaluator = _Workbook.GetCreationHelper.CreateFormulaEvaluator
            Try
                ' Any exception from evaluation counts as an unsupported function, which leaves
                ' the data readable but blocks saving.
                _FormulaEvaluator.EvaluateAll()
                _HasUnsupportedFunction = False
            Catch
                _HasUnsupportedFunction = True
            End Try
        End If

        ' Reset the views
        For Each DataView As ExcelNPOIDataView In DataViews
            If DataView.DataLoaded Then
                DataView.Terminate()
                DataView.Refresh(RefreshReason.Reload)
            End If
        Next

        ' For a path such as C:\d\book.xlsx, the parameters become C:\d\book.xlsx, C:\d and
        ' book.xlsx.
        ParametersStore.SetParameter("WorkbookPath", path)
        ParametersStore.SetParameter("WorkbookDirectory", Io.Path.GetDirectoryName(path))
        ParametersStore.SetParameter("WorkbookFileName", Io.Path.GetFileName(path))

        Dim fi As New Io.FileInfo(path)
        ' CStr formats the write time with the current culture.
        ParametersStore.SetParameter("WorkbookWriteDate", CStr(fi.LastWriteTime))
    End Sub

    Private Sub CloseWorkbook()
        _DefaultDateCellStyle = Nothing
        _FormulaEvaluator = Nothing
        If _Workbook IsNot Nothing Then
            _Workbook.Close()
            _Workbook = Nothing
            ' Forces collection after closing, since NPOI workbooks can hold large object graphs.
            GC.Collect()
        End If
    End Sub

    Private Function WaitForFile(path As String, mode As Io.FileMode, access As Io.FileAccess, share As Io.FileShare, timeout As System.TimeSpan) As Io.FileStream
        Dim starttime = Now
        ' Retries until the timeout passes; with 5 seconds and 50 ms pauses that is at most about
        ' 100 attempts, fewer when opening itself takes time.
        While (Now - starttime < timeout)
            Dim s As Io.FileStream = Nothing
            Try
                ' Only IOException is retried. Other exceptions, such as access denied, reach the
                ' caller at once.
                s = New Io.FileStream(path, mode, access, share)
                ' Excel 2007 does not lock the file if opening is sufficient,
                ' reading a byte catches some cases where a write access test is needed
                s.ReadByte()
                ' Rewinds after the probe read so that WorkbookFactory reads the file from its
                ' first byte.
                s.Seek(0, Io.SeekOrigin.Begin)
                ' The caller owns the returned stream and must dispose it, as ReloadWorkbook does
                ' with Using.
                Return s
            Catch ex As Io.IOException
                If s IsNot Nothing Then s.Dispose()
                Threading.Thread.Sleep(50)
            End Try
        End While

        Return Nothing      ' Timeout reached
    End Function

    Protected Overrides Sub OnSourceTerminating(e As SensDataSourceEventArgs)
        MyBase.OnSourceTerminating(e)
        ' Unlike ReloadWorkbook, every view is terminated here, whether or not it loaded data.
        For Each DataView As ExcelNPOIDataView In DataViews
            DataView.Terminate()
        Next

        StopChangeListener()
        CloseWorkbook()
    End Sub

    Public Sub SaveWorkbook()
        ' The checks run in order and throw before any evaluation or file access, so a refused
        ' save leaves the file untouched.
        If Not EvaluateFormulas Then Throw New ArgumentException("The view is not configure to evaluate formulas, it cannot be edited.")
        If HasUnsupportedFunction Then Throw New ArgumentException("The workbook has unsupported formula functions, it cannot be edited.")
        If HasExternalChanges() Then Throw New ArgumentException("The workbook has been modified externally since it was last loaded, it must be reloaded before change can be made. To avoid this message, activate the change notification and automatic refresh.")

        ' Cached results are cleared first so that EvaluateAll recomputes cells that depend on
        ' edited values.
        FormulaEvaluator.ClearAllCachedResultValues()
        FormulaEvaluator.EvaluateAll()

        Try
            ' Raised before the file is opened, because FileMode.Create truncates it at once and
            ' the watcher would report that as an external change.
            _IsSaving = True
            Using stream As New FileStream(Me.WorkbookAbsolutePath, FileMode.Create, FileAccess.Write)
                Workbook.Write(stream)
            End Using

            ' Moving DataDate forward keeps this save from looking like an external change to
            ' HasExternalChanges.
            _DataDate = Now
        Finally
            _IsSaving = False
        End Try
    End Sub

    Public Sub CreateBackupFile()
        Try
            ' For book.xlsx this makes book.xlsx.bak0 and book.xlsx.bak.
            Dim InitialBakFile As String = WorkbookAbsolutePath + ".bak0"

            ' The .bak0 copy is made only once, so it keeps the file as it was when first backed
            ' up, while .bak is overwritten by every call.
            If Not Io.File.Exists(InitialBakFile) Then
                Io.File.Copy(WorkbookAbsolutePath, InitialBakFile, True)
            End If

            Io.File.Copy(WorkbookAbsolutePath, WorkbookAbsolutePath + ".bak", True)
            _BackedUp = True
        Catch ex As Exception
            ' Any failure is rethrown as an IOException carrying the original message, and
            ' _BackedUp stays False.
            Throw New IO.IOException("Cannot create the backup file." & DalbeTra.Api.Constants.mnl(2) & ex.Message)
        End Try
    End Sub

    Public Function HasExternalChanges() As Boolean
        ' True when the file was written after the last load or save, which assumes the local
        ' clock and the file system times agree.
        Return DataDate < System.IO.File.GetLastWriteTime(WorkbookAbsolutePath)
    End Function
#End Region

#End Region

    Public Sub LoadSourceFile(FilePath As String) Implements IConfigureFromFile.LoadSourceFile
        If Not Io.File.Exists(FilePath) Then Throw New Io.IOException("File not found: " & FilePath)

        Dim Extension = Io.Path.GetExtension(FilePath)

        ' The extension is checked against the list in the ConfigureFromFile attribute before any
        ' property changes.
        If Not Me.SupportsConfigurationFromFile(Extension) Then Throw New Io.IOException("NPOI Excel Sources cannot be configured automatically from this file type: " & Extension)

        Me.Name = Io.Path.GetFileNameWithoutExtension(FilePath)

        ' Runs the WorkbookPath setter, so IsConfigured is updated and, if notification is on, the
        ' watcher moves to this file.
        WorkbookPath = FilePath
        BackupFile = True

        ' Existing views are replaced by one default view on Sheet1 that reads headers from the
        ' first row.
        DataViews.Clear()
        Dim DataView As ExcelNPOIDataView = NewView()
        DataView.Name = "Sheet1"
        DataView.FirstDataRowIndex = 1
        DataView.HasHeaders = True
        DataViews.Add(DataView)
    End Sub

#Region "DataChanges"

#Region "Data"
    Public Const XML_XLNPOIDS_NOTIFY_CHANGES As String = "NotifyDataChanges"

    Private _NotifyDataChanges As Boolean = False
    Private _FileListener As FileSystemWatcher
#End Region

#Region "Properties"
    Public Property NotifyDataChanges() As Boolean
        Get
            Return _NotifyDataChanges
        End Get
        Set(ByVal value As Boolean)
            ' Starting or stopping the watcher happens only on a real change of value.
            If SetProperty(_NotifyDataChanges, value, XML_XLNPOIDS_NOTIFY_CHANGES) Then
                If value Then
                    StartChangeListener()
                Else
                    StopChangeListener()
                End If
            End If
        End Set
    End Property

#End Region

#Region "Methods"
    Private Function IsListeningToChanges() As Boolean
        Return _FileListener IsNot Nothing
    End Function

    Private Sub StartChangeListener()
        ' Any previous watcher is disposed first so that events are never raised twice.
        If _FileListener IsNot Nothing Then StopChangeListener()

        ' No watcher is created for a missing file; the next ReloadWorkbook or path change tries
        ' again.
        If Not IO.File.Exists(WorkbookAbsolutePath) Then Return

        ' Watches the file's folder with a filter on its name, because FileSystemWatcher takes a
        ' directory, not a file.
        _FileListener = New FileSystemWatcher With {.Path = IO.Path.GetDirectoryName(WorkbookAbsolutePath),
                                                     .Filter = IO.Path.GetFileName(WorkbookAbsolutePath),
                                                     .EnableRaisingEvents = True
                                                    }

        AddHandler _FileListener.Renamed, AddressOf Workbook_Renamed
        AddHandler _FileListener.Changed, AddressOf Workbook_Changed
    End Sub

    Private Sub StopChangeListener()
        If _FileListener IsNot Nothing Then
            RemoveHandler _FileListener.Renamed, AddressOf Workbook_Renamed
            RemoveHandler _FileListener.Changed, AddressOf Workbook_Changed
            ' Events are disabled and handlers removed before disposing, so no late event reaches
            ' this instance.
            _FileListener.EnableRaisingEvents = False
            _FileListener.Dispose()
            _FileListener = Nothing
        End If
    End Sub
#End Region

#Region "Events"
    Private _IsSaving As Boolean = False

    Private Sub Workbook_Changed(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)
        ' Ignores writes made by SaveWorkbook and any event where the file is not newer than
        ' DataDate.
        If _IsSaving OrElse Not HasExternalChanges() Then Return
        OnDataChanged(New DataChangedEventArgs(Now, DataChangeType.Global, DataChangeRefreshType.AutoRefresh, Nothing, Nothing))
    End Sub

    Private Sub Workbook_Renamed(ByVal sender As Object, ByVal e As System.IO.RenamedEventArgs)
        ' A rename involving the workbook is taken as a change without comparing dates, except one
        ' whose new name ends in .tmp.
        If _IsSaving Then Return
        ' Avoid triggering an event caused by Excel backup
        If String.Compare(IO.Path.GetExtension(e.FullPath), ".tmp", True) = 0 Then Return
        OnDataChanged(New DataChangedEventArgs(Now, DataChangeType.Global, DataChangeRefreshType.AutoRefresh, Nothing, Nothing))
    End Sub


    Public Event DataChanged(sender As Object, e As DataChangedEventArgs)
    Protected Sub OnDataChanged(e As DataChangedEventArgs)
        RaiseEvent DataChanged(Me, e)
    End Sub

#End Region

#End Region

#Region "Xml"

    Public Const XML_XLNPOIDS_WORKBOOK As String = "Workbook"
    Public Const XML_XLNPOIDS_BACKUP As String = "BackupFile"
    Public Const XML_XLNPOIDS_EVALUATE As String = "EvaluateFormulas"

    ''' <summary>
    ''' Booleans are written with ToString, as True or False, which Boolean.Parse reads back when
    ''' loading.
    ''' </summary>
    Protected Overrides Function GetXmlNamedElement(ByVal xmlDoc As XmlDocumentEx, ByVal rootName As String) As XmlElement
        Dim Elt As XmlElement = MyBase.GetXmlNamedElement(xmlDoc, rootName)

        Elt.SetAttribute(XML_XLNPOIDS_WORKBOOK, WorkbookPath)
        Elt.SetAttribute(XML_XLNPOIDS_BACKUP, BackupFile.ToString)
        Elt.SetAttribute(XML_XLNPOIDS_EVALUATE, EvaluateFormulas.ToString)

        Elt.SetAttribute(XML_XLNPOIDS_NOTIFY_CHANGES, NotifyDataChanges.ToString)

        Return Elt
    End Function

    Protected Overrides Sub LoadXmlElementData(ByVal Elt As XmlElement)

        MyBase.LoadXmlElementData(Elt)

        ' Unknown attributes are skipped. A non-Boolean value for a flag makes Boolean.Parse throw
        ' a FormatException.
        For Each XmlAttr As XmlAttribute In Elt.Attributes
            Select Case XmlAttr.Name
                Case XML_XLNPOIDS_WORKBOOK
                    WorkbookPath = XmlAttr.Value
                Case XML_XLNPOIDS_BACKUP
                    BackupFile = Boolean.Parse(XmlAttr.Value)
                Case XML_XLNPOIDS_EVALUATE
                    EvaluateFormulas = Boolean.Parse(XmlAttr.Value)
                Case XML_XLNPOIDS_NOTIFY_CHANGES
                    ' Attribute order does not matter: whether Workbook or NotifyDataChanges is
                    ' read first, the watcher ends up on the final path.
                    NotifyDataChanges = Boolean.Parse(XmlAttr.Value)
            End Select
        Next

    End Sub

#End Region

#Region "Dispose"

    Protected Overrides Sub Dispose(disposing As Boolean)
        ' The base class is disposed first; the watcher and the workbook are released only on an
        ' explicit Dispose, not on finalization.
        MyBase.Dispose(disposing)

        If disposing Then
            StopChangeListener()
            CloseWorkbook()
        End If
    End Sub

#End Region

End Class
