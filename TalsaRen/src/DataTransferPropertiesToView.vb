' Copies model item property values from the Navisworks model into the rows of an editable data
' view, first creating records for items that have none and then updating the matched records.
' OnExecute checks the viewer, target view and Id match, then runs a creation pass and an update
' pass over the eligible model paths. Both passes get their values from ResolveItemValue, which
' uses the nested MappingValidation helper to look up and convert each mapped property lazily, and
' applies each mapping's missing-property rule. The Inherit flag is stored with the transfer's XML
' and is passed to every property lookup.
Imports Autodesk.Navisworks.Api
Imports Autodesk.Navisworks.Api.ComApi
Imports Autodesk.Navisworks.Api.Interop.ComApi
Imports DalbeTra.Api
Imports System.Xml

''' <summary>
''' A data transfer defining a sync from properties to data view.
''' </summary>
''' <remarks></remarks>
<DataTransfer(DataTransferPropertiesToView.DISPLAY_NAME)>
Public Class DataTransferPropertiesToView
    Inherits DataTransferViewerToViewSync

    ''' <summary>
    ''' The display name associated to instances of DataTransferPropertiesToView.
    ''' </summary>
    ''' <remarks></remarks>
    Public Const DISPLAY_NAME As String = "Transfer from Properties"

#Region "PROPERTIES"
    ''' <summary>
    ''' Passed as the inherit flag to every property lookup this transfer makes, and persisted as
    ''' the "Inherit" attribute; defaults to False.
    ''' </summary>
    Private _Inherit As Boolean = False

    ''' <summary>
    ''' The XML root element corresponding to this class. 
    ''' </summary>
    ''' <remarks></remarks>
    Public Const XML_PTV_ROOT As String = "DataTransferPropertiesToView"
    Private Const XML_PTV_INHERIT As String = "Inherit"
    ''' <summary>
    ''' Shared copy of the display name, used as the prefix of every error message and description
    ''' this class builds.
    ''' </summary>
    Public Shared ReadOnly TypeDisplayName As String = DISPLAY_NAME

#End Region

#Region "CTOR"
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Builds a default instance first, so _Inherit starts as False, and then hands the persisted
    ''' element to the base class loader.
    ''' </summary>
    Public Sub New(elt As XmlElement)
        MyBase.New()
        MyBase.LoadXmlElement(elt)
    End Sub
#End Region


    ''' <summary>
    ''' New instances of this transfer are named after the type's display name.
    ''' </summary>
    Public Overrides ReadOnly Property DefaultName As String
        Get
            Return TypeDisplayName
        End Get
    End Property

#Region "METHODS"

    ''' <summary>
    ''' Indicates whether the data transfer is changing the value of property only - without changing the information on children or parent object.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Inherit As Boolean
        Get
            Return _Inherit
        End Get
        Set(value As Boolean)
            ' Passes the XML attribute name along with the field, the same key that
            ' GetXmlNamedElement writes.
            SetProperty(_Inherit, value, XML_PTV_INHERIT)
        End Set
    End Property

    ''' <summary>
    ''' Executes the transfer for the given item and view.
    ''' </summary>
    ''' <param name="node"></param>
    ''' <param name="viewer"></param>
    ''' <param name="SourceView"></param>
    ''' <param name="TargetView"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnExecute(node As SensDataNode, viewer As DalbeTraViewer, SourceView As SensDataView, TargetView As SensEditDataView)
        ' check that both the ID match viewer and the data view match
        If viewer Is Nothing OrElse Not viewer.IsMatchViewer Then _
            LogFatalError(New ArgumentException(String.Format("{0} '{1}' requires a valid viewer.", TypeDisplayName, TransferName)))
        If TargetView Is Nothing Then _
            LogFatalError(New ArgumentException(String.Format("{0} '{1}' requires a valid target view.", TypeDisplayName, TransferName)))
        ' The Id match links model items to rows of the target view; both GetIndexedItems and
        ' GetRows below depend on it.
        Dim idMatch As IDMatch = viewer.AsMatchViewer.GetIdMatch(TargetView)
        If idMatch Is Nothing Then _
                   LogFatalError(New ArgumentException(String.Format("{0} '{1}' requires an Id match for the target view {2}.", TypeDisplayName, TransferName, TargetView.Name)))
        ' DirectCast expects the match viewer to be the Navisworks implementation; any other
        ' viewer type throws InvalidCastException here.
        Dim nvViewer As NavisworksDalbeTraViewer = DirectCast(viewer, NavisworksDalbeTraViewer)
        'get the list of ID match target properties
        Dim idMatchTargetProperties As New DataTable
        ' Distinct keeps a property named by several conditions from being added twice, because
        ' DataTable.Columns.Add throws DuplicateNameException on a repeated column name.
        Dim matchPropertyNames() As String = idMatch.Conditions.Select(Function(c) c.SourcePropertyName).Distinct.ToArray
        Dim CurrentColumn As DataColumn
        For Each item As String In matchPropertyNames
            CurrentColumn = TargetView.Columns(item)
            If CurrentColumn Is Nothing Then
                LogFatalError(New ArgumentException(String.Format("An Id Match condition targets view column '{0}' that was not found in the view.", item)))
            End If
            idMatchTargetProperties.Columns.Add(item, CurrentColumn.DataType)
        Next
        'get the list of mapped target properties
        For Each mapping In TransferMappings
            CurrentColumn = TargetView.Columns(mapping.TargetName)
            If CurrentColumn Is Nothing Then
                LogFatalError(New ArgumentException(String.Format("A mapping targets view column '{0}' that was not found in the view.", mapping.TargetName)))
            End If
            ' The table only records which view columns are already claimed, so a column that is
            ' both an Id match column and a mapping target, or is mapped twice, gives a warning
            ' instead of an exception.
            If Not idMatchTargetProperties.HasColumn(mapping.TargetName) Then
                idMatchTargetProperties.Columns.Add(mapping.TargetName, CurrentColumn.DataType)
            Else
                Log(String.Format("Column '{0}' is referenced more than once in mappings and/or id match.", mapping.TargetName), LogMessageLevel.Warning)
            End If
        Next
        Log(String.Format("Transfer SelectionOnly={0}, Inherit={1}", SelectionOnly.ToString, Inherit.ToString), LogMessageLevel.Information)
        ' Selection-only mode needs a non-empty Navisworks selection; whole-model mode skips this
        ' check.
        If SelectionOnly AndAlso Autodesk.Navisworks.Api.Application.ActiveDocument.CurrentSelection.IsEmpty Then
            LogFatalError(New Exception("The transfer is set to run on selection only, but nothing is selected."))
        End If
        'create new records if needed
        Dim selection As InwOpSelection2
        Dim count As Integer
        Dim hasError As Boolean
        Dim action As Actionable
        Dim pathIndex As Integer
        Dim isTransferred As Boolean
        Dim skippedProperties As List(Of String)
        Dim mappingGroups As IEnumerable(Of IGrouping(Of String, ViewerToViewSyncMapping))
        Log("CREATING NEW ITEMS", LogMessageLevel.Information)
        ' The item count is taken before the creation pass and is reused in the progress messages
        ' of both passes.
        selection = nvViewer.GetIndexedItems(idMatch, SelectionOnly) 'items eligible for transfer
        count = selection.Paths.Count
        Log(String.Format("{0} item(s) found", count), LogMessageLevel.Information)
        hasError = False
        ' When no create action is returned, the whole creation pass is skipped and only items
        ' that already have records get updated.
        action = Me.GetCreateAction(TargetView) 'create element action if required and allowed
        pathIndex = 0
        isTransferred = False
        skippedProperties = New List(Of String)
        If action IsNot Nothing Then
            For Each CurrentPath As InwOaPath3 In selection.Paths
                pathIndex += 1
                ' The viewer's inheritance and descendance flags decide whether records matched
                ' through ancestor or descendant items also count as matches.
                Dim matchingRows() As DataRow = nvViewer.GetRows(idMatch, CurrentPath, nvViewer.MatchInheritance, nvViewer.MatchDescendance).ToArray 'view records associated to the item
                If Not matchingRows.IsNullOrEmpty Then
                    Log(String.Format("{0}/{1} item already has match(es)", pathIndex, count), LogMessageLevel.Information)
                Else
                    Try
                        ' The single action instance is shared by all items, so its arguments are
                        ' reloaded from each item's properties before every execution.
                        LoadActionArguments(action, ComApiBridge.ToModelItem(CurrentPath), nvViewer, ActionMappings, skippedProperties)
                        action.ExecuteAction() 'create maps and add values - committing
                        ' Set when at least one record is created, which later forces a view
                        ' refresh and rebuilds the item index.
                        isTransferred = True
                        Log(String.Format("{0}/{1} item created", pathIndex, count), LogMessageLevel.Information)
                    Catch ex As Exception
                        LogFatalError(New Exception(String.Format("New record cannot be created for model item at path '{0}': {1}", Utilities.TreePath(CurrentPath), ex.Message), ex))
                    End Try
                End If
            Next
        End If
        'update items

        Log("UPDATING ITEMS", LogMessageLevel.Information)
        ' New records exist only once the view is refreshed, so the index is rebuilt so that
        ' GetRows can find them in the update pass.
        If isTransferred Then
            Log("Refreshing view...", LogMessageLevel.Information)
            TargetView.Refresh(RefreshReason.RecordsAdded)
            Log("Rebuilding index...", LogMessageLevel.Information)
            selection = nvViewer.GetIndexedItems(idMatch, SelectionOnly) 'items eligible for transfer
        End If
        pathIndex = 0
        ' For example, mappings "Level"→Floor and "Storey"→Floor form one group keyed Floor, and
        ' ResolveItemValue returns the first of them that gives a non-empty value.
        mappingGroups = TransferMappings.GroupBy(Function(m) m.TargetName) 'each group collects all the values per target column
        For Each CurrentPath As InwOaPath3 In selection.Paths
            Try
                pathIndex += 1
                Dim matchingRows() As DataRow = nvViewer.GetRows(idMatch, CurrentPath, nvViewer.MatchInheritance, nvViewer.MatchDescendance).ToArray 'view records associated to the item
                ' Items still without records (creation disabled or not needed) are left out of
                ' the update.
                If matchingRows.IsNullOrEmpty Then Continue For
                Dim item As ModelItem = ComApiBridge.ToModelItem(CurrentPath)
                Log(String.Format("{0}/{1} updating {2} matching row(s) for item", pathIndex, count, matchingRows.Count), LogMessageLevel.Information)
                ' In a pivoted view each target key is stored in a base column, so the value is
                ' converted to the base column's type and written to the matching base rows.
                If TargetView.IsPivoted Then
                    'update records, if any
                    For Each CurrentTargetGroup In mappingGroups 'each group collects all the pivoted values per column
                        Dim baseRows() As DataRow = TargetView.GetBaseRows(matchingRows, CurrentTargetGroup.Key)
                        Dim baseType = TargetView.BaseColumns(TargetView.GetBaseColumnName(CurrentTargetGroup.Key)).DataType
                        Dim targetValue As Object = ResolveItemValue(item, CurrentTargetGroup, Inherit, UseDisplayUnit, baseType, skippedProperties, nvViewer)
                        ' Nothing means leave unchanged; DBNull.Value is written to clear the
                        ' cell. The edit is made only if at least one base row holds a different
                        ' value, so rows that already agree are not rewritten.
                        If targetValue IsNot Nothing AndAlso baseRows.Any(Function(r) Not Object.Equals(r(TargetView.GetBaseColumnName(CurrentTargetGroup.Key)), targetValue)) Then
                            TargetView.EditRows(baseRows, CurrentTargetGroup.Key, targetValue) 'update values
                        End If
                    Next
                Else
                    'create form with mapped fields for update
                    Dim targetForm As New SensForm(TargetView)
                    For Each CurrentTargetGroup In mappingGroups 'each group collects all unpivoted values
                        Dim targetValue As Object = ResolveItemValue(item, CurrentTargetGroup, Inherit, UseDisplayUnit, TargetView.Columns(CurrentTargetGroup.Key).DataType, skippedProperties, nvViewer)
                        ' Object.Equals compares the converted value with the stored cell, e.g.
                        ' 12.0 against a stored 12.0 is equal and adds no field, and DBNull.Value
                        ' against an already empty cell also adds none.
                        If targetValue IsNot Nothing AndAlso matchingRows.Any(Function(r) Not Object.Equals(r(CurrentTargetGroup.Key), targetValue)) Then
                            targetForm.AddField(CurrentTargetGroup.Key, targetValue)
                        End If
                    Next
                    ' An empty form means every mapped value already matches, so no edit is
                    ' issued.
                    If targetForm.Fields.Count > 0 Then
                        TargetView.EditRows(matchingRows, targetForm)
                    End If
                End If
            Catch ex As Exception
                ' Any failure for a path, including a user cancelling at a missing-property
                ' prompt, is reported with the item's tree path.
                LogFatalError(New Exception(String.Format("Record cannot be updated for model item at path '{0}':{1}{2}", Utilities.TreePath(CurrentPath), Chr(13) & Chr(10), ex.Message), ex))
            End Try
        Next
    End Sub


    ''' <summary>
    ''' Provides the UI for configuration of this transfer.
    ''' </summary>
    ''' <param name="node"></param>
    ''' <param name="viewer"></param>
    ''' <param name="View"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function GetConfigurationControl(node As SensDataNode, viewer As DalbeTraViewer, View As SensDataView) As UserControl
        ' The configuration control edits this transfer directly and assumes the given view is
        ' editable; CType throws if it is not.
        Return New PropertiesToViewControl(Me, CType(View, SensEditDataView), viewer)
    End Function

    ''' <summary>
    ''' The transfer description.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function GetDescription() As String
        ' Four lines: type name, scope and inheritance, the update mappings and whether element
        ' creation is allowed.
        Return TypeDisplayName & vbCrLf & _
        "Scope: " & If(SelectionOnly, "Selection only", "Whole model") & ", Inheritance: " & Inherit.ToString & vbCrLf & _
        "Update: " & Me.TransferMappings.ToDescriptionString(3, False) & vbCrLf & _
        "Create: " & CanCreateElement.ToString
    End Function

    ''' <summary>
    ''' Loads the action argument and skips those restricted to zero or one which do not correspond to any mapping.
    ''' </summary>
    ''' <param name="Action"></param>
    ''' <param name="item"></param>
    ''' <param name="viewer"></param>
    ''' <param name="Mappings"></param>
    ''' <param name="skipped"></param>
    ''' <remarks></remarks>
    Private Sub LoadActionArguments(Action As Actionable, item As ModelItem, viewer As NavisworksDalbeTraViewer, Mappings As IEnumerable(Of ViewerToViewSyncMapping), skipped As List(Of String))
        ' Each non-constant argument gets its value from its mappings if it has any, and otherwise
        ' from its default mode.
        For Each arg As ActionArgument In Action.Arguments
            If arg.EditMode = ActionArgumentEditMode.ConstantValue Then Continue For
            ' Arguments are matched to mappings by target name, so one argument can be filled from
            ' several alternative properties.
            Dim SourceMappings As List(Of ViewerToViewSyncMapping) = Mappings.OfTarget(arg.Name)
            Try
                If Not SourceMappings.IsNullOrEmpty Then
                    'use argument mapping to load the value
                    arg.Value = ResolveItemValue(item, SourceMappings, Me.Inherit, Me.UseDisplayUnit, arg.DataType, skipped, viewer)
                Else
                    If arg.DefaultMode = ActionArgumentDefaultMode.LiteralValue Then
                        'use default text if defined
                        Dim defaultValue As String = arg.DefaultValueSource
                        Try
                            ' If resolving the default text fails, the error message below shows
                            ' the raw default source instead of the resolved text.
                            defaultValue = arg.GetResolvedDefaultValueSource
                            arg.Value = DynamicCastOrDBNull(defaultValue, arg.DataType)
                        Catch ex As Exception
                            Throw New InvalidCastException(String.Format("Text value '{0}' cannot be converted to type '{1}' ({2}).", defaultValue, arg.SensType.ToString, arg.DataType.Name))
                        End Try

                    ElseIf arg.DefaultMode = ActionArgumentDefaultMode.None Then
                        arg.Value = DBNull.Value
                    ElseIf arg.DefaultMode = ActionArgumentDefaultMode.CurrentView Then
                        arg.Value = Actionable.GetModelViewpoint(arg, viewer)
                    ElseIf arg.DefaultMode = ActionArgumentDefaultMode.Property Then
                        ' The default source is a full property name, looked up on the item with
                        ' the same inherit and display-unit settings as the mappings.
                        arg.Value = viewer.GetPropertyXValue(PropertyWrapper.FromFullName(arg.DefaultValueSource), item, Me.Inherit, Me.UseDisplayUnit)
                    Else
                        ' An unrecognised default mode stops only a mandatory argument; a
                        ' non-mandatory one keeps whatever value it already holds.
                        If arg.EditMode.IsMandatory Then Throw New Exception("No value could be obtained for mandatory argument.")
                    End If
                End If

            Catch ex As Exception
                ' The argument's own error is added on a new line under its name.
                LogFatalError(New Exception(String.Format("Value cannot be loaded for action argument '{0}':", arg.SafeName) & Chr(13) & Chr(10) & ex.Message))
            End Try
        Next
    End Sub

    ''' <summary>
    ''' A simple wrapper class to validate the transfer of a model property with mapping configuration and to perform the value conversion.
    ''' </summary>
    ''' <remarks></remarks>
    Private Class MappingValidation
        Implements IDisposable

#Region " IDisposable Support "
        ''' <summary>
        ''' Guards Dispose so the references are cleared only once.
        ''' </summary>
        Private disposedValue As Boolean ' To detect redundant calls
#End Region

#Region "Constructor"
        ''' <summary>
        ''' Only stores the inputs; no property lookup happens until HasProperty or Value is first
        ''' read.
        ''' </summary>
        Public Sub New(Item As ModelItem, Inherit As Boolean, DisplayUnit As Boolean, Mapping As ViewerToViewSyncMapping, TargetType As Type, Viewer As NavisworksDalbeTraViewer)
            _Viewer = Viewer
            _Item = Item
            _TargetType = TargetType
            _Inherit = Inherit
            _DisplayUnit = DisplayUnit
            _Mapping = Mapping
        End Sub
#End Region

#Region "Fields"
        Private _TargetType As Type
        Private _Viewer As NavisworksDalbeTraViewer
        Private _Item As ModelItem
        Private _Inherit As Boolean
        Private _DisplayUnit As Boolean
        Private _Mapping As ViewerToViewSyncMapping
        ''' <summary>
        ''' Set by HasProperty to the function that reads the value; it stays Nothing when a data
        ''' property is missing.
        ''' </summary>
        Private _ValueFetchingAction As Func(Of Object)
        Private _PropertyFetched As Boolean
        Private _Value As Object
        ''' <summary>
        ''' The raw value before conversion, kept so a cast failure can report what was read.
        ''' </summary>
        Private _BaseValue As Object
        Private _ValueCached As Boolean = False
#End Region

#Region "Properties"
        Public ReadOnly Property TargetType As Type
            Get
                Return _TargetType
            End Get
        End Property

        Public ReadOnly Property Mapping As ViewerToViewSyncMapping
            Get
                Return _Mapping
            End Get
        End Property

        ''' <summary>
        ''' Picks the fetch strategy on first read only. A data property is found on the item
        ''' itself, and a missing one leaves no fetcher; every other property type always gets a
        ''' viewer-based fetcher, so it always counts as present here.
        ''' </summary>
        Public ReadOnly Property HasProperty As Boolean
            Get
                If Not _PropertyFetched Then
                    _PropertyFetched = True
                    Select Case Utilities.PropertyType(Mapping.SourceProperty)
                        Case NavisworksPropertyType.DataProperty
                            Dim localProp As DataProperty = Utilities.GetItemProperty(_Item, Mapping.SourceProperty, _Inherit)
                            If localProp IsNot Nothing Then
                                ' The found property is captured in the closure, so later value
                                ' reads do not search the item again.
                                Me._ValueFetchingAction = Function() Utilities.GetPropertyValue(localProp, _DisplayUnit)
                            End If
                        Case Else
                            _ValueFetchingAction = Function() _Viewer.GetPropertyXValue(Me.Mapping.SourceProperty, _Item, _Inherit, _DisplayUnit)
                    End Select
                End If
                Return Me._ValueFetchingAction IsNot Nothing
            End Get
        End Property

        ''' <summary>
        ''' Fetched and converted once, then cached; when the property is missing the result stays
        ''' Nothing rather than throwing.
        ''' </summary>
        Public ReadOnly Property Value As Object
            Get
                If Not _ValueCached Then
                    _ValueCached = True
                    If HasProperty Then
                        Try
                            _BaseValue = _ValueFetchingAction.Invoke()
                            ' CTypeDynamic converts at run time to the target column or argument
                            ' type, e.g. the text "12" becomes 12.0 for a Double target; a failed
                            ' cast is rethrown with the property and target names.
                            _Value = CTypeDynamic(_BaseValue, _TargetType)
                        Catch ex As InvalidCastException
                            Throw New InvalidCastException(String.Format("Model Property '{0}={1}' cannot be converted ", Mapping.SourceProperty.FullName, _BaseValue) _
                                 & String.Format("to target parameter '{0} ({1})'", Me.Mapping.TargetName, Me._TargetType), ex)
                        End Try
                    End If
                End If
                Return _Value
            End Get
        End Property
#End Region

#Region "METHODS"
        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            ' Drops the item and fetcher closure; a cached Value stays readable afterwards.
            If Not Me.disposedValue Then
                _Item = Nothing
                _ValueFetchingAction = Nothing
                Me.disposedValue = True
            End If
        End Sub

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

    End Class


    ''' <summary>
    ''' Resolves the intended value for the given item with the given mappings.
    ''' </summary>
    ''' <param name="item"></param>
    ''' <param name="Mappings"></param>
    ''' <param name="Inherit"></param>
    ''' <param name="DisplayUnit"></param>
    ''' <param name="TargetType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ResolveItemValue(item As ModelItem, Mappings As IEnumerable(Of ViewerToViewSyncMapping), Inherit As Boolean, DisplayUnit As Boolean, TargetType As Type, SkippedMissing As List(Of String), Viewer As NavisworksDalbeTraViewer) As Object
        'create mapping validation objects
        Dim TargetName As String = Mappings.First.TargetName
        ' ToList builds each validation once, so the lookup done by HasProperty below is shared
        ' with the later value search.
        Dim validations As List(Of MappingValidation) = Mappings.Select(Function(m) New MappingValidation(item, Inherit, DisplayUnit, m, TargetType, Viewer)).ToList
        'check missing property action
        Dim invalidMappings As List(Of MappingValidation) = validations.Where(Function(m) Not m.HasProperty).ToList
        Try
            ' Missing rules are checked in a fixed order: Terminate or the global exit flag throw,
            ' then PromptAny, PromptAll, SetNull and Ignore.
            Dim CurrentMissingError As MappingValidation = invalidMappings.FirstOrDefault(Function(v) ExitOnMissingProperty OrElse v.Mapping.MissingResolution = MissingMappingAction.Terminate) 'exit on the first mapping property not found
            If CurrentMissingError IsNot Nothing Then Throw New ArgumentException(String.Format("The property '{0}' mapped to '{1}' ", CurrentMissingError.Mapping.SourceProperty.FullName, TargetName) _
                        & String.Format("cannot be found on the model item {0} (Path:{1}). ", item.DisplayName, Utilities.TreePath(item)) _
                        & "To ignore a missing mapping, change its 'Missing Action'.")
            ' For example, two mappings of which one is missing give 2 versus 1, so AllNotFound is
            ' False and the found value can still be used.
            Dim AllNotFound As Boolean = (validations.Count = invalidMappings.Count) 'if all mapping properties could not be found, apply special actions or inhibit transfer
            ' Prompts are shown only once per target name, compared without case, because
            ' SkippedMissing is shared across all items of one run.
            Dim PropertyNotFoundAlreadyWarned As Boolean = SkippedMissing.Contains(TargetName, StringComparer.InvariantCultureIgnoreCase)
            ' PromptAny asks when any mapping is missing; if the user carries on and some mappings
            ' were found, resolution continues to use those.
            CurrentMissingError = invalidMappings.FirstOrDefault(Function(v) v.Mapping.MissingResolution = MissingMappingAction.PromptAny) 'if property not found, ask before to stop the transfer or carry on, once only
            If CurrentMissingError IsNot Nothing Then
                If Not PropertyNotFoundAlreadyWarned Then
                    If MessageBox.Show(String.Format("The property '{0}' mapped to '{1}' ", CurrentMissingError.Mapping.SourceProperty.FullName, TargetName) _
                                  & String.Format("cannot be found on the model item {0} (Path:{1}). ", item.DisplayName, Utilities.TreePath(item)) _
                                  & "Do you want to stop the transfer?", "DalbeTra - Missing Action Mapping", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                        Throw New System.ComponentModel.WarningException("Transfer cancelled.")
                    Else
                        SkippedMissing.Add(TargetName)
                    End If
                End If
                ' Nothing, not DBNull, is returned, so callers leave the existing target value
                ' unchanged.
                If AllNotFound Then Return Nothing
            End If
            CurrentMissingError = invalidMappings.FirstOrDefault(Function(v) v.Mapping.MissingResolution = MissingMappingAction.PromptAll)
            ' PromptAll reacts only when every mapping of the group is missing, and then always
            ' leaves the value unchanged.
            If CurrentMissingError IsNot Nothing AndAlso AllNotFound Then
                If Not PropertyNotFoundAlreadyWarned Then
                    If MessageBox.Show(String.Format("The property '{0}' and all other properties mapped to '{1}' ", CurrentMissingError.Mapping.SourceProperty.FullName, TargetName) _
                          & String.Format("cannot be found on the model item {0} (Path:{1}). ", item.DisplayName, Utilities.TreePath(item)) _
                          & "Do you want to stop the transfer?", "DalbeTra - Missing Action Mapping", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                        Throw New System.ComponentModel.WarningException("Transfer cancelled.")
                    Else
                        SkippedMissing.Add(TargetName)
                    End If
                End If
                Return Nothing
            End If
            CurrentMissingError = invalidMappings.FirstOrDefault(Function(v) v.Mapping.MissingResolution = MissingMappingAction.SetNull)
            ' A missing SetNull mapping clears the target even when another mapping in the group
            ' found a value.
            If CurrentMissingError IsNot Nothing Then
                Return DBNull.Value
            End If
            CurrentMissingError = invalidMappings.FirstOrDefault(Function(v) v.Mapping.MissingResolution = MissingMappingAction.Ignore)
            ' With Ignore, a partly missing group falls through to the found values; a fully
            ' missing one leaves the target unchanged.
            If CurrentMissingError IsNot Nothing AndAlso AllNotFound Then
                Return Nothing
            End If
            'valid values have been found
            Dim validValue As MappingValidation = validations.FirstOrDefault(Function(v) v.Value IsNot Nothing AndAlso Not String.IsNullOrEmpty(v.Value.ToString))
            'returns null if no value is found 
            If validValue Is Nothing Then Return DBNull.Value
            ' Returns the value already cached by the search above, so the Finally block's
            ' disposal does not affect it.
            Return validValue.Value
        Finally
            'dispose of all validation objects whatever the result
            If validations IsNot Nothing Then
                ' Every validation is disposed whether the function returns or throws.
                validations.ToList.ForEach(Sub(m) m.Dispose())
            End If
        End Try
    End Function

#End Region

#Region "Implements DataTransfer"
    ''' <summary>
    ''' Allows persistence of this kind of transfer.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_PTV_ROOT
        End Get
    End Property
    ''' <summary>
    ''' Adds PTV specific parameters to the XML.
    ''' </summary>
    ''' <param name="xmlDoc"></param>
    ''' <param name="rootName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As System.Xml.XmlElement
        Dim elt As XmlElement = MyBase.GetXmlNamedElement(xmlDoc, rootName)
        ' Boolean.ToString writes "True" or "False", which Boolean.Parse reads back when loading.
        elt.SetAttribute(XML_PTV_INHERIT, Me.Inherit.ToString)
        Return elt
    End Function

    ''' <summary>
    ''' Loads the parameters for PTV transfers.
    ''' </summary>
    ''' <param name="Elt"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)
        ' Base parameters load first, then the attributes are scanned for the one specific to this
        ' type; other attributes are ignored here.
        MyBase.LoadXmlElementData(Elt)
        For Each at As XmlAttribute In Elt.Attributes
            Select Case at.Name
                Case XML_PTV_INHERIT
                    ' Boolean.Parse accepts "True" or "False" in any case and throws
                    ' FormatException on other text.
                    Me.Inherit = Boolean.Parse(at.Value)
            End Select
        Next
    End Sub

#End Region

End Class
