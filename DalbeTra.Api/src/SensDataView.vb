Option Explicit On
Imports Newtonsoft.Json
Imports System.ComponentModel
Imports System.Xml
Imports Newtonsoft
Imports System.Reflection
Imports System.Linq.Expressions
Imports DalbeTra.Api

Namespace DalbeTra.Api

Public Class SensDataViewEventArgs
    Inherits EventArgs
    Public ReadOnly View As SensDataView
    Public Sub New(view As SensDataView)
        Me.View = view
    End Sub
End Class

Public Class SensDataViewErrorEventArgs
    Inherits SensDataViewEventArgs
    Public ReadOnly Exception As Exception
    Public Sub New(view As SensDataView, exception As Exception)
        MyBase.New(view)
        Me.Exception = exception
    End Sub
End Class

Public Class SensDataViewRefreshEventArgs
    Inherits SensDataViewEventArgs
    Public ReadOnly Reason As RefreshReason
    Public Sub New(view As SensDataView, reason As RefreshReason)
        MyBase.New(view)
        Me.Reason = reason
    End Sub
End Class

Public Class SensDataViewEditEventArgs
    Inherits SensDataViewEventArgs

    Public Sub New(view As SensDataView)
        MyBase.New(view)
    End Sub
End Class
''' <summary>
''' Base for views whose cells can be edited. Subclasses supply how edits are stored, which columns
''' may be edited, the allowed values and the ids of base rows; this class adds the checks, event
''' order and XML persistence around them.
''' </summary>
Public MustInherit Class SensEditDataView
    Inherits SensDataView
#Region "Private Fields"
    Private ReadOnly _DataImports As New BindingList(Of CsvDataImport)
    Private ReadOnly _ImportTypes As TypeDefinition() = New TypeDefinition() {New TypeDefinition(GetType(CsvDataImport), CsvDataImport.TypeDisplayName)}

    Private ReadOnly _EditingPatterns As New List(Of SequenceEditor)
    Private ReadOnly _CachedForms As New List(Of SensForm)

#End Region

#Region "Constructors"
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(Parent As SensDataSource)
        MyBase.New(Parent)
    End Sub

    Public Sub New(Parent As SensDataSource, ViewName As String)
        MyBase.New(Parent, ViewName)

    End Sub
#End Region

#Region "Properties"

    ''' <summary>
    ''' Gets the Collection of <see cref="CsvDataImport"/> objects that define the various cdata import options for this specific view.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property DataImports As BindingList(Of CsvDataImport)
        Get
            Return _DataImports
        End Get

    End Property
    ''' <summary>
    ''' Gets the Types of data that can be imported into the view.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable ReadOnly Property ImportTypes As TypeDefinition()
        Get
            Return _ImportTypes
        End Get
    End Property
    ''' <summary>
    ''' Gets the Editing pattern defined for the column specified by <paramref name="baseColumnName"/>.
    ''' </summary>
    ''' <param name="baseColumnName">The name of the Base Column containing the editing pattern.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetEditingPattern(baseColumnName As String) As SequenceEditor

        ' The pattern is created and kept on first request, so even an unused pattern is saved
        ' with the view.
        Dim seq As SequenceEditor = _EditingPatterns.Where(Function(p) p.TargetProperty = baseColumnName).Select(Function(p) p).FirstOrDefault()
        If seq Is Nothing Then
            seq = New SequenceEditor(Me, baseColumnName)
            _EditingPatterns.Add(seq)
        End If
        Return seq
    End Function

    Public Function GetCachedEditingForm(baseColumnName As String) As SensForm

        ' Each base column has one cached form instance. Callers share it, and it is cleaned each
        ' time it is handed out again.
        Dim form = _CachedForms.FirstOrDefault(Function(x) x.MainFieldName = baseColumnName)

        If form Is Nothing Then
            form = New SensForm(Me, baseColumnName)
            _CachedForms.Add(form)
        Else
            form.Clean()
        End If

        Return form

    End Function

    ''' <summary>
    ''' Sets the  value in <paramref name="columnName"/>
    ''' of a set of rows <paramref name="baseRows"/>  to <paramref name="Value"/>.
    ''' </summary>
    ''' <param name="baseRows"></param>
    ''' <param name="columnName">The name of a base Column or of a pivoted column of the view.</param>
    ''' <param name="Value">The new value to be assigned to the rows</param>
    ''' <remarks>
    ''' Any filter action and Context Filters will be ignored when editing
    ''' </remarks>
    Public Sub EditRows(baseRows() As DataRow, columnName As String, Value As Object, Optional UserName As String = Nothing, Optional ModificationDate As DateTime = Nothing)
        Dim baseColumn = GetBaseColumnName(columnName)
        'Evaluate the function in the client app since we already have the value.
        Dim Form As New SensForm(Me, baseColumn)
        Form.Fields(0).Value = Value
        EditRows(baseRows, Form, UserName, ModificationDate)
    End Sub
    ''' <summary>
    ''' Sets the values in the cells of the  column corresponding to each of the <see cref="FormField"/> of <paramref name="Form"/>
    ''' of a set of rows <paramref name="baseRows"/>  to those defined in <paramref name="Form"/>.
    ''' </summary>
    ''' <param name="baseRows"></param>
    ''' <param name="Form">The Form containing the list of <see cref="FormField"/> to edit in the rows.</param>
    ''' <remarks>
    ''' Any filter action and Context Filters will be ignored when editing
    ''' </remarks>
    Public Sub EditRows(baseRows() As DataRow, Form As SensForm, Optional UserName As String = Nothing, Optional ModificationDate As DateTime = Nothing)
        ' The licence is checked and the form validated before ViewEditing is raised, so handlers
        ' never see an edit that is refused up front.
        LicenceHolder.Holder.IsValidAuthor(True, True)
        ValidateForm(Form)
        If String.IsNullOrEmpty(UserName) Then UserName = Parent.GetSafeUserName
        ' An omitted date arrives as DateTime.MinValue, so passing MinValue explicitly is also
        ' replaced by Now.
        If ModificationDate = Nothing Then ModificationDate = Now
        OnViewEditing(New SensDataViewEditEventArgs(Me))
        EditRowsData(baseRows, Form, UserName, ModificationDate)
        ' ViewEdited is not raised when EditRowsData throws.
        OnViewEdited(New SensDataViewEditEventArgs(Me))
    End Sub

    Protected MustOverride Sub EditRowsData(baseRows() As DataRow, Form As SensForm, UserName As String, ModificationDate As DateTime)
#End Region

#Region "Events"

    Public Event ViewEditing(sender As Object, e As SensDataViewEditEventArgs)
    Protected Overridable Sub OnViewEditing(e As SensDataViewEditEventArgs)
        RaiseEvent ViewEditing(Me, e)
    End Sub

    Public Event ViewEdited(sender As Object, e As SensDataViewEditEventArgs)
    Protected Overridable Sub OnViewEdited(e As SensDataViewEditEventArgs)
        RaiseEvent ViewEdited(Me, e)
    End Sub


#End Region

#Region "AllowedValues"

    Public Function IsAllowedValue(ColumnName As String, Context As EditingContext, Value As Object) As Object
        ' Only DBNull goes to AllowNull, and this check comes before AllowOtherValues. A null
        ' value with AllowOtherValues true is still refused when AllowNull is false. A value of
        ' Nothing takes the non-null path.
        If IsDBNull(Value) Then
            Return AllowNull(ColumnName)
        ElseIf AllowOtherValues(ColumnName) Then
            Return True
        Else
            Dim av = GetAllowedValues(ColumnName, Context)
            ' An empty or missing list of allowed values places no restriction.
            If av.IsNullOrEmpty Then
                Return True
            End If
            ' Object.Equals compares type as well as value: a boxed Integer 1 does not equal a
            ' boxed Long 1.
            Return av.Any(Function(v) Equals(v.Value, Value))
        End If
    End Function

    Public MustOverride Function GetAllowedValues(ColumnName As String, Context As EditingContext) As List(Of FieldAllowedValue)

    Public MustOverride Function HasValueRestrictions(ColumnName As String) As Boolean
    Public MustOverride Function AllowNull(ColumnName As String) As Boolean
    Public MustOverride Function AllowOtherValues(COlumnName As String) As Boolean

    Public Sub ValidateForm(f As SensForm)
        For Each field In f.Fields
            ' A field whose input could not be assigned is refused before its value is checked.
            If field.HasFailedAssignment Then Throw New ArgumentException($"Field '{field.Name}' has an unresolved input error.")
            If Not IsAllowedValue(field.Name, f.GetContextFilter(), field.Value) Then
                Throw New ArgumentException($"Value '{ConvertUtils.ToStringNullBlank(field.Value, False)}' not allowed for field '{field.Name}'")
            End If
        Next
    End Sub
#End Region

#Region "EditRows"

    Public Function CanEditColumn(Optional columnName As String = Nothing, Optional ByRef message As String = Nothing) As Boolean
        Dim validationMessage As String = Nothing

        Dim caneditcol As Boolean
        ' Calculated columns are rejected before the subclass is asked. A name not found in
        ' Columns is not rejected here and falls through to the base check.
        If Not String.IsNullOrEmpty(columnName) AndAlso Not String.IsNullOrEmpty(Me.Columns(columnName)?.Expression) Then
            caneditcol = False
            message = "Calculated columns cannot be edited."
        ElseIf columnName = Nothing OrElse Not IsPivoted Then
            caneditcol = CanEditColumnBase(columnName, validationMessage)
            If Not caneditcol Then message = $"'{columnName}' column cannot be edited."
        Else
            ' A pivoted column is checked through the base column it was built from.
            Dim baseColumn = Pivot.GetBaseColumnByPivotedName(columnName).ColumnName
            caneditcol = CanEditColumnBase(baseColumn, validationMessage)
            If Not caneditcol Then
                If baseColumn <> columnName Then
                    ' Line breaks in the pivoted name are shown as '>' so the name fits on one
                    ' line of the message.
                    message = $"Pivoted column '{Replace(columnName, vbCrLf, ">")} ({baseColumn})' cannot be edited."
                Else
                    message = $"Pivoted column '{baseColumn}' cannot be edited."
                End If
            End If

        End If
        ' Any reason given by the subclass is added on a new line after the generic message.
        If Not String.IsNullOrEmpty(validationMessage) Then
            If Not String.IsNullOrEmpty(message) Then message = message & vbCrLf
            message = message & validationMessage
        End If

        Return caneditcol
    End Function

    Protected MustOverride Function CanEditColumnBase(baseColumnName As String, ByRef message As String) As Boolean

    Public Function CanEditColumnOfRows(columnName As String, rows As IEnumerable(Of DataRow), allowCreation As Boolean, Optional ByRef message As String = Nothing) As Boolean
        Dim canedit = CanEditColumn(columnName, message)
        If Not canedit Then Return False


        'Verify objectsid exist in case of a join second table
        Dim hasCreator = allowCreation AndAlso GetDefaultAction(ActionableType.Create) IsNot Nothing
        Dim validRows = 0
        Dim tryRows = 0
        For Each r In rows

            Dim objectids = GetRowIds(r, columnName)
            Dim nbids = objectids.Count
            tryRows += 1
            ' A row mapping to no base row can only be edited by creating one.
            If nbids = 0 Then


                If Not hasCreator Then
                    'A creation option is offered but not allowed
                    message = "There are no items associated to the clicked cell, and no default Action to create it." & mnl(2) & "If your data is pivoted you might need to create a new item first."
                    Return False
                Else
                    'Some rows can be edited but this one not. 
                    validRows += 1
                End If
            End If

            Dim nout = objectids.Where(Function(i) IsNullOrDBNull(i)).Count
            If nout > 0 Then
                'If we have only one member we can create it
                If Not hasCreator OrElse nout <> nbids Then
                    message = $"Some of the rows have missing information to allow the editing of column '{columnName}', and no default Action to create it." & mnl(2) & "If your data is pivoted or the result of a join, you might need to create a new object first."
                    Return False
                Else
                    'We were able to create the related item we assume we will be able to edit all the rows.
                    validRows += 1
                End If
            End If
            ' Rows that need a new item must not be mixed with rows that already have one. Rows
            ' that need creation are counted in validRows, so with rows A (has an id) and B (needs
            ' creation), the second pass sees tryRows 2 > validRows 1 and fails. An empty set of
            ' rows returns True.
            If validRows > 0 AndAlso tryRows > validRows Then
                message = $"Some of the rows can be edited but some have missing information to allow the editing of column '{columnName}'." & mnl(2) & "Try editing the rows in smaller groups or one at a time."
                Return False
            End If
        Next
        Return True
    End Function

    Public Function GetRowIds(row As DataRow, ColumnName As String) As Object()
        Dim baseRows = GetBaseRows({row}, ColumnName)
        Dim baseColumnName = GetBaseColumnName(ColumnName)
        Return baseRows.Select(Function(r) GetBaseRowId(r, baseColumnName)).ToArray
    End Function
    Public MustOverride Function GetBaseRowId(baseRow As DataRow, baseColumnName As String) As Object

#End Region


#Region "Serialisation"

    ''' <summary>
    ''' Imports, editing patterns and forms are written as three child sections after the base
    ''' view's content.
    ''' </summary>
    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
        Dim elt = MyBase.GetXmlNamedElement(xmlDoc, rootName)

        Dim eltDataImports = xmlDoc.CreateElement(XML_EVW_DATAIMPORTS)
        For Each di In DataImports
            eltDataImports.AppendChild(di.ToXmlDefaultElement(xmlDoc))
        Next
        elt.AppendChild(eltDataImports)


        Dim eltEditingPatterns = xmlDoc.CreateElement(XML_EVW_EDITING_PATTERNS)
        For Each seq In _EditingPatterns
            eltEditingPatterns.AppendChild(seq.ToXmlDefaultElement(xmlDoc))
        Next
        elt.AppendChild(eltEditingPatterns)

        Dim eltForms = xmlDoc.CreateElement(XML_EVW_FORMS)
        For Each form In _CachedForms
            eltForms.AppendChild(form.ToXmlDefaultElement(xmlDoc))
        Next
        elt.AppendChild(eltForms)

        Return elt
    End Function
    Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)
        MyBase.LoadXmlElementData(Elt)
        DataImports.Clear()
        _EditingPatterns.Clear()
        _CachedForms.Clear()
        ' Children with other names are skipped here and left to the base class.
        For Each dataNode As XmlNode In Elt.ChildNodes
            Select Case dataNode.Name
                Case XML_EVW_DATAIMPORTS
                    ' Every child of these sections must be an element; a comment or text node
                    ' fails the cast.
                    For Each elt0 As XmlElement In dataNode.ChildNodes
                        DataImports.Add(New CsvDataImport(elt0))
                    Next
                Case XML_EVW_EDITING_PATTERNS
                    For Each elt0 As XmlElement In dataNode.ChildNodes
                        _EditingPatterns.Add(New SequenceEditor(Me, elt0))
                    Next
                Case XML_EVW_FORMS
                    For Each elt0 As XmlNode In dataNode.ChildNodes
                        _CachedForms.Add(New SensForm(Me, CType(elt0, XmlElement)))
                    Next
            End Select
        Next
    End Sub

    Private Const XML_EVW_DATAIMPORTS = "DataImports"
    Private Const XML_EVW_EDITING_PATTERNS = "EditingPatterns"
    Private Const XML_EVW_FORMS = "Forms"

#End Region

End Class

Public Module EditViewExtensions

    <Runtime.CompilerServices.Extension>
    Public Function IsEditView(view As SensDataView) As Boolean
        Return view IsNot Nothing AndAlso TypeOf view Is SensEditDataView
    End Function
    <Runtime.CompilerServices.Extension>
    Public Function AsEditView(view As SensDataView) As SensEditDataView
        ' Returns Nothing for a null view or a view that cannot be edited.
        If Not view.IsEditView Then Return Nothing
        Return CType(view, SensEditDataView)
    End Function
    <Runtime.CompilerServices.Extension>
    Public Function GetEditableColumns(view As SensDataView) As String()
        ' Views that cannot be edited report no editable columns.
        If Not TypeOf view Is SensEditDataView Then Return New String() {}
        Dim evw As SensEditDataView = CType(view, SensEditDataView)
        Return view.Columns.Where(Function(dc) evw.CanEditColumn(dc.ColumnName)).Select(Function(dc) dc.ColumnName).ToArray
    End Function
    <Runtime.CompilerServices.Extension>
    Public Function GetEditableBaseColumns(view As SensDataView) As String()
        If Not TypeOf view Is SensEditDataView Then Return New String() {}
        Dim evw As SensEditDataView = CType(view, SensEditDataView)
        Return view.BaseColumns.Where(Function(dc) evw.CanEditColumn(dc.ColumnName)).Select(Function(dc) dc.ColumnName).ToArray
    End Function
End Module
''' <summary>
''' Base of every view: a table of data that a source gives (RefreshData), with the calculated
''' columns, the pivot, the row filter, the selection, the layouts, colour filters and bookmarks that
''' the user defines on it. Filter, selection and refresh changes are raised as events, which
''' relations between views and the viewer follow.
''' </summary>
Public MustInherit Class SensDataView
    Inherits XmlSerializable
    Implements IVirtualizeStructure
    Implements IDisposable

#Region "Construction"
    Public Sub New()
        _FilterBuilder = New RowFilterBuilder(Me)
        _Layouts = New SensLayoutsList(Me)
    End Sub

    Public Sub New(Parent As SensDataSource)
        Me.New()
        SetParent(Parent)
    End Sub

    Public Sub New(Parent As SensDataSource, ViewName As String)
        Me.New(Parent)
        _Name = ViewName
    End Sub

    ''' <summary>Fills table with the data of the view: columns and rows.</summary>
    Protected MustOverride Sub RefreshData(table As DataTable)
#End Region

#Region "Identity"
    Public Const DEFAULT_VIEW_NAME As String = "New View"

    Private _ViewId As Guid = Guid.NewGuid
    Public ReadOnly Property ViewId As Guid
        Get
            Return _ViewId
        End Get
    End Property

    Private _Name As String = DEFAULT_VIEW_NAME
    Public Property Name As String Implements IVirtualizeStructure.Name
        Get
            Return _Name
        End Get
        Set(value As String)
            SetProperty(_Name, value, XML_SDV_NAME)
        End Set
    End Property

    Private _VirtualPath As String = ""
    Public Property VirtualPath As String Implements IVirtualizeStructure.VirtualPath
        Get
            Return _VirtualPath
        End Get
        Set(value As String)
            SetProperty(_VirtualPath, value, XML_SDV_VIRTUAL_PATH)
        End Set
    End Property

    ''' <summary>A short description of what the view reads, shown in lists.</summary>
    Public Overridable ReadOnly Property Info As String Implements IVirtualizeStructure.Info
        Get
            Return ""
        End Get
    End Property

    ''' <summary>The path of the view in the project tree: source, folders and name.</summary>
    Public ReadOnly Property FullPath As String
        Get
            Return If(Parent Is Nothing, "", Parent.FullPath & "\") & VirtualPath & Name
        End Get
    End Property

    Private ReadOnly _Help As New TextResource
    Public ReadOnly Property Help As TextResource
        Get
            Return _Help
        End Get
    End Property
    Public Function GetHelp() As TextResource
        Return Help
    End Function

    ''' <summary>A warning to show before the data of the view is shared; Nothing for none.</summary>
    Public Overridable Function GetPreSharingWarning() As String
        Return Nothing
    End Function

    Public Overrides Function ToString() As String
        Return Name
    End Function
#End Region

#Region "Parent"
    Private _Parent As SensDataSource
    Public ReadOnly Property Parent As SensDataSource
        Get
            Return _Parent
        End Get
    End Property

    Public Sub SetParent(source As SensDataSource)
        Dim oldParent As SensDataSource = _Parent
        If SetUnlockedProperty(_Parent, source, NameOf(Parent)) Then
            ParametersStore.ParentStore = source?.ParametersStore
            OnParentSourceChanged(oldParent)
        End If
    End Sub

    Protected Overridable Sub OnParentSourceChanged(oldParent As SensDataSource)
    End Sub

    Public Function ParentDispatcher() As SensDispatcher
        Return Parent?.Parent?.Parent
    End Function

    ''' <summary>The folder against which relative paths of the view are resolved first.</summary>
    Public Overridable ReadOnly Property RelativePathRoot As String
        Get
            Return Nothing
        End Get
    End Property

    Public Function ResolveRelativePath(filePath As String) As String
        Dim d = ParentDispatcher()
        If d Is Nothing Then Return filePath
        Return d.ResolveRelativePath(filePath, Me)
    End Function
#End Region

#Region "Parameters"
    Private WithEvents _ParametersStore As New ParametersStore(Function() Name, False)
    Public ReadOnly Property ParametersStore As ParametersStore
        Get
            Return _ParametersStore
        End Get
    End Property

    ''' <summary>Replaces the parameters of text by their values, each passing through the escapes.</summary>
    Public Function ResolveParams(text As String, escapes As IEnumerable(Of KeyValuePair(Of String, String))) As String
        Return ParametersStore.SubstituteParameters(text, escapes, True, True)
    End Function

    Private Sub Store_ParameterValueChanged(sender As Object, e As ParameterValueChangedEventArgs) Handles _ParametersStore.ParameterValueChanged
        OnParameterValueChanged(sender, e)
    End Sub
    Protected Overridable Sub OnParameterValueChanged(sender As Object, e As ParameterValueChangedEventArgs)
    End Sub

    Private Sub Store_ApplyingConfiguration(sender As Object, e As EventArgs) Handles _ParametersStore.ApplyingConfiguration
        OnStoreApplyingConfiguration(sender, e)
    End Sub
    Protected Overridable Sub OnStoreApplyingConfiguration(sender As Object, e As EventArgs)
    End Sub

    Private Sub Store_ConfigurationApplied(sender As Object, e As EventArgs) Handles _ParametersStore.ConfigurationApplied
        OnStoreConfigurationApplied(sender, e)
    End Sub
    Protected Overridable Sub OnStoreConfigurationApplied(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>Sets public properties of the view from name/value pairs (automation arguments).</summary>
    Public Sub SetFieldsFromArgs(args As IDictionary(Of String, String))
        SensDataSource.SetFieldsFromArgs(Me, args)
    End Sub
#End Region

#Region "Data"
    Private _BaseTable As DataTable
    Private _BaseView As DataView
    Private _Table As DataTable
    Private _View As DataView

    ''' <summary>The table that RefreshData filled, with the calculated columns.</summary>
    Public ReadOnly Property BaseTable As DataTable
        Get
            Return _BaseTable
        End Get
    End Property
    Public ReadOnly Property BaseView As DataView
        Get
            Return _BaseView
        End Get
    End Property
    ''' <summary>The table shown: the pivoted table when the view is pivoted, else the base table.</summary>
    Public ReadOnly Property Table As DataTable
        Get
            Return _Table
        End Get
    End Property
    ''' <summary>The rows shown, after the row filter.</summary>
    Public ReadOnly Property View As DataView
        Get
            Return _View
        End Get
    End Property

    Private _DataLoaded As Boolean
    Public ReadOnly Property DataLoaded As Boolean
        Get
            Return _DataLoaded
        End Get
    End Property
    Public Event DataLoadedChanged(sender As Object, e As EventArgs)
    Private Sub SetDataLoaded(value As Boolean)
        If SetUnlockedProperty(_DataLoaded, value, NameOf(DataLoaded)) Then RaiseEvent DataLoadedChanged(Me, EventArgs.Empty)
    End Sub

    Public ReadOnly Property HasData As Boolean
        Get
            Return DataLoaded AndAlso _Table IsNot Nothing AndAlso _Table.Rows.Count > 0
        End Get
    End Property

    Private _IsRefreshing As Boolean
    Public ReadOnly Property IsRefreshing As Boolean
        Get
            Return _IsRefreshing
        End Get
    End Property

    Private _RefreshDate As Date = Date.MinValue
    ''' <summary>When the data was last loaded.</summary>
    Public ReadOnly Property RefreshDate As Date
        Get
            Return _RefreshDate
        End Get
    End Property

    Private _CaseSensitive As Boolean = False
    ''' <summary>Whether the row filter tells upper from lower case.</summary>
    Public Property CaseSensitive As Boolean
        Get
            Return _CaseSensitive
        End Get
        Set(value As Boolean)
            If SetProperty(_CaseSensitive, value, XML_SDV_CASE_SENSITIVE) Then
                If _Table IsNot Nothing Then _Table.CaseSensitive = value
                If _BaseTable IsNot Nothing Then _BaseTable.CaseSensitive = value
            End If
        End Set
    End Property

    ''' <summary>Compares texts of the data as the view does, with or without case.</summary>
    Public Function GetStringEqualityComparer() As IEqualityComparer(Of String)
        Return If(CaseSensitive, StringComparer.InvariantCulture, StringComparer.InvariantCultureIgnoreCase)
    End Function

    Public Event ViewRefreshing(sender As Object, e As SensDataViewRefreshEventArgs)
    Public Event ViewRefreshed(sender As Object, e As SensDataViewRefreshEventArgs)
    Public Event ViewRefreshError(sender As Object, e As SensDataViewErrorEventArgs)
    Public Event ViewClosed(sender As Object, e As SensDataViewEventArgs)

    Protected Overridable Sub OnViewRefreshing(e As SensDataViewRefreshEventArgs)
        RaiseEvent ViewRefreshing(Me, e)
    End Sub
    Protected Overridable Sub OnViewRefreshed(e As SensDataViewRefreshEventArgs)
        RaiseEvent ViewRefreshed(Me, e)
    End Sub
    Protected Overridable Sub OnViewClosed(e As SensDataViewEventArgs)
        RaiseEvent ViewClosed(Me, e)
    End Sub

    ''' <summary>
    ''' Loads the data again: the source is initialised if needed, RefreshData fills a new table,
    ''' the calculated columns and the pivot are computed, the row filter is applied again and the
    ''' selection is cleared. On failure the view is left unloaded, ViewRefreshError is raised and
    ''' the error is thrown.
    ''' </summary>
    Public Sub Refresh(reason As RefreshReason)
        If _IsRefreshing Then Return
        Try
            _IsRefreshing = True
            Dim e As New SensDataViewRefreshEventArgs(Me, reason)
            OnViewRefreshing(e)
            If Parent IsNot Nothing AndAlso Not Parent.IsInitialized Then Parent.Initialize()

            Dim table As New DataTable(Name)
            table.CaseSensitive = CaseSensitive
            RefreshData(table)
            For Each c In CalculatedColumns
                If Not table.Columns.Contains(c.Name) Then c.AddToTable(table, ParametersStore, True)
            Next
            SetTables(table)
            _RefreshDate = Now
            SetDataLoaded(True)
            ClearSelection()
            ApplyRowFilter()
            OnPropertyChanged(NameOf(RefreshDate))
            OnViewRefreshed(e)
        Catch ex As Exception
            ClearData()
            RaiseEvent ViewRefreshError(Me, New SensDataViewErrorEventArgs(Me, ex))
            Throw
        Finally
            _IsRefreshing = False
        End Try
    End Sub

    Private Sub SetTables(table As DataTable)
        _BaseTable = table
        _BaseView = If(table Is Nothing, Nothing, New DataView(table))
        If table IsNot Nothing AndAlso IsPivoted Then
            _Table = Pivot.Compute(table)
            _Table.CaseSensitive = CaseSensitive
            _View = New DataView(_Table)
        Else
            _Table = table
            _View = _BaseView
        End If
        _FilteredDataHash = 0
    End Sub

    ''' <summary>Computes the pivot again from the loaded base table, without reading the source.</summary>
    Public Sub RefreshPivot()
        If _BaseTable Is Nothing Then Return
        SetTables(_BaseTable)
        ClearSelection()
        ApplyRowFilter()
    End Sub

    Private Sub ClearData()
        SetTables(Nothing)
        SetDataLoaded(False)
        _Selection.Clear()
    End Sub

    ''' <summary>Unloads the data of the view; the next Refresh loads it again.</summary>
    Public Sub Terminate()
        ClearData()
    End Sub

    ''' <summary>Unloads the view and tells its users that it is closed.</summary>
    Public Sub Close()
        Terminate()
        OnViewClosed(New SensDataViewEventArgs(Me))
    End Sub

    ''' <summary>Whether the view raises DataChanged when its data changes at the source.</summary>
    Public Function HasChangesNotifications() As Boolean
        Return Me.NotifyChanges()
    End Function
#End Region

#Region "Columns"
    Public ReadOnly Property CalculatedColumns As New BindingList(Of CalculatedColumn)

    Public Function IsCalculatedColumn(columnName As String) As Boolean
        Return CalculatedColumns.Any(Function(c) c.Name = columnName)
    End Function

    ''' <summary>The columns shown (pivoted columns when pivoted).</summary>
    Public Function Columns() As DataColumn()
        If _Table Is Nothing Then Return New DataColumn() {}
        Return _Table.Columns.Cast(Of DataColumn).ToArray
    End Function
    ''' <summary>The shown column of that name; Nothing when there is none.</summary>
    Public Function Columns(columnName As String) As DataColumn
        If _Table Is Nothing OrElse String.IsNullOrEmpty(columnName) OrElse Not _Table.Columns.Contains(columnName) Then Return Nothing
        Return _Table.Columns(columnName)
    End Function

    ''' <summary>The columns of the base table.</summary>
    Public Function BaseColumns() As DataColumn()
        If _BaseTable Is Nothing Then Return New DataColumn() {}
        Return _BaseTable.Columns.Cast(Of DataColumn).ToArray
    End Function
    Public Function BaseColumns(columnName As String) As DataColumn
        If _BaseTable Is Nothing OrElse String.IsNullOrEmpty(columnName) OrElse Not _BaseTable.Columns.Contains(columnName) Then Return Nothing
        Return _BaseTable.Columns(columnName)
    End Function

    Public Function ColumnsNames() As String()
        Return Columns().Select(Function(c) c.ColumnName).ToArray
    End Function

    Public Function HasColumn(columnName As String) As Boolean
        Return Columns(columnName) IsNot Nothing
    End Function

    Public Function HasBaseColumn(columnName As String) As Boolean
        Return BaseColumns(columnName) IsNot Nothing
    End Function

    ''' <summary>The base column behind a shown column (the aggregated field when pivoted).</summary>
    Public Function GetBaseColumnName(columnName As String) As String
        If Not IsPivoted Then Return columnName
        Return Pivot.GetBaseColumnByPivotedName(columnName)?.ColumnName
    End Function

    ''' <summary>The base rows behind shown rows; behind a pivoted cell, the rows aggregated in it.</summary>
    Public Function GetBaseRows(rows As IEnumerable(Of DataRow), columnName As String) As DataRow()
        If rows Is Nothing Then Return New DataRow() {}
        If Not IsPivoted Then Return rows.ToArray
        Return rows.SelectMany(Function(r) Pivot.GetBaseRows(r, columnName)).Distinct.ToArray
    End Function
#End Region

#Region "Records"
    ''' <summary>All the rows shown, whatever the filter.</summary>
    Public Function AllRecords() As IEnumerable(Of DataRow)
        If _Table Is Nothing Then Return New DataRow() {}
        Return _Table.Rows.Cast(Of DataRow).Where(Function(r) r.RowState <> DataRowState.Deleted).ToArray
    End Function

    ''' <summary>The rows that pass the row filter, in the order of the view.</summary>
    Public Function FilteredRecords() As IEnumerable(Of DataRow)
        If _View Is Nothing Then Return New DataRow() {}
        Return _View.Cast(Of DataRowView).Select(Function(rv) rv.Row).ToArray
    End Function

    Public Function GetFilteredRows() As DataRow()
        Return FilteredRecords().ToArray
    End Function

    Public ReadOnly Property RecordsCount As Integer
        Get
            Return If(_View Is Nothing, 0, _View.Count)
        End Get
    End Property

    ''' <summary>The rows of the shown table that match a row filter expression.</summary>
    Public Function SelectRows(filter As String) As DataRow()
        If _Table Is Nothing Then Return New DataRow() {}
        Return _Table.Select(filter)
    End Function

    Private _FilteredDataHash As Integer
    ''' <summary>Changes whenever the filtered data changes (refresh or filter), to tell when cached values are stale.</summary>
    Public ReadOnly Property FilteredDataHash As Integer
        Get
            If _FilteredDataHash = 0 AndAlso _Table IsNot Nothing Then
                _FilteredDataHash = Tuple.Create(_Table, _RefreshDate, RowFilter, _Table.Rows.Count).GetHashCode Or 1
            End If
            Return _FilteredDataHash
        End Get
    End Property

    Private Function DistinctValues(rows As IEnumerable(Of DataRow), columnName As String) As Object()
        If Not HasColumn(columnName) Then Return New Object() {}
        Return rows.Select(Function(r) r(columnName)).Distinct.ToArray
    End Function

    ''' <summary>The distinct values of a column among the filtered rows.</summary>
    Public Function ColumnDistinctActiveValues(columnName As String) As List(Of Object)
        Return DistinctValues(FilteredRecords, columnName).ToList
    End Function

    Public Function ColumnDistinctStringValues(columnName As String) As List(Of String)
        Return DistinctValues(AllRecords, columnName).Select(Function(v) ConvertUtils.ToStringNullBlank(v, True)).Distinct.ToList
    End Function

    Public Function ColumnDistinctActiveStringValues(columnName As String) As List(Of String)
        Return ColumnDistinctActiveValues(columnName).Select(Function(v) ConvertUtils.ToStringNullBlank(v, True)).Distinct.ToList
    End Function
#End Region

#Region "Pivot"
    Private _Pivot As Pivot
    ''' <summary>The pivot of the view; Nothing when the view is not pivoted.</summary>
    Public Property Pivot As Pivot
        Get
            Return _Pivot
        End Get
        Set(value As Pivot)
            If SetProperty(_Pivot, value, NameOf(Pivot)) Then
                OnPropertyChanged(NameOf(IsPivoted))
                RefreshPivot()
            End If
        End Set
    End Property

    Public ReadOnly Property IsPivoted As Boolean
        Get
            Return _Pivot IsNot Nothing AndAlso _Pivot.IsValid
        End Get
    End Property
#End Region

#Region "Row filter"
    Private WithEvents _FilterBuilder As RowFilterBuilder
    Public ReadOnly Property FilterBuilder As RowFilterBuilder
        Get
            Return _FilterBuilder
        End Get
    End Property

    ''' <summary>The row filter applied to the view.</summary>
    Public ReadOnly Property RowFilter As String
        Get
            Return FilterBuilder.CompleteRowFilter
        End Get
    End Property

    Public Function HasFilter() As Boolean
        Return Not String.IsNullOrEmpty(RowFilter)
    End Function

    Public Event RowFilterChanged(sender As Object, e As RowFilterChangeEventArgs)
    Public Event RowFilterError(sender As Object, e As RowFilterErrorEventArgs)

    Private Sub FilterBuilder_FilterChanged(sender As Object, e As RowFilterChangeEventArgs) Handles _FilterBuilder.FilterChanged
        If ApplyRowFilter() Then RaiseEvent RowFilterChanged(Me, e)
    End Sub

    ''' <summary>
    ''' Applies the row filter of the builder to the shown rows. An invalid filter raises
    ''' RowFilterError and, unless a handler cancels, leaves the rows unfiltered.
    ''' </summary>
    Private Function ApplyRowFilter() As Boolean
        _FilteredDataHash = 0
        If _View Is Nothing Then Return True
        Try
            _View.RowFilter = RowFilter
            Return True
        Catch ex As Exception
            Dim e As New RowFilterErrorEventArgs(ex)
            RaiseEvent RowFilterError(Me, e)
            If Not e.Cancel Then _View.RowFilter = ""
            Return False
        End Try
    End Function
#End Region

#Region "Selection"
    Private ReadOnly _Selection As New List(Of DataRow)

    Public Event SelectionChanged(sender As Object, e As ViewSelectionChangedEventArgs)

    Public ReadOnly Property SelectionCount As Integer
        Get
            Return _Selection.Count
        End Get
    End Property

    Public Function HasSelection() As Boolean
        Return _Selection.Count > 0
    End Function

    Public Function GetSelectedRows() As DataRow()
        Return _Selection.ToArray
    End Function

    ''' <summary>Sets the selected rows (rows of the shown table) and raises SelectionChanged.</summary>
    Public Sub SetSelection(rows As IEnumerable(Of DataRow))
        Dim newRows = If(rows, Enumerable.Empty(Of DataRow)).Distinct.ToList
        If newRows.SequenceEqual(_Selection) Then Return
        _Selection.Clear()
        _Selection.AddRange(newRows)
        RaiseEvent SelectionChanged(Me, New ViewSelectionChangedEventArgs(_Selection.ToArray, _Selection.Count))
    End Sub

    Public Sub ClearSelection()
        SetSelection(Nothing)
    End Sub

    ''' <summary>Selects all the filtered rows.</summary>
    Public Sub SelectAll()
        SetSelection(FilteredRecords)
    End Sub
#End Region

#Region "Layouts, colour filters and bookmarks"
    Private ReadOnly _Layouts As SensLayoutsList
    Public ReadOnly Property Layouts As SensLayoutsList
        Get
            Return _Layouts
        End Get
    End Property

    Private _ActiveLayout As SensLayout
    Public Property ActiveLayout As SensLayout
        Get
            Return _ActiveLayout
        End Get
        Set(value As SensLayout)
            SetUnlockedProperty(_ActiveLayout, value, NameOf(ActiveLayout))
        End Set
    End Property

    ''' <summary>A new layout of the view, not yet in Layouts.</summary>
    Public Function NewLayout(layoutName As String) As SensLayout
        Return New SensLayout(Me, layoutName)
    End Function

    Public ReadOnly Property ColorFilters As New BindingList(Of ColorFilter)

    Public Function GetColorFilter(filterName As String) As ColorFilter
        Return ColorFilters.FirstOrDefault(Function(c) c.Name = filterName)
    End Function

    Private _AutoColorFilterId As Guid
    ''' <summary>The colour filter applied to the viewer each time the view is refreshed.</summary>
    Public Property AutoColorFilter As ColorFilter
        Get
            Return ColorFilters.FirstOrDefault(Function(c) c.ColorFilterId = _AutoColorFilterId)
        End Get
        Set(value As ColorFilter)
            If SetProperty(_AutoColorFilterId, If(value Is Nothing, Guid.Empty, value.ColorFilterId), XML_SDV_AUTO_COLOR_FILTER) Then OnPropertyChanged(NameOf(AutoColorFilter))
        End Set
    End Property

    Public ReadOnly Property Bookmarks As New BindingList(Of RowFilterBookmark)

    ''' <summary>
    ''' Applies a bookmark of the view as the direct filter named after it (negated when asked);
    ''' reset removes the other direct filters first.
    ''' </summary>
    Public Sub SetBookmark(bookmarkName As String, reset As Boolean, negate As Boolean)
        Dim bookmark = Bookmarks.FirstOrDefault(Function(b) b.Name = bookmarkName)
        If bookmark Is Nothing Then Throw New ArgumentException(String.Format("The view '{0}' has no bookmark '{1}'.", Name, bookmarkName))
        Dim filter As String = CStr(bookmark.EvaluateFilter(ParametersStore))
        If negate AndAlso Not String.IsNullOrEmpty(filter) Then filter = "NOT (" & filter & ")"
        FilterBuilder.SetDirectFilter(bookmark.Name, filter, reset)
    End Sub
#End Region

#Region "Exports and sharing"
    Public ReadOnly Property DataExports As New BindingList(Of DataTransferViewExport)

    ''' <summary>The types of export that can be created on the view.</summary>
    Public Overridable ReadOnly Property ExportTypes As TypeDefinition()
        Get
            Return New TypeDefinition() {New TypeDefinition(GetType(CsvDataExport), CsvDataExport.TypeDisplayName)}
        End Get
    End Property

    Private Function GetScopedRows(scope As DataExportScope) As IEnumerable(Of DataRow)
        Select Case scope
            Case DataExportScope.Full : Return AllRecords()
            Case DataExportScope.Filtered : Return FilteredRecords()
            Case Else : Return New DataRow() {}
        End Select
    End Function

    ''' <summary>Writes the scoped rows, with their schema, to an XML file.</summary>
    Public Sub ExportDataFile(scope As DataExportScope, filePath As String)
        If Not DataLoaded Then Throw New InvalidOperationException(String.Format("The data of view '{0}' is not loaded.", Name))
        Dim t As DataTable = _Table.Clone
        For Each r In GetScopedRows(scope)
            t.ImportRow(r)
        Next
        t.TableName = If(String.IsNullOrEmpty(Name), "Data", Name)
        t.WriteXml(filePath, XmlWriteMode.WriteSchema)
    End Sub

    ''' <summary>
    ''' The scoped rows as a dictionary: "data", a list of column/value maps, and, when asked,
    ''' "schemas", the name and type of each column.
    ''' </summary>
    Public Function GetDataAsDictionnary(scope As DataExportScope, includeSchemas As Boolean) As Dictionary(Of String, Object)
        If Not DataLoaded Then Throw New InvalidOperationException(String.Format("The data of view '{0}' is not loaded.", Name))
        Dim cols = Columns()
        Dim result As New Dictionary(Of String, Object)
        If includeSchemas Then
            result("schemas") = cols.Select(Function(c) New Dictionary(Of String, String) From {{"name", c.ColumnName}, {"type", c.DataType.Name}}).ToList
        End If
        result("data") = GetScopedRows(scope).Select(Function(r) cols.ToDictionary(Function(c) c.ColumnName, Function(c) If(IsDBNull(r(c)), Nothing, r(c)))).ToList
        Return result
    End Function

    ''' <summary>Writes the scoped rows and their schemas to a JSON file for sharing.</summary>
    Public Sub GenerateShareFile(scope As DataExportScope, filePath As String)
        IO.File.WriteAllText(filePath, Newtonsoft.Json.JsonConvert.SerializeObject(GetDataAsDictionnary(scope, True)))
    End Sub

    ''' <summary>
    ''' Opens a link of the data: parameters and relative paths are resolved, then the viewer of the
    ''' project opens it when it can, else the system does.
    ''' </summary>
    Public Sub OpenLink(link As String, append As Boolean)
        If String.IsNullOrWhiteSpace(link) Then Return
        Dim path = ResolveRelativePath(ParametersStore.SubstituteParameters(link, Nothing, False, True))
        Dim viewer = ParentDispatcher()?.Viewer
        If viewer IsNot Nothing AndAlso CBool(viewer.OpenLink(path, append)) Then Return
        Process.Start(path)
    End Sub
#End Region

#Region "Transactions"
    Private _IsInTransaction As Boolean
    Private _TransactionSnapshot As DataTable

    Public ReadOnly Property IsInTransaction As Boolean
        Get
            Return _IsInTransaction
        End Get
    End Property

    ''' <summary>Starts a group of edits that CommitTransaction keeps or RollbackTransaction undoes.</summary>
    Public Sub BeginTransaction()
        If IsInTransaction Then Throw New InvalidOperationException(String.Format("The view '{0}' is already in a transaction.", Name))
        _TransactionSnapshot = _BaseTable?.Copy
        OnBeginTransaction()
        SetUnlockedProperty(_IsInTransaction, True, NameOf(IsInTransaction))
    End Sub

    Public Sub CommitTransaction()
        If Not IsInTransaction Then Throw New InvalidOperationException(String.Format("The view '{0}' is not in a transaction.", Name))
        Try
            OnCommitTransaction()
        Finally
            EndTransaction()
        End Try
    End Sub

    Public Sub RollbackTransaction()
        If Not IsInTransaction Then Return
        Try
            OnRollbackTransaction()
        Finally
            EndTransaction()
        End Try
        OnRolledbackTransaction()
    End Sub

    Private Sub EndTransaction()
        _TransactionSnapshot = Nothing
        SetUnlockedProperty(_IsInTransaction, False, NameOf(IsInTransaction))
    End Sub

    Protected Overridable Sub OnBeginTransaction()
    End Sub
    Protected Overridable Sub OnCommitTransaction()
    End Sub
    Protected Overridable Sub OnRollbackTransaction()
    End Sub
    ''' <summary>Runs once the transaction is rolled back, by default to reload the data.</summary>
    Protected Overridable Sub OnRolledbackTransaction()
        If DataLoaded Then Refresh(RefreshReason.TransactionRollback)
    End Sub

    ''' <summary>
    ''' The rows of the base table changed since the transaction began: its columns and a
    ''' "Status" column (RowComparisonStatus). Rows are matched on the id columns, or on all the
    ''' columns when none is given. Nothing outside a transaction.
    ''' </summary>
    Public Function GetTransactionChangesTable(idColumns As String()) As DataTable
        If Not IsInTransaction OrElse _TransactionSnapshot Is Nothing OrElse _BaseTable Is Nothing Then Return Nothing
        Dim ids As String() = If(idColumns.IsNullOrEmpty, _BaseTable.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray, idColumns)
        Dim key = Function(r As DataRow) String.Join(ControlChars.NullChar, ids.Select(Function(c) ConvertUtils.ToStringNullBlank(r(c), True)))
        Dim result As DataTable = _BaseTable.Clone
        For Each c As DataColumn In result.Columns
            c.Expression = Nothing
            c.ReadOnly = False
        Next
        result.Columns.Add(XML_SDV_STATUS_COLUMN, GetType(RowComparisonStatus))
        Dim before As New Dictionary(Of String, DataRow)
        For Each r As DataRow In _TransactionSnapshot.Rows
            If r.RowState <> DataRowState.Deleted AndAlso Not before.ContainsKey(key(r)) Then before.Add(key(r), r)
        Next
        Dim seen As New HashSet(Of String)
        For Each r As DataRow In _BaseTable.Rows
            If r.RowState = DataRowState.Deleted Then Continue For
            Dim k = key(r)
            seen.Add(k)
            Dim status As RowComparisonStatus
            Dim old As DataRow = Nothing
            If Not before.TryGetValue(k, old) Then
                status = RowComparisonStatus.New
            ElseIf _BaseTable.Columns.Cast(Of DataColumn).Any(Function(c) Not Equals(old(c.ColumnName), r(c))) Then
                status = RowComparisonStatus.Updated
            Else
                Continue For
            End If
            result.Rows.Add(r.ItemArray.Concat({status}).ToArray)
        Next
        For Each kvp In before.Where(Function(b) Not seen.Contains(b.Key))
            result.Rows.Add(kvp.Value.ItemArray.Concat({RowComparisonStatus.Deleted}).ToArray)
        Next
        Return result
    End Function
#End Region

#Region "Xml"
    Public Const XML_SDV_ROOT As String = "SensDataView"
    Public Const XML_SDV_TYPE As String = "ViewType"
    Public Const XML_SDV_ID As String = "ViewId"
    Public Const XML_SDV_NAME As String = "Name"
    Public Const XML_SDV_VIRTUAL_PATH As String = "VirtualPath"
    Public Const XML_SDV_CASE_SENSITIVE As String = "CaseSensitive"
    Public Const XML_SDV_AUTO_COLOR_FILTER As String = "AutoColorFilterId"
    Public Const XML_SDV_ACTIVE_LAYOUT As String = "ActiveLayoutId"
    Public Const XML_SDV_CALCULATED_COLUMNS As String = "CalculatedColumns"
    Public Const XML_SDV_LAYOUTS As String = "Layouts"
    Public Const XML_SDV_COLOR_FILTERS As String = "ColorFilters"
    Public Const XML_SDV_BOOKMARKS As String = "Bookmarks"
    Public Const XML_SDV_EXPORTS As String = "DataExports"
    Public Const XML_SDV_HELP As String = "Help"
    Public Const XML_SDV_STATUS_COLUMN As String = "Status"

    Public NotOverridable Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_SDV_ROOT
        End Get
    End Property

    ''' <summary>The full name of the type of view that an element holds.</summary>
    Public Shared Function GetTypeFromXmlElement(elt As XmlElement) As String
        Return elt.GetAttribute(XML_SDV_TYPE)
    End Function

    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
        Dim elt As XmlElement = xmlDoc.CreateElement(rootName)
        elt.SetAttribute(XML_SDV_TYPE, Me.GetType.FullName)
        elt.SetAttribute(XML_SDV_ID, ViewId.ToString)
        elt.SetAttribute(XML_SDV_NAME, Name)
        elt.SetAttribute(XML_SDV_VIRTUAL_PATH, VirtualPath)
        elt.SetAttribute(XML_SDV_CASE_SENSITIVE, CaseSensitive.ToString)
        If _AutoColorFilterId <> Guid.Empty Then elt.SetAttribute(XML_SDV_AUTO_COLOR_FILTER, _AutoColorFilterId.ToString)
        If ActiveLayout IsNot Nothing Then elt.SetAttribute(XML_SDV_ACTIVE_LAYOUT, ActiveLayout.LayoutId.ToString)
        elt.AppendChild(ParametersStore.ToXmlDefaultElement(xmlDoc))
        If _Pivot IsNot Nothing Then elt.AppendChild(_Pivot.ToXmlDefaultElement(xmlDoc))
        elt.AppendChild(Help.ToXmlNamedElement(xmlDoc, XML_SDV_HELP))
        AppendList(xmlDoc, elt, XML_SDV_CALCULATED_COLUMNS, CalculatedColumns)
        AppendList(xmlDoc, elt, XML_SDV_LAYOUTS, Layouts)
        AppendList(xmlDoc, elt, XML_SDV_COLOR_FILTERS, ColorFilters)
        AppendList(xmlDoc, elt, XML_SDV_BOOKMARKS, Bookmarks)
        AppendList(xmlDoc, elt, XML_SDV_EXPORTS, DataExports)
        Return elt
    End Function

    Private Shared Sub AppendList(xmlDoc As XmlDocumentEx, parent As XmlElement, listName As String, items As IEnumerable)
        Dim listElt As XmlElement = xmlDoc.CreateElement(listName)
        For Each item As XmlSerializable In items
            listElt.AppendChild(item.ToXmlDefaultElement(xmlDoc))
        Next
        parent.AppendChild(listElt)
    End Sub

    Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)
        Dim activeLayoutId As Guid = Guid.Empty
        For Each attr As XmlAttribute In Elt.Attributes
            Select Case attr.Name
                Case XML_SDV_ID : _ViewId = Guid.Parse(attr.Value)
                Case XML_SDV_NAME : Name = attr.Value
                Case XML_SDV_VIRTUAL_PATH : VirtualPath = attr.Value
                Case XML_SDV_CASE_SENSITIVE : CaseSensitive = Boolean.Parse(attr.Value)
                Case XML_SDV_AUTO_COLOR_FILTER : _AutoColorFilterId = Guid.Parse(attr.Value)
                Case XML_SDV_ACTIVE_LAYOUT : activeLayoutId = Guid.Parse(attr.Value)
            End Select
        Next
        CalculatedColumns.Clear()
        Layouts.Clear()
        ColorFilters.Clear()
        Bookmarks.Clear()
        DataExports.Clear()
        For Each cElt In Elt.ChildNodes.OfType(Of XmlElement)
            Dim items = cElt.ChildNodes.OfType(Of XmlElement).ToList
            Select Case cElt.Name
                Case ParametersStore.XML_PS_ROOT : ParametersStore.LoadXmlElement(cElt)
                Case Pivot.XML_PV_ROOT
                    Dim p As New Pivot
                    p.LoadXmlElement(cElt)
                    _Pivot = p
                Case XML_SDV_HELP : Help.LoadXmlElement(cElt)
                Case XML_SDV_CALCULATED_COLUMNS
                    For Each e In items : CalculatedColumns.Add(New CalculatedColumn(e)) : Next
                Case XML_SDV_LAYOUTS
                    For Each e In items : Layouts.Add(New SensLayout(Me, e)) : Next
                Case XML_SDV_COLOR_FILTERS
                    For Each e In items
                        Dim cf As New ColorFilter()
                        cf.SetView(Me)
                        cf.LoadXmlElement(e)
                        ColorFilters.Add(cf)
                    Next
                Case XML_SDV_BOOKMARKS
                    For Each e In items : Bookmarks.Add(New RowFilterBookmark(e)) : Next
                Case XML_SDV_EXPORTS
                    For Each e In items
                        Dim export As DataTransferViewExport = CType(Activator.CreateInstance(Type.GetType(DataTransfer.GetTypeFromXmlElement(e), True)), DataTransferViewExport)
                        export.LoadXmlElement(e)
                        DataExports.Add(export)
                    Next
            End Select
        Next
        _ActiveLayout = Layouts.FirstOrDefault(Function(l) l.LayoutId = activeLayoutId)
    End Sub
#End Region

#Region "IDisposable"
    Private _Disposed As Boolean

    Protected Overridable Sub Dispose(disposing As Boolean)
        If _Disposed Then Return
        If disposing Then Close()
        _Disposed = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub
#End Region

End Class

End Namespace
