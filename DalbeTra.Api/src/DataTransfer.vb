' Defines the common base for configurable data transfers between views, a viewer and files, along
' with the event-argument types and the direction-specific subclasses they use. A transfer keeps
' its identity, a fixed direction and the ids of its source and target views, and saves them as
' XML attributes together with its concrete type name. Execute resolves both views from the node
' and wraps the subclass's OnExecute in a transaction on the target view. It then refreshes
' editable targets and raises TranferPreviewAvailable so a handler can inspect ChangesTable and
' cancel, and it commits, or rolls back on any exception. Each step is logged to a text log that
' every run starts afresh.
Imports System.Text
Imports System.Xml
Imports System.Windows.Forms
Imports IxleRel.Api

Namespace DalbeTra.Api
    Public MustInherit Class DataTransfer
        Inherits XmlSerializable

#Region " Fields "

#Region " Identity "

        ''' <summary>
        ''' Each new instance gets a fresh id; LoadXmlElementData overwrites it from XML and
        ''' CloneBase replaces it, so a clone does not share the original's id.
        ''' </summary>
        Private _TransferId As Guid = Guid.NewGuid
        ''' <summary>
        ''' Starts as the subclass's DefaultName until it is set or loaded from XML.
        ''' </summary>
        Private _TransferName As String = DefaultName

#End Region

#Region " Configuration "

        ''' <summary>
        ''' Fixed per subclass through its constructor; Execute uses it to decide whether the target
        ''' view is refreshed after OnExecute.
        ''' </summary>
        Private ReadOnly _Direction As TransferDirection
        ''' <summary>
        ''' Guid.Empty when no view was given or set; Execute logs a warning for an empty id instead
        ''' of failing.
        ''' </summary>
        Private _SourceViewId As Guid
        Private _TargetViewId As Guid

#End Region

#Region " Logging "

        ''' <summary>
        ''' Cleared at the start of each Execute, so ExecutionLog only holds the latest run.
        ''' </summary>
        Private _ExecutionLogBuilder As New StringBuilder

#End Region

#End Region

#Region " Properties "

#Region " Identity "

#Region " Type "

        Public MustOverride ReadOnly Property DefaultName As String

#End Region

#End Region

#Region " Signature "

        Public ReadOnly Property TransferId As Guid
            Get
                Return _TransferId
            End Get
        End Property

        Public Property TransferName As String
            Get
                Return _TransferName
            End Get
            Set(value As String)
                Me.SetProperty(_TransferName, value, XML_TRANSFER_NAME)
            End Set
        End Property

#End Region

#Region " Configuration "

        Public ReadOnly Property Direction As TransferDirection
            Get
                Return _Direction
            End Get
        End Property

        Public Property SourceViewId As Guid
            Get
                Return _SourceViewId
            End Get
            Set(value As Guid)
                Me.SetProperty(_SourceViewId, value, XML_TRANSFER_SOURCEID)
            End Set
        End Property

        Public Property TargetViewId As Guid
            Get
                Return _TargetViewId
            End Get
            Set(value As Guid)
                Me.SetProperty(_TargetViewId, value, XML_TRANSFER_TARGETID)
            End Set
        End Property

        ''' <summary>
        ''' Where the transfer is listed in the viewer's transfers menu (edited by MenuLocationUC).
        ''' </summary>
        Public ReadOnly Property MenuLocation As New MenuLocation

#End Region

#Region " Logging "

        Public ReadOnly Property ExecutionLog As String
            Get
                Return _ExecutionLogBuilder.ToString
            End Get
        End Property

        Protected Sub Log(message As String, Optional lvl As LogMessageLevel = LogMessageLevel.Information)
            ' Appends one line per message as timestamp|level|message using the local clock; a
            ' Warning with "No source view defined" yields a line ending in "|Warning|No source
            ' view defined".
            _ExecutionLogBuilder.AppendLine(String.Format("{0:yyyy-MM-dd HH:mm:ss}|{1}|{2}", Now, lvl.ToString, message))
        End Sub

        ''' <summary>
        ''' Records the exception's message at FatalError level and then throws it, so a call to
        ''' this never returns normally.
        ''' </summary>
        Protected Sub LogFatalError(ex As Exception)
            Dim msg As String = ex.Message
            Log(msg, LogMessageLevel.FatalError)
            Throw ex
        End Sub

#End Region

#End Region

#Region " Methods "

        Sub New(direction As TransferDirection)
            _Direction = direction
        End Sub

        ''' <summary>
        ''' Either view may be Nothing; the matching id then keeps its default Guid.Empty.
        ''' </summary>
        Sub New(direction As TransferDirection, SourceView As SensDataView, TargetView As SensEditDataView)
            _Direction = direction
            If SourceView IsNot Nothing Then _
                _SourceViewId = SourceView.ViewId
            If TargetView IsNot Nothing Then _
                _TargetViewId = TargetView.ViewId
        End Sub

#Region " Configuration "

        ''' <summary>
        ''' True when the view is the source or the target; View must not be Nothing because its
        ''' ViewId is read.
        ''' </summary>
        Public Function UsesView(View As SensDataView) As Boolean
            Return SourceViewId = View.ViewId OrElse TargetViewId = View.ViewId
        End Function

        Public Function IsOrphan() As Boolean
            ' Nothing for a Guid is Guid.Empty, so this holds when neither view id has been set.
            Return SourceViewId = Nothing AndAlso TargetViewId = Nothing
        End Function

#End Region

#Region " Events "

#Region " Missing input "

        Public Event InputsNeeded(sender As Object, e As TransferInputsNeededEventArgs)

        Protected Sub OnInputsNeeded(e As TransferInputsNeededEventArgs)
            ' Handlers supply the missing inputs through e or set Cancel; a cancel becomes an
            ' ArgumentException that stops the caller. With no handler attached, Cancel stays
            ' False and the call simply returns.
            RaiseEvent InputsNeeded(Me, e)
            If e.Cancel Then
                Throw New ArgumentException("Missing input.")
            End If
        End Sub

#End Region

#Region " Transfer Configuration "

        ''' <summary>
        ''' Occurs when a major or specific part of this custom transfer component is to be configured
        ''' </summary>
        ''' <remarks>The GUI visible component will have to propose a configuration interface for handling this event. Setting <c>CancelEventArgs.Cancel</c> to true has no effect.</remarks>
        Public Event ConfigurationRequested(sender As Object, e As TransferConfigurationRequestedEventArgs)

        ''' <summary>
        ''' Raises the <c>ConfigurationRequested</c> event
        ''' </summary>
        Protected Friend Sub OnConfigurationRequested(e As TransferConfigurationRequestedEventArgs)
            RaiseEvent ConfigurationRequested(Me, e)
        End Sub

        Public MustOverride Function GetDescription() As String

        Public MustOverride Function GetConfigurationControl(node As SensDataNode, viewer As DalbeTraViewer, View As SensDataView) As UserControl

#End Region

#Region " Tranfer Execution "

        ''' <summary>
        ''' A missing source or target view is only logged, not fatal: OnExecute still runs with
        ''' whatever GetView returned. The transaction, refresh, preview and commit steps apply only
        ''' when a target view was found.
        ''' </summary>
        Public Sub Execute(node As SensDataNode, viewer As DalbeTraViewer)
            _ExecutionLogBuilder.Clear()
            Log(String.Format("Transfer started, Version: {0}, User: {1}",
                              Reflection.Assembly.GetExecutingAssembly.GetName.Version.ToString,
                              LicenceHolder.Holder.LicensedUser))
            Dim sourceView As SensDataView = Nothing
            Dim targetView As SensEditDataView = Nothing
            Try
                'Retrieving views
                sourceView = node.GetView(SourceViewId, True)
                If SourceViewId = Guid.Empty Then
                    Log("No source view defined", LogMessageLevel.Warning)
                ElseIf sourceView Is Nothing Then
                    Log(String.Format("Source view {0} not found", SourceViewId), LogMessageLevel.Error)
                Else
                    Log(String.Format("Using source view {0} ({1})", sourceView.Name, SourceViewId))
                End If
                targetView = node.GetView(TargetViewId, True)
                If TargetViewId = Guid.Empty Then
                    Log("No target view defined", LogMessageLevel.Warning)
                ElseIf targetView Is Nothing Then
                    Log(String.Format("Target view {0} not found", TargetViewId), LogMessageLevel.Error)
                Else
                    Log(String.Format("Using target view {0} ({1})", targetView.Name, TargetViewId))
                End If
                ' Starting transaction
                If targetView IsNot Nothing Then
                    ' A transaction is opened only when a target view exists. Without one there is
                    ' nothing to commit or roll back. A view not opened yet is loaded first.
                    If Not targetView.DataLoaded Then targetView.Refresh(RefreshReason.Connect)
                    targetView.BeginTransaction()
                    Log("Initiated transfer transaction")
                End If
                ' Trying to execute transfer
                OnExecute(node, viewer, sourceView, targetView)
                ' Refreshing view as necessary
                If TransferDirectionExtension.CanEditView(Direction) AndAlso targetView IsNot Nothing Then
                    ' Only directions for which CanEditView is true refresh the target, with the
                    ' Edit reason, once OnExecute has finished.
                    Log("Refreshing view...")
                    targetView.Refresh(RefreshReason.Edit)
                    Log("View refreshed")
                End If
                ' Giving user chance to cancel operation by calling event  
                If targetView IsNot Nothing Then
                    Log("Initiating preview...")
                    ' The id column names come from the overridable TransferPreviewIdColumnNames,
                    ' which returns Nothing in this base class.
                    Dim e As New TransferPreviewEventArgs(targetView, TransferPreviewIdColumnNames(targetView, viewer))
                    OnTranferPreviewAvailable(e)
                    ' With no subscriber, Cancel stays False and the transaction is committed
                    ' unreviewed. A cancel throws WarningException, which the Catch below turns
                    ' into a rollback before rethrowing it to the caller.
                    If e.Cancel Then
                        Log("Transfer cancelled by user", LogMessageLevel.Warning)
                        Throw New System.ComponentModel.WarningException("Operation cancelled.")
                    End If
                    ' If the user accets, commiting transaction
                    Log("Transfer accepted by user (or not reviewed), committing transaction...")
                    targetView.CommitTransaction()
                    Log("Transaction committed")
                End If
            Catch
                ' Catching errors and rolling back transaction
                If targetView IsNot Nothing Then
                    Log("Rolling back transaction...")
                    ' Any exception from the steps above reaches here, including one from
                    ' OnExecute or CommitTransaction; the bare Throw rethrows it with its stack
                    ' trace intact.
                    targetView.RollbackTransaction()
                    Log("Transaction rolled back")
                End If
                Throw
            End Try
        End Sub

        Protected MustOverride Sub OnExecute(node As SensDataNode, viewer As DalbeTraViewer, SourceView As SensDataView, TargetView As SensEditDataView)

        ''' <summary>
        ''' Nothing means the preview has no id columns; DataTransferViewerToView supplies them from
        ''' the viewer's id match.
        ''' </summary>
        Protected Overridable Function TransferPreviewIdColumnNames(targetView As SensEditDataView, viewer As DalbeTraViewer) As String()
            Return Nothing
        End Function

#End Region

#Region " Tranfer Configuration "

        ''' <summary>
        ''' Occurs after a tranfer execution, to alow verification and rollback of auto tranfer
        ''' </summary>
        ''' <remarks>Setting <c>CancelEventArgs.Cancel</c> to true cancels the tranfer and rolls back the transaction.</remarks>
        Public Event TranferPreviewAvailable(sender As Object, e As TransferPreviewEventArgs)

        ''' <summary>
        ''' Raises the <c>TranferPreviewAvailable</c> event
        ''' </summary>
        ''' <param name="e">Transfer Preview event args object</param>
        Private Sub OnTranferPreviewAvailable(e As TransferPreviewEventArgs)
            ' Private, so only Execute raises the preview, and only after OnExecute and any
            ' refresh have run.
            RaiseEvent TranferPreviewAvailable(Me, e)
        End Sub

#End Region

#End Region

#End Region

#Region " XML serialization "

#Region " Fields "

        Public Const XML_TRANSFER_TYPE As String = "TransferType"
        Public Const XML_TRANSFER_NAME As String = "TransferName"
        Public Const XML_TRANSFER_ID As String = "TransferId"

        Public Const XML_TRANSFER_SOURCEID As String = "SourceViewId"
        Public Const XML_TRANSFER_TARGETID As String = "TargetViewId"

#End Region

#Region " Methods "

        Protected Overrides Function CloneBase() As Object
            ' The clone's fields come from the base copy, and it then receives a new TransferId,
            ' so saving both copies does not give two transfers the same id.
            Dim clon As DataTransfer = DirectCast(MyBase.CloneBase(), DataTransfer)
            clon.RegenerateBranchGuids()
            Return clon
        End Function

        Public Sub RegenerateBranchGuids()
            _TransferId = Guid.NewGuid
        End Sub

        Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
            Dim root As XmlElement = xmlDoc.CreateElement(rootName)
            ' GetTypeFromXmlElement returns this value, so the concrete subclass can be learned
            ' from the element alone.
            root.SetAttribute(XML_TRANSFER_TYPE, Me.GetType.AssemblyQualifiedName)
            root.SetAttribute(XML_TRANSFER_NAME, TransferName)
            root.SetAttribute(XML_TRANSFER_ID, TransferId.ToString)
            ' Guid.ToString writes the standard hyphenated form, which Guid.Parse in
            ' LoadXmlElementData accepts.
            root.SetAttribute(XML_TRANSFER_SOURCEID, SourceViewId.ToString)
            root.SetAttribute(XML_TRANSFER_TARGETID, TargetViewId.ToString)
            Return root
        End Function

        ''' <summary>
        ''' TransferType is written but not read here; only GetTypeFromXmlElement reads it. The id
        ''' goes straight into the field because TransferId has no setter. Guid.Parse throws
        ''' FormatException on malformed text.
        ''' </summary>
        Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)
            For Each attr As XmlAttribute In Elt.Attributes
                Select Case attr.Name
                    Case XML_TRANSFER_NAME : TransferName = attr.Value
                    Case XML_TRANSFER_ID : _TransferId = Guid.Parse(attr.Value)
                    Case XML_TRANSFER_SOURCEID : SourceViewId = Guid.Parse(attr.Value)
                    Case XML_TRANSFER_TARGETID : TargetViewId = Guid.Parse(attr.Value)
                End Select
            Next
        End Sub

        Public Shared Function GetTypeFromXmlElement(Elt As XmlElement) As String
            Dim trueElt = Elt
            ' A protected element is first turned back into its readable form so that the type
            ' attribute can be read from it.
            If IsProtectedElement(Elt) Then
                trueElt = UnprotectElement(Elt)
            End If
            Return trueElt.GetAttribute(XML_TRANSFER_TYPE)
        End Function

#End Region

#End Region

    End Class

    Public Module TransferDirectionExtension
        <Runtime.CompilerServices.Extension>
        Public Function CanEditView(d As TransferDirection) As Boolean
            ' ViewerToView, ViewToView and ViewImport can edit the target view; every other
            ' direction, such as ViewExport, returns False, so Execute skips the refresh for it.
            Select Case d
                Case TransferDirection.ViewerToView, TransferDirection.ViewToView, TransferDirection.ViewImport
                    Return True
                Case Else
                    Return False
            End Select
        End Function
    End Module

    ''' <summary>
    ''' Argument for the InputsNeeded events
    ''' </summary>
    Public Class TransferInputsNeededEventArgs
        Inherits EventArgs

#Region "Constructor"

        Public Sub New(name As String, type As Type)
            ' Builds a single input from a name and type, passing Nothing for the other three
            ' TransferInput arguments.
            _MissingInputs.Add(New TransferInput(name, type, Nothing, Nothing, Nothing))
        End Sub

        Public Sub New(input As TransferInput)
            _MissingInputs.Add(input)
        End Sub

        Public Sub New(inputs As IEnumerable(Of TransferInput))
            _MissingInputs.AddRange(inputs)
        End Sub

#End Region

#Region "Properties"

        ''' <summary>
        ''' Initialised before each constructor body runs, so the Add and AddRange calls above
        ''' always have a list to fill.
        ''' </summary>
        Private _MissingInputs As New List(Of TransferInput)
        ''' <summary>
        ''' Returns the live list, so handlers can add or remove inputs and the code that raised the
        ''' event sees the change.
        ''' </summary>
        Public ReadOnly Property MissingInputs As List(Of TransferInput)
            Get
                Return (_MissingInputs)
            End Get
        End Property

        ''' <summary>
        ''' <c>True</c> to stop the action
        ''' </summary>
        Public Property Cancel As Boolean = False

#End Region

    End Class

    ''' <summary>
    ''' Carries the target view to TranferPreviewAvailable handlers and computes its pending
    ''' transaction changes on demand; setting Cancel makes Execute roll back.
    ''' </summary>
    Public Class TransferPreviewEventArgs
        Inherits System.ComponentModel.CancelEventArgs

#Region " Fields "

        Private _TargetView As SensEditDataView
        Private _IdColumns As String()

#End Region

#Region " Constructors "

        Public Sub New(view As SensEditDataView, idColumns As String())
            _TargetView = view
            _IdColumns = idColumns
        End Sub

#End Region

#Region " Computed Properties "

        Public ReadOnly Property IdColumns As String()
            Get
                ' Returns Nothing when IsNullOrEmpty holds for the stored array, and otherwise a
                ' copy from ToArray, so callers cannot alter the stored array.
                If _IdColumns.IsNullOrEmpty Then Return Nothing
                Return _IdColumns.ToArray
            End Get
        End Property

        ''' <summary> Has the ChangesTable been computed yet? </summary>
        Private _ChangesTableComputed As Boolean = False
        ''' <summary>
        ''' Because the flag is separate, a Nothing result still counts as computed, so the view is
        ''' asked only once.
        ''' </summary>
        Private _ChangesTable As DataTable
        ''' <summary> Membre de donnée accessible en lecture seule 
        ''' </summary>
        ReadOnly Property ChangesTable As DataTable
            Get
                If Not _ChangesTableComputed Then
                    ' Passes the stored id columns as given, not the copy returned by IdColumns.
                    _ChangesTable = _TargetView.GetTransactionChangesTable(_IdColumns)
                    _ChangesTableComputed = True
                End If
                Return _ChangesTable
            End Get
        End Property

#End Region

    End Class

    Public Class TransferConfigurationRequestedEventArgs
        Inherits System.ComponentModel.CancelEventArgs

        ''' <summary>
        ''' The configurable orbject (a datatransfer or an internal object
        ''' </summary>
        Public ReadOnly Property Configurable As XmlSerializable

        Public Sub New(configurable As XmlSerializable)
            Me.Configurable = configurable
        End Sub
    End Class

    Public MustInherit Class DataTransferViewExport
        Inherits DataTransfer

        Sub New()
            MyBase.New(TransferDirection.ViewExport)
        End Sub

        Sub New(SourceView As SensDataView)
            ' Only a source view is given, so the target id keeps Guid.Empty.
            MyBase.New(TransferDirection.ViewExport, SourceView, Nothing)
        End Sub

    End Class

    Public MustInherit Class DataTransferViewImport
        Inherits DataTransfer

#Region " Template "

        Public MustOverride Property HasTemplate As Boolean
        Public MustOverride Function GetTemplate() As IO.Stream
        Public MustOverride Property TemplateFileExtension As String

#End Region

        Sub New()
            MyBase.New(TransferDirection.ViewImport)
        End Sub

        Sub New(TargetView As SensEditDataView)
            ' Only a target view is set; ViewImport is a direction CanEditView accepts, so Execute
            ' refreshes the target after OnExecute.
            MyBase.New(TransferDirection.ViewImport, Nothing, TargetView)
        End Sub

    End Class

    Public MustInherit Class DataTransferViewerToView
        Inherits DataTransfer

        Sub New()
            MyBase.New(TransferDirection.ViewerToView)
        End Sub
        Sub New(TargetView As SensEditDataView)
            MyBase.New(TransferDirection.ViewerToView, Nothing, TargetView)
        End Sub

        Protected Overrides Function TransferPreviewIdColumnNames(targetView As SensEditDataView, viewer As DalbeTraViewer) As String()
            ' Without a match viewer the preview gets no id columns. Otherwise the names are the
            ' SourcePropertyName of each condition in the viewer's id match for this target view,
            ' with duplicates removed; conditions on Code, Code and Site give {"Code","Site"}.
            If Not viewer.IsMatchViewer Then Return Nothing
            Return viewer.AsMatchViewer.GetIdMatch(targetView).Conditions.Select(Function(c) c.SourcePropertyName).Distinct.ToArray
        End Function
    End Class

    Public MustInherit Class DataTransferViewToView
        Inherits DataTransfer

        Sub New()
            MyBase.New(TransferDirection.ViewToView)
        End Sub

        Sub New(SourceView As SensDataView, TargetView As SensEditDataView)
            MyBase.New(TransferDirection.ViewToView, SourceView, TargetView)
        End Sub

    End Class
End Namespace
