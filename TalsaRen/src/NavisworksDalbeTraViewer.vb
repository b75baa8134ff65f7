' Holds the Navisworks viewer's wiring and caches. The constructor hooks document events and
' publishes model file information as parameters. Property values are resolved from COM paths or
' ModelItems by routing on the property's category to Timeliner tasks, selection sets, geometry
' meshes, reflected geometry members or ordinary item properties. Several lookups are built lazily
' and shared: one RowsItemsMap per IDMatch, Timeliner and selection-set dictionaries keyed by tree
' path, saved viewpoints, and a single parsed mesh. Document events clear these caches and stamp
' modification times, so the next access rebuilds them from the current document.
Imports System.Runtime.InteropServices
Imports DalbeTra.Api
Imports System.Windows.Forms
Imports System.ComponentModel
Imports Pango.Geometry
Imports Pango.Navisworks
Imports System.IO

Public Partial Class NavisworksDalbeTraViewer
    Inherits DalbeTra.Api.DalbeTraAppearancesViewer
    Implements ITransferViewer
    Implements IModelExportViewer
    Implements IRenderViewer

    ''' <summary>
    ''' Dock pane that hosts the viewer; CanMatch follows its visibility.
    ''' </summary>
    Private _ParentPanel As Autodesk.Navisworks.Api.Plugins.DockPanePlugin
    ''' <summary>
    ''' "+"-joined list of model file names, compared on each document change to detect a real
    ''' change in the model set.
    ''' </summary>
    Private _ModelsTreeSignature As String = ""
    ''' <summary>
    ''' Time of the last change in the model set; it changes only when the signature above changes.
    ''' </summary>
    Private _ModelsCollectionLastModifiedTime As DateTime = Now
    Private _Transfers As BindingList(Of DataTransfer) = New BindingList(Of DataTransfer)


    ''' <summary>
    ''' Name of the viewer
    ''' </summary>
    ''' <returns></returns>
    Public Overrides ReadOnly Property Name As String
        Get
            Return "Navisworks"
        End Get
    End Property

    Private Const NAVIS_FEDERATED_EXTENSION As String = ".nwf"

    ''' <summary>
    ''' When addin is Nothing, none of the Navisworks wiring runs and only the expression handler is
    ''' registered. Event handlers attach to the document that is active at construction time.
    ''' </summary>
    Sub New(ByVal addin As Autodesk.Navisworks.Api.Plugins.DockPanePlugin)

        MyBase.New

        If addin IsNot Nothing Then
            _ParentPanel = addin

            SetCanChangeAppearances(Autodesk.Navisworks.Api.Application.ActiveDocument.Models.Count > 0)

            ' Loads the transfer types defined in this assembly, which TransferTypes exposes and
            ' LoadXmlElementData can rebuild.
            DalbeTra.Api.DataTransfersProvider.Provider.LoadTransfersLibrary(Reflection.Assembly.GetExecutingAssembly().Location)

            UpdateFileParameters()

            ' Linking events
            AddHandler Autodesk.Navisworks.Api.Application.ActiveDocument.Models.CollectionChanged, AddressOf Navisworks_ActiveDocumentChanged
            AddHandler Autodesk.Navisworks.Api.Application.ActiveDocument.CurrentSelection.Changed, AddressOf Navisworks_SelectionChanged
            AddHandler Autodesk.Navisworks.Api.Application.ActiveDocument.SavedViewpoints.Changed, AddressOf Navisworks_SavedViewpointChanged
            AddHandler Autodesk.Navisworks.Api.Application.ActiveDocument.SavedViewpoints.CurrentSavedViewpointChanged, AddressOf Navisworks_CurrentSavedViewpointChanged
            AddHandler DirectCast(Autodesk.Navisworks.Api.Application.ActiveDocument.Timeliner, Autodesk.Navisworks.Api.Timeliner.DocumentTimeliner).Changed, AddressOf Navisworks_DocumentTimelinerChanged
            AddHandler Autodesk.Navisworks.Api.Application.ActiveDocument.SelectionSets.Changed, AddressOf Navisworks_DocumentSetsChanged

            SyncDocumentStateProperties()
        End If

        ' Registered for every instance, so property expressions (those containing a dot) are
        ' resolved by this viewer.
        AddHandler ParametersStore.LocalParameters.EvaluatingExpression, AddressOf ParametersStore_EvaluatingExpression

    End Sub

#Region "Links management"
    ''' <summary>
    ''' Returns the folder of the saved document file, or Nothing when no document is open or it has
    ''' never been saved.
    ''' </summary>
    Public Overrides ReadOnly Property RelativePathRoot As String
        Get
            If Autodesk.Navisworks.Api.Application.ActiveDocument Is Nothing OrElse String.IsNullOrEmpty(Autodesk.Navisworks.Api.Application.ActiveDocument.FileName) Then
                Return Nothing
            Else
                Return IO.Path.GetDirectoryName(Autodesk.Navisworks.Api.Application.ActiveDocument.FileName)
            End If

        End Get
    End Property

    ''' <summary>
    ''' Append merges the linked file into the current document, otherwise it replaces the document;
    ''' the Try call's result is returned boxed.
    ''' </summary>
    Protected Overrides Function OpenLinkBase(LinkPath As String, Append As Boolean) As Object

        If Append Then
            Return Autodesk.Navisworks.Api.Application.ActiveDocument.TryAppendFile(LinkPath)
        Else
            Return Autodesk.Navisworks.Api.Application.ActiveDocument.TryOpenFile(LinkPath)
        End If

    End Function
#End Region

#Region "Navisworks Events"

    Public ReadOnly Property ModelsCollectionLastModifiedTime As DateTime
        Get
            Return _ModelsCollectionLastModifiedTime
        End Get
    End Property

    ''' <summary>
    ''' Called when the model collection changes. Document state is synced before all indexes are
    ''' cleared, so the maps rebuild against the new models. Errors show a message box only in
    ''' interactive sessions and are otherwise swallowed.
    ''' </summary>
    Sub Navisworks_ActiveDocumentChanged(sender As Object, e As EventArgs)
        Try
            SyncDocumentStateProperties()
            ResetAllIndexes()
        Catch ex As Exception
            If Not Autodesk.Navisworks.Api.Application.IsAutomated Then
                Utilities.ViewerErrorMsgBox("An exception occured while loading document properties: " & ex.Message)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the flags that depend on a model being loaded, updates the model-set signature and
    ''' timestamp, republishes the file parameters, and drops both the cached property parameters
    ''' and the cached item properties.
    ''' </summary>
    Private Sub SyncDocumentStateProperties()
        ' Refresh "CanChangeAppearances" property
        SetCanChangeAppearances(Autodesk.Navisworks.Api.Application.ActiveDocument.Models.Count > 0)

        SetHasModel(Autodesk.Navisworks.Api.Application.ActiveDocument.Models.Count > 0)

        ' Example: models "a.nwd" and "b.rvt" give "a.nwd+b.rvt"; a reorder or an added model
        ' changes the signature and so the timestamp.
        Dim ModelsTreeSignature = String.Join("+", Autodesk.Navisworks.Api.Application.ActiveDocument?.Models.Select(Function(m) m.FileName))
        If Not Object.Equals(_ModelsTreeSignature, ModelsTreeSignature) Then
            _ModelsTreeSignature = ModelsTreeSignature
            _ModelsCollectionLastModifiedTime = Now
        End If

        ' Reset Model's files parameters into Sens
        UpdateFileParameters()

        ClearPropertyParametersCache()

        ' Clear cached properties (...)
        Utilities.ClearCachedProperties()
    End Sub

    Public ReadOnly Property Transfers As BindingList(Of DataTransfer) Implements ITransferViewer.Transfers
        Get
            Return _Transfers
        End Get
    End Property

    Public ReadOnly Property TransferTypes As TypeDefinition() Implements ITransferViewer.TransferTypes
        Get
            Return DalbeTra.Api.DataTransfersProvider.Provider.TransferTypes
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Clears the cached property-expression values first, because EvaluateParameterExpression
    ''' reads from the selection. The count is then updated, and OnSelectionChanged is raised here
    ''' only when the count did not change. Any error is shown in a message box and not propagated
    ''' to the host.
    ''' </summary>
    Public Sub Navisworks_SelectionChanged(sender As Object, e As EventArgs)
        Try
            Dim PrevSelectionCount = SelectionCount
            ClearPropertyParametersCache()
            SetSelectionCount(Autodesk.Navisworks.Api.Application.ActiveDocument.CurrentSelection.SelectedItems.Count)
            If PrevSelectionCount = SelectionCount Then
                OnSelectionChanged(New ViewerSelectionChangedEventArgs())
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("An error was triggered by the selection changed.{0}{1}", vbNewLine, ex.Message), "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region "File parameters"

    Private Sub ParametersStore_EvaluatingExpression(sender As Object, e As EvaluatingParameterExpressionEventArgs)
        ' Only expressions containing a dot are treated as item property references and evaluated
        ' here; others are left unevaluated by this handler. A Nothing expression yields a Nothing
        ' Boolean, which the If treats as False.
        If e.Expression?.Contains(".") Then
            e.Result = EvaluateParameterExpression(e.Expression)
            e.Evaluated = True
        End If
    End Sub

    ''' <summary>
    ''' Reads the property from the last selected item, falling back to the first model's root item,
    ''' and returns "" when there is neither. The expression text is turned into a PropertyWrapper
    ''' by full name and read with inheritance on and raw units.
    ''' </summary>
    Private Function EvaluateParameterExpression(Expression As String) As String

        Dim Item = Autodesk.Navisworks.Api.Application.ActiveDocument.CurrentSelection.SelectedItems.LastOrDefault()
        If Item Is Nothing Then
            Item = Autodesk.Navisworks.Api.Application.ActiveDocument.Models?.First?.RootItem
        End If

        If Item Is Nothing Then
            Return ""
        Else
            Return GetPropertyXValue(PropertyWrapper.FromFullName(DalbeTra.Api.SensParameter.ExpressionText(Expression)), Item, True, False)?.ToString()
        End If

    End Function
    ''' <summary>
    ''' Uses the same dot rule as the evaluation handler, so the cache clearing below reaches
    ''' exactly the parameters that this viewer evaluates.
    ''' </summary>
    Private Function IsPropertyExpression(Expression As String) As Boolean
        If String.IsNullOrEmpty(Expression) Then
            Return False
        End If
        Return Expression.Contains(".")
    End Function

    ''' <summary>
    ''' Clears the cache of every formula parameter that references an item property, so its next
    ''' evaluation reads the current selection or document.
    ''' </summary>
    Private Sub ClearPropertyParametersCache()
        Dim NvProperties As List(Of SensParameter) = (From x In Me.ParametersStore.LocalParameters Where x.IsFormulaExpression AndAlso IsPropertyExpression(x.Expression)).ToList
        NvProperties.ForEach(Sub(p) p.ClearCache())
    End Sub

    ''' <summary>
    ''' Publishes file parameters for the active document. The singular names describe the document
    ''' file itself; the plural names are "|"-joined lists over the federated files. For an unsaved
    ''' document every path parameter is cleared. The two flags make sure date parameters that could
    ''' not be computed are reset to Nothing, so dates from a previously opened document never
    ''' survive.
    ''' </summary>
    Private Sub UpdateFileParameters()
        Dim SafeFileName As String = Utilities.SafeFileName(Autodesk.Navisworks.Api.Application.ActiveDocument, True)

        Dim FileParametersAreSet As Boolean = False
        Dim FileTimeParametersAreSet As Boolean = False

        If String.IsNullOrEmpty(SafeFileName) Then
            Me.ParametersStore.SetParameter("ModelFilePath", Nothing, True, True)
            Me.ParametersStore.SetParameter("ModelFilesPaths", Nothing, True, True)
            Me.ParametersStore.SetParameter("ModelFileDirectory", Nothing, True, True)
            Me.ParametersStore.SetParameter("ModelFilesDirectories", Nothing, True, True)
            Me.ParametersStore.SetParameter("ModelFileName", Nothing, True, True)
            Me.ParametersStore.SetParameter("ModelFilesNames", Nothing, True, True)
            Me.ParametersStore.SetParameter("ModelFileExtension", Nothing, True, True)
            Me.ParametersStore.SetParameter("ModelFilesExtensions", Nothing, True, True)
            Me.ParametersStore.SetParameter("ModelFileNameNoExtension", Nothing, True, True)
            Me.ParametersStore.SetParameter("ModelFilesNamesNoExtension", Nothing, True, True)
        Else

            Dim FederatedPaths = GetFederatedFilesPaths()

            Me.ParametersStore.SetParameter("ModelFilePath", SafeFileName, True, True)
            Me.ParametersStore.SetParameter("ModelFilesPaths", String.Join("|", FederatedPaths), True, True)
            Me.ParametersStore.SetParameter("ModelFileDirectory", IO.Path.GetDirectoryName(SafeFileName), True, True)
            Me.ParametersStore.SetParameter("ModelFilesDirectories", String.Join("|", FederatedPaths.Select(Function(p) IO.Path.GetDirectoryName(p))), True, True)
            Me.ParametersStore.SetParameter("ModelFileName", IO.Path.GetFileName(SafeFileName), True, True)
            Me.ParametersStore.SetParameter("ModelFilesNames", String.Join("|", FederatedPaths.Select(Function(p) IO.Path.GetFileName(p))), True, True)
            Me.ParametersStore.SetParameter("ModelFileExtension", IO.Path.GetExtension(SafeFileName), True, True)
            ' Extensions are de-duplicated, so an .nwf with models "x.rvt" and "y.rvt" gives
            ' ModelFilesNames "x.rvt|y.rvt" but ModelFilesExtensions ".rvt".
            Me.ParametersStore.SetParameter("ModelFilesExtensions", String.Join("|", FederatedPaths.Select(Function(p) IO.Path.GetExtension(p)).Distinct), True, True)
            Me.ParametersStore.SetParameter("ModelFileNameNoExtension", IO.Path.GetFileNameWithoutExtension(SafeFileName), True, True)
            Me.ParametersStore.SetParameter("ModelFilesNamesNoExtension", String.Join("|", FederatedPaths.Select(Function(p) IO.Path.GetFileNameWithoutExtension(p))), True, True)


            If File.Exists(SafeFileName) Then
                Me.ParametersStore.SetParameter("ModelFileCreatedDate", New FileInfo(SafeFileName).CreationTime.ToString, True, True)
                Me.ParametersStore.SetParameter("ModelFileUpdatedDate", New FileInfo(SafeFileName).LastWriteTime.ToString, True, True)
                FileParametersAreSet = True
            End If

            ' Only files that exist on disk count. Both queries use the same filter, so
            ' UpdateDates is non-empty whenever CreationDates is, and its Min and Max are safe in
            ' the block below.
            Dim CreationDates = FederatedPaths.Where(Function(p) File.Exists(p)).Select(Function(p) New IO.FileInfo(p).CreationTime)
            Dim UpdateDates = FederatedPaths.Where(Function(p) File.Exists(p)).Select(Function(p) New IO.FileInfo(p).LastWriteTime)
            If CreationDates.Count > 0 Then
                Me.ParametersStore.SetParameter("ModelFilesFirstCreatedDate", CreationDates.Min.ToString, True, True)
                Me.ParametersStore.SetParameter("ModelFilesLastCreatedDate", CreationDates.Max.ToString, True, True)
                Me.ParametersStore.SetParameter("ModelFilesFirstUpdatedDate", UpdateDates.Min.ToString, True, True)
                Me.ParametersStore.SetParameter("ModelFilesLastUpdatedDate", UpdateDates.Max.ToString, True, True)
                FileTimeParametersAreSet = True
            End If

        End If

        If Not FileParametersAreSet Then
            Me.ParametersStore.SetParameter("ModelFileCreatedDate", Nothing, True, True)
            Me.ParametersStore.SetParameter("ModelFileUpdatedDate", Nothing, True, True)
        End If

        If Not FileTimeParametersAreSet Then
            Me.ParametersStore.SetParameter("ModelFilesFirstCreatedDate", Nothing, True, True)
            Me.ParametersStore.SetParameter("ModelFilesLastCreatedDate", Nothing, True, True)
            Me.ParametersStore.SetParameter("ModelFilesFirstUpdatedDate", Nothing, True, True)
            Me.ParametersStore.SetParameter("ModelFilesLastUpdatedDate", Nothing, True, True)
        End If
    End Sub

    ''' <summary>
    ''' For a federated .nwf document the paths are the model files it references; for any other
    ''' file, the document path alone. An unsaved document gives Nothing.
    ''' </summary>
    Private Function GetFederatedFilesPaths() As String()
        Dim FilePath = Utilities.SafeFileName(Autodesk.Navisworks.Api.Application.ActiveDocument, True)
        If String.IsNullOrEmpty(FilePath) Then Return Nothing

        If IO.Path.GetExtension(FilePath) = NAVIS_FEDERATED_EXTENSION Then
            Return Autodesk.Navisworks.Api.Application.ActiveDocument.Models.Select(Function(m) m.FileName).ToArray()
        Else
            Return {FilePath}
        End If
    End Function
#End Region

    ''' <summary>
    ''' Matching is offered only while the dock pane is visible.
    ''' </summary>
    Public Overrides ReadOnly Property CanMatch As Boolean
        Get
            Return _ParentPanel.Visible
        End Get
    End Property


#Region "Fetching properties"
    ''' <summary>
    ''' Adds Timeliner, selection-set, item, internal and geometry property definitions to
    ''' _ViewerProperties, in that order.
    ''' </summary>
    Protected Overrides Sub FetchProperties()
        FetchTimelinerProperties()
        FetchSetsProperties()
        FetchItemProperties()
        FetchInternalProperties()
        FetchGeometryProperties()
    End Sub

    ''' <summary>
    ''' Lists item properties from the whole model or from the selection. The user is asked only
    ''' when something is selected, because OrElse skips the dialog for an empty selection.
    ''' Answering No, or having no selection, searches every item carrying the Item category. Each
    ''' property of each category is added with its data type name. Cancel returns at once. The
    ''' Finally block still ends the progress bar and sorts whatever was collected when there are at
    ''' least two entries.
    ''' </summary>
    Private Sub FetchItemProperties()

        Dim doc = Autodesk.Navisworks.Api.Application.ActiveDocument
        If doc Is Nothing Then
            Return
        End If

        Dim pb As Autodesk.Navisworks.Api.Progress = Nothing
        Dim opCount As Integer = 0
        Dim opTotal As Integer = 1

        Try
            Dim sr As Autodesk.Navisworks.Api.ModelItemCollection = Nothing


            If doc.CurrentSelection.IsEmpty OrElse
                MessageBox.Show("Do you want to list properties for selected items only?", "DalbeTra", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = vbNo Then

                pb = Autodesk.Navisworks.Api.Application.BeginProgress("DalbeTra: Listing available properties", "Looking for 3D properties available for ID Match on the entire model.")

                Dim s = New Autodesk.Navisworks.Api.Search()
                s.Locations = Autodesk.Navisworks.Api.SearchLocations.DescendantsAndSelf
                s.PruneBelowMatch = False
                s.Selection.SelectAll()
                s.SearchConditions.Add(Utilities.Wild(Autodesk.Navisworks.Api.SearchCondition.HasCategoryByName(Autodesk.Navisworks.Api.PropertyCategoryNames.Item)))

                sr = s.FindAll(doc, False)

            Else

                pb = Autodesk.Navisworks.Api.Application.BeginProgress("DalbeTra: Listing available properties", "Looking for 3D properties available for ID Match on selected items.")

                sr = New Autodesk.Navisworks.Api.ModelItemCollection()
                doc.CurrentSelection.SelectedItems.CopyTo(sr)

            End If

            opCount = 0
            opTotal = sr.Count

            For Each itm In sr

                If pb.IsCanceled Then
                    Return
                End If

                For Each category In itm.PropertyCategories
                    For Each prop In category.Properties
                        _ViewerProperties.Add(New PropertyWrapper(category.DisplayName, prop.DisplayName, prop.Value.DataType.ToString))
                    Next

                Next

                opCount += 1
                ' Progress is the fraction of items processed; an empty result never enters the
                ' loop, so opTotal = 0 is never divided by.
                pb.Update(opCount / opTotal)

            Next

        Finally
            If pb IsNot Nothing AndAlso Not pb.IsDisposed Then
                Autodesk.Navisworks.Api.Application.EndProgress()
            End If

            If _ViewerProperties.Count > 1 Then
                SortProperties()
            End If

        End Try

    End Sub
#End Region

#Region "Match"
    ''' <summary>
    ''' Selects the model items matching the given rows. No rows, or rows that map to no path,
    ''' clears the selection. Otherwise the COM selection is replaced with the matched paths. When
    ''' the match carries a valid viewpoint condition, the saved viewpoint is switched too. The
    ''' Finally block always calls token.SelectionComplete, even after an exception, so the caller's
    ''' wait ends.
    ''' </summary>
    Protected Overrides Sub SelectMatchesCore(rows As IEnumerable(Of DataRow), match As IDMatch, token As MatchSelectionCallbackToken)

        Dim pb As Autodesk.Navisworks.Api.Progress = Nothing

        Try
            pb = Autodesk.Navisworks.Api.Application.BeginProgress("DalbeTra: Selecting Matches")

            If rows Is Nothing OrElse rows.Count = 0 Then
                Autodesk.Navisworks.Api.Application.ActiveDocument.CurrentSelection.Clear()
            Else
                Dim pathsList = GetItems(match, rows)

                If pathsList.Count > 0 Then
                    Autodesk.Navisworks.Api.ComApi.ComApiBridge.State.CurrentSelection = Utilities.ToInwOpSelection(pathsList)
                Else
                    Autodesk.Navisworks.Api.Application.ActiveDocument.CurrentSelection.Clear()
                End If

                If match.ViewpointCondition.IsValid Then
                    MatchViewpoint(match.ViewpointCondition, rows)
                End If
            End If

        Finally
            If pb IsNot Nothing AndAlso Not pb.IsDisposed Then
                Autodesk.Navisworks.Api.Application.EndProgress()
            End If
            token.SelectionComplete()
        End Try
    End Sub

    ''' <summary>
    ''' Maps rows to paths through the match's RowsItemsMap, which GetMap creates on first use; a
    ''' non-Nothing filter limits the result to paths in that selection.
    ''' </summary>
    Public Function GetItems(match As IdMatch, rows As IEnumerable(Of System.Data.DataRow), Optional filter As Autodesk.Navisworks.Api.Interop.ComApi.InwOpSelection2 = Nothing) As List(Of Autodesk.Navisworks.Api.Interop.ComApi.InwOaPath3)

        Return GetMap(match).GetItems(rows, filter)

    End Function

    Public Function GetIndexedItems(match As IdMatch, selectionOnly As Boolean) As Autodesk.Navisworks.Api.Interop.ComApi.InwOpSelection2
        Return GetMap(match).GetIndexedItems(selectionOnly)
    End Function

    ''' <summary>
    ''' Clears only the index of the given match, but drops the viewpoint list and the cached item
    ''' properties for every match.
    ''' </summary>
    Public Overrides Sub ResetIndex(match As IdMatch)
        _Maps.FirstOrDefault(Function(m) Object.Equals(m.Match, match))?.ClearIndexes()
        ClearViewpoints()
        Utilities.ClearCachedProperties()
    End Sub

    Public Sub ResetAllIndexes()
        ' Iterates a snapshot list of the maps, so the clearing loop does not enumerate _Maps
        ' itself.
        Dim MapsList = _Maps.ToList()
        MapsList.ForEach(Sub(m) m.ClearIndexes())
        ClearViewpoints()
        Utilities.ClearCachedProperties()
    End Sub

    ''' <summary>
    ''' Returns Nothing when no map exists yet for the match; unlike GetMap, this does not create
    ''' one.
    ''' </summary>
    Public Overrides Function GetIndexStatistics(match As IdMatch) As List(Of KeyValuePair(Of String, String))
        Return _Maps.FirstOrDefault(Function(m) Object.Equals(m.Match, match))?.GetStatistics()
    End Function

    ''' <summary>
    ''' Maps a copy of the current COM selection back to data rows, and returns Nothing when nothing
    ''' is selected. With a valid viewpoint condition and a current saved viewpoint, the rows are
    ''' further limited to those whose source column equals the viewpoint's attribute. For example,
    ''' source column Room and attribute R1 build the filter (Room='R1'), with the column and value
    ''' escaped first.
    ''' </summary>
    Public Overrides Function GetViewerSelectionRows(match As IdMatch, InheritProperties As Boolean, CheckDescendantItems As Boolean) As DataRow()
        Dim Selection As Autodesk.Navisworks.Api.Interop.ComApi.InwOpSelection2 = Autodesk.Navisworks.Api.ComApi.ComApiBridge.State.CurrentSelection.Copy
        Dim Rows As DataRow() = Nothing
        If Not Selection.IsNoneSelected Then
            Rows = GetRows(match, Selection, InheritProperties, CheckDescendantItems).ToArray()
        End If

        If Not Rows.IsNullOrEmpty Then
            Dim VpMatch = match.ViewpointCondition
            If VpMatch.IsValid Then
                Dim Vp = GetActiveViewpoint()
                If Vp IsNot Nothing Then
                    Dim FilterExpression = String.Format("({0}='{1}')", VpMatch.SourcePropertyName.EscapeFilterColumn, _
                                                                        Vp.GetAttribute(VpMatch.ViewpointProperty).EscapeFilterValue)
                    Rows = Rows.CopyToDataTable.Select(FilterExpression)
                End If
            End If
        End If
        Return Rows
    End Function


    Public Function GetRows(match As IdMatch, selection As Autodesk.Navisworks.Api.Interop.ComApi.InwOpSelection2, InheritProperties As Boolean, CheckDescendantItems As Boolean) As List(Of DataRow)
        Return GetMap(match).GetRows(selection, InheritProperties, CheckDescendantItems)
    End Function

    Public Function GetRows(match As IdMatch, path As Autodesk.Navisworks.Api.Interop.ComApi.InwOaPath3, InheritProperties As Boolean, CheckDescendantItems As Boolean) As List(Of DataRow)
        Return GetMap(match).GetRows(path, InheritProperties, CheckDescendantItems)
    End Function

    Public Overrides Function GetOrphanRows(match As IdMatch) As DataRow()
        Return GetMap(match).GetOrphanRows
    End Function
#End Region

#Region "Color filter"

    ''' <summary>
    ''' Keeps one RowsItemsMap per IDMatch, found by Object.Equals with a linear search and created
    ''' and stored the first time a match is asked for.
    ''' </summary>
    Private Function GetMap(match As IDMatch) As RowsItemsMap
        Dim m = _Maps.FirstOrDefault(Function(map) Object.Equals(map.Match, match))
        If m Is Nothing Then
            m = New RowsItemsMap(match.View, match)
            _Maps.Add(m)
        End If
        Return m
    End Function

    ''' <summary>
    ''' The fields below cache the last item set that GetPropertyValues resolved, with the rows,
    ''' match and selection flag that produced it.
    ''' </summary>
    Private _Maps As New List(Of RowsItemsMap)
    Private _cachedRows As IEnumerable(Of DataRow) = Nothing
    Private _cachedMatch As IDMatch = Nothing
    Private _cachedItems As Autodesk.Navisworks.Api.Interop.ComApi.InwOpSelection2 = Nothing
    Private _cachedUseSelection As Boolean = False
    Private _usedSelection As Boolean = False
    ''' <summary>
    ''' Returns the distinct values of one property across the items the rows map to. When there are
    ''' none and useSelectionIfEmpty is set, the current selection is used instead. The cached item
    ''' set is reused only if the flag, match and rows object are the same as last time and the last
    ''' result did not come from the selection, which may have changed. Duplicates are removed with
    ''' List.Contains, so Equals decides them. The result is Nothing when there are no items or no
    ''' values.
    ''' </summary>
    Public Overrides Function GetPropertyValues(propertyName As String, rows As IEnumerable(Of DataRow), match As IdMatch, useSelectionIfEmpty As Boolean) As Object()
        Dim itms As Autodesk.Navisworks.Api.Interop.ComApi.InwOpSelection2 = Nothing
        If Object.Equals(_cachedUseSelection, useSelectionIfEmpty) AndAlso Not _usedSelection AndAlso Object.Equals(_cachedMatch, match) AndAlso Object.Equals(_cachedRows, rows) Then
            itms = _cachedItems
        Else
            If Not rows.IsNullOrEmpty AndAlso match IsNot Nothing Then
                itms = Utilities.ToInwOpSelection(GetItems(match, rows))
            End If
            If useSelectionIfEmpty AndAlso (itms Is Nothing OrElse itms.Paths().Count = 0) Then
                itms = Autodesk.Navisworks.Api.ComApi.ComApiBridge.State.CurrentSelection.Copy()
                _usedSelection = True
            Else
                _usedSelection = False
            End If

            _cachedRows = rows
            _cachedMatch = match
            _cachedItems = itms
            _cachedUseSelection = useSelectionIfEmpty

        End If

        If itms Is Nothing OrElse itms.IsNoneSelected() Then
            Return Nothing
        End If

        Dim propV As New List(Of Object)
        Dim prop As PropertyWrapper = PropertyWrapper.FromFullName(propertyName)

        For Each path As Autodesk.Navisworks.Api.Interop.ComApi.InwOaPath3 In itms.Paths()
            Dim pv As Object() = GetPropertyXValues(prop, path, True)
            If pv IsNot Nothing Then
                For Each v As Object In pv
                    If Not propV.Contains(v) Then
                        propV.Add(v)
                    End If
                Next
            End If
        Next

        If propV.Count > 0 Then
            Return propV.ToArray()
        Else
            Return Nothing
        End If

    End Function


#End Region

#Region "Timeliner Properties"
    ''' <summary>
    ''' Each Timeliner field becomes a String property in the "##Timeliner" category, and
    ''' GetPropertyXValue(s) routes that category to the task lookup.
    ''' </summary>
    Private Sub FetchTimelinerProperties()
        'Timeliner properties copied from DataTools Links plugin
        For Each str As String In Utilities.TimelinerFields
            _ViewerProperties.Add(New PropertyWrapper("##Timeliner", str, GetType(String).FullName))
        Next

    End Sub

    ''' <summary>
    ''' Built on first access and cleared by Navisworks_DocumentTimelinerChanged, so the next read
    ''' rebuilds it. The lookup maps an item's tree path to every task attached to it.
    ''' </summary>
    Public ReadOnly Property TimelinerItemsLookup As Dictionary(Of String, List(Of Autodesk.Navisworks.Api.Timeliner.TimelinerTask))
        Get
            If _TimelinerItemsLookup Is Nothing Then
                LoadTimelinerItems()
            End If
            Return _TimelinerItemsLookup
        End Get
    End Property
    Private _TimelinerItemsLookup As Dictionary(Of String, List(Of Autodesk.Navisworks.Api.Timeliner.TimelinerTask))

    ''' <summary>
    ''' The lookup field serves as the loaded flag for both properties, since LoadTimelinerItems
    ''' fills the two together.
    ''' </summary>
    Public ReadOnly Property TimelinerItems As Autodesk.Navisworks.Api.Interop.ComApi.InwOpSelection2
        Get
            If _TimelinerItemsLookup Is Nothing Then
                LoadTimelinerItems()
            End If
            Return _TimelinerItems
        End Get
    End Property
    Private _TimelinerItems As Autodesk.Navisworks.Api.Interop.ComApi.InwOpSelection2
    ''' <summary>
    ''' Starts with a fresh lookup and an empty selection and walks every top-level task, children
    ''' included.
    ''' </summary>
    Private Sub LoadTimelinerItems()
        _TimelinerItemsLookup = New Dictionary(Of String, List(Of Autodesk.Navisworks.Api.Timeliner.TimelinerTask))
        _TimelinerItems = Utilities.NewSelection(Autodesk.Navisworks.Api.ComApi.ComApiBridge.State)
        Dim doc As Autodesk.Navisworks.Api.Timeliner.DocumentTimeliner = DirectCast(Autodesk.Navisworks.Api.Application.ActiveDocument.Timeliner, Autodesk.Navisworks.Api.Timeliner.DocumentTimeliner)
        For Each si As Autodesk.Navisworks.Api.SavedItem In doc.Tasks
            FetchTaskItems(si)
        Next
    End Sub
    ''' <summary>
    ''' Every item attached to the task, with its descendants, is keyed by tree path, and the task
    ''' is appended to that path's list. The first time a path is seen it is also added to
    ''' _TimelinerItems, so that selection holds each path once. A parent is visited before its
    ''' children, so for a shared item the parent task comes first in its list.
    ''' </summary>
    Private Sub FetchTaskItems(t As Autodesk.Navisworks.Api.Timeliner.TimelinerTask)

        If Not t.Selection.IsClear Then
            For Each pi As Autodesk.Navisworks.Api.ModelItem In t.Selection.GetSelectedItems(Autodesk.Navisworks.Api.Application.ActiveDocument).DescendantsAndSelf

                Dim p As Autodesk.Navisworks.Api.Interop.ComApi.InwOaPath3 = Autodesk.Navisworks.Api.ComApi.ComApiBridge.ToInwOaPath(pi)
                Dim S As String = Utilities.TreePath(p)

                If _TimelinerItemsLookup.ContainsKey(S) Then
                    _TimelinerItemsLookup(S).Add(t)
                Else
                    _TimelinerItemsLookup.Add(S, New List(Of Autodesk.Navisworks.Api.Timeliner.TimelinerTask) From {t})
                    _TimelinerItems.Paths().Add(p)
                End If
            Next
        End If

        'Recursive call for children
        For Each c As Autodesk.Navisworks.Api.Timeliner.TimelinerTask In t.Children
            FetchTaskItems(c)
        Next
    End Sub

    Private _TimelinerLastModifiedTime As DateTime = Now
    Public ReadOnly Property TimelinerLastModifiedTime As DateTime
        Get
            Return _TimelinerLastModifiedTime
        End Get
    End Property
    ''' <summary>
    ''' Drops both Timeliner caches and stamps the change time; the next property access reloads
    ''' them.
    ''' </summary>
    Private Sub Navisworks_DocumentTimelinerChanged(sender As Object, e As EventArgs)
        _TimelinerItemsLookup = Nothing
        _TimelinerItems = Nothing
        _TimelinerLastModifiedTime = Now
    End Sub
#End Region

#Region "SelectionSet Properties"
    ''' <summary>
    ''' Name and Path become String properties in the "##Set" category, and the lookups below
    ''' resolve them.
    ''' </summary>
    Private Sub FetchSetsProperties()
        _ViewerProperties.Add(New PropertyWrapper("##Set", "Name", GetType(String).FullName))
        _ViewerProperties.Add(New PropertyWrapper("##Set", "Path", GetType(String).FullName))
    End Sub

    Public ReadOnly Property SelectionSetsItemsLookup As Dictionary(Of String, List(Of Autodesk.Navisworks.Api.SelectionSet))
        Get
            If _SelectionSetsItemsLookup Is Nothing Then
                LoadSelectionSetsItems()
            End If
            Return _SelectionSetsItemsLookup
        End Get
    End Property
    Private _SelectionSetsItemsLookup As Dictionary(Of String, List(Of Autodesk.Navisworks.Api.SelectionSet))

    Public ReadOnly Property SelectionSetsItems As Autodesk.Navisworks.Api.Interop.ComApi.InwOpSelection2
        Get
            If _SelectionSetsItemsLookup Is Nothing Then
                LoadSelectionSetsItems()
            End If
            Return _SelectionSetsItems
        End Get
    End Property
    Private _SelectionSetsItems As Autodesk.Navisworks.Api.Interop.ComApi.InwOpSelection2
    ''' <summary>
    ''' Rebuilds the selection-set lookup from the root of the sets tree, mirroring the Timeliner
    ''' loading with selection sets in place of tasks.
    ''' </summary>
    Private Sub LoadSelectionSetsItems()
        _SelectionSetsItemsLookup = New Dictionary(Of String, List(Of Autodesk.Navisworks.Api.SelectionSet))
        _SelectionSetsItems = Utilities.NewSelection(Autodesk.Navisworks.Api.ComApi.ComApiBridge.State)
        Dim doc As Autodesk.Navisworks.Api.DocumentParts.DocumentSelectionSets = Autodesk.Navisworks.Api.Application.ActiveDocument.SelectionSets
        For Each si As Autodesk.Navisworks.Api.SavedItem In doc.RootItem.Children
            FetchSetItems(si)
        Next
    End Sub
    ''' <summary>
    ''' A selection set's items and their descendants are keyed by tree path, and each path is added
    ''' once to _SelectionSetsItems. Anything that is not a SelectionSet is cast to FolderItem and
    ''' its children walked, so sets nested in folders at any depth are found.
    ''' </summary>
    Private Sub FetchSetItems(i As Autodesk.Navisworks.Api.SavedItem)

        If TypeOf i Is Autodesk.Navisworks.Api.SelectionSet Then
            Dim s As Autodesk.Navisworks.Api.SelectionSet = CType(i, Autodesk.Navisworks.Api.SelectionSet)
            For Each pi As Autodesk.Navisworks.Api.ModelItem In s.GetSelectedItems(Autodesk.Navisworks.Api.Application.ActiveDocument).DescendantsAndSelf

                Dim p As Autodesk.Navisworks.Api.Interop.ComApi.InwOaPath3 = Autodesk.Navisworks.Api.ComApi.ComApiBridge.ToInwOaPath(pi)
                Dim tp As String = Utilities.TreePath(p)

                If _SelectionSetsItemsLookup.ContainsKey(tp) Then
                    _SelectionSetsItemsLookup(tp).Add(i)
                Else
                    _SelectionSetsItemsLookup.Add(tp, New List(Of Autodesk.Navisworks.Api.SelectionSet) From {s})
                    _SelectionSetsItems.Paths().Add(p)
                End If
            Next
        Else
            Dim f As Autodesk.Navisworks.Api.FolderItem = CType(i, Autodesk.Navisworks.Api.FolderItem)
            For Each item As Autodesk.Navisworks.Api.SavedItem In f.Children
                FetchSetItems(item)
            Next
        End If
    End Sub

    Private _SelectionSetsLastModifiedTime As DateTime = Now
    Public ReadOnly Property SelectionSetsLastModifiedTime As DateTime
        Get
            Return _SelectionSetsLastModifiedTime
        End Get
    End Property
    ''' <summary>
    ''' Drops both selection-set caches and stamps the change time; the next access reloads them.
    ''' </summary>
    Private Sub Navisworks_DocumentSetsChanged(sender As Object, e As EventArgs)
        _SelectionSetsItemsLookup = Nothing
        _SelectionSetsItems = Nothing
        _SelectionSetsLastModifiedTime = Now
    End Sub

#End Region

#Region "Saved Viewpoint"
    ''' <summary>
    ''' The current saved item may be a folder or Nothing; only an actual SavedViewpoint is
    ''' returned.
    ''' </summary>
    Private Function GetActiveViewpoint() As Autodesk.Navisworks.Api.SavedViewpoint
        Dim vp As Autodesk.Navisworks.Api.SavedItem = Autodesk.Navisworks.Api.Application.ActiveDocument.SavedViewpoints.CurrentSavedViewpoint
        If TypeOf vp Is Autodesk.Navisworks.Api.SavedViewpoint Then
            Return vp
        Else
            Return Nothing
        End If
    End Function

    Public Overrides Function GetViewpointAttribute(Attribute As ItemAttribute) As String
        Dim vp = GetActiveViewpoint()
        If vp Is Nothing Then
            Return Nothing
        Else
            Return vp.GetAttribute(Attribute)
        End If
    End Function

    Public Overrides Function SupportViewpointMatch() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Switches to the first saved viewpoint whose attribute equals the source column of a row,
    ''' trying rows in order and stopping at the first hit. For example, rows valued R2 then R1,
    ''' with viewpoints for both, end on R2's viewpoint. An empty source property name does nothing.
    ''' </summary>
    Public Overrides Sub MatchViewpoint(condition As ViewpointMatchCondition, rows As System.Collections.Generic.IEnumerable(Of System.Data.DataRow))
        If String.IsNullOrEmpty(condition.SourcePropertyName) Then Return

        If Not _ViewpointsFetched Then
            FetchViewpoints()
        End If
        For Each row In rows
            Dim vp = _Viewpoints.FirstOrDefault(Function(v) v.GetAttribute(condition.ViewpointProperty) = row(condition.SourcePropertyName).ToString())
            If vp IsNot Nothing Then
                Autodesk.Navisworks.Api.Application.ActiveDocument.SavedViewpoints.CurrentSavedViewpoint = vp.Viewpoint
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Any change to the saved viewpoints clears the list, so the next match fetches it again.
    ''' </summary>
    Private Sub Navisworks_SavedViewpointChanged(sender As Object, e As EventArgs)
        ClearViewpoints()
    End Sub

    ''' <summary>
    ''' GetViewerSelectionRows filters by the current saved viewpoint, so a viewpoint switch is
    ''' announced as a selection change.
    ''' </summary>
    Private Sub Navisworks_CurrentSavedViewpointChanged(sender As Object, e As EventArgs)
        OnSelectionChanged(New ViewerSelectionChangedEventArgs())
    End Sub

    Private _Viewpoints As New List(Of ViewpointWrapper)
    Private _ViewpointsFetched As Boolean = False
    ''' <summary>
    ''' On failure the error is rethrown as ArgumentException, and _ViewpointsFetched stays False,
    ''' so the next match tries the fetch again.
    ''' </summary>
    Private Sub FetchViewpoints()
        Try
            _Viewpoints.Clear()
            FetchViewpoint(Autodesk.Navisworks.Api.Application.ActiveDocument.SavedViewpoints.RootItem)
            _ViewpointsFetched = True

        Catch ex As Exception
            Throw New ArgumentException("Failed to fetch viewpoints." & vbNewLine & ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Walks groups recursively and wraps each saved viewpoint it finds; other saved items are
    ''' ignored.
    ''' </summary>
    Private Sub FetchViewpoint(si As Autodesk.Navisworks.Api.SavedItem)
        If TypeOf si Is Autodesk.Navisworks.Api.SavedViewpoint Then
            _Viewpoints.Add(New ViewpointWrapper(si))

        ElseIf si.IsGroup Then
            Dim og As Autodesk.Navisworks.Api.FolderItem = si
            For Each item As Autodesk.Navisworks.Api.SavedItem In og.Children
                FetchViewpoint(item)
            Next

        End If
    End Sub

    Private Sub ClearViewpoints()
        _ViewpointsFetched = False
        _Viewpoints.Clear()
    End Sub
#End Region

#Region "Geometry Properties"
    ''' <summary>
    ''' These names are read back by reflection as public properties of ModelGeometry in
    ''' GetPropertyXValue, so a name with no such property resolves to Nothing.
    ''' </summary>
    Private Sub FetchInternalProperties()
        _ViewerProperties.Add(New PropertyWrapper("##Internal", "OriginalColor", GetType(String).FullName))
        _ViewerProperties.Add(New PropertyWrapper("##Internal", "ActiveColor", GetType(String).FullName))
        _ViewerProperties.Add(New PropertyWrapper("##Internal", "OriginalTransparency", GetType(String).FullName))
        _ViewerProperties.Add(New PropertyWrapper("##Internal", "ActiveTransparency", GetType(String).FullName))
        _ViewerProperties.Add(New PropertyWrapper("##Internal", "ActiveTransform", GetType(String).FullName))
        _ViewerProperties.Add(New PropertyWrapper("##Internal", "OriginalTransform", GetType(String).FullName))
        _ViewerProperties.Add(New PropertyWrapper("##Internal", "BoundingBox", GetType(String).FullName))
        _ViewerProperties.Add(New PropertyWrapper("##Internal", "IsSolid", GetType(String).FullName))
        _ViewerProperties.Add(New PropertyWrapper("##Internal", "PrimitiveTypes", GetType(String).FullName))
        _ViewerProperties.Add(New PropertyWrapper("##Internal", "FragmentCount", GetType(String).FullName))
        _ViewerProperties.Add(New PropertyWrapper("##Internal", "IsReadOnly", GetType(String).FullName))
    End Sub

    Private Sub FetchGeometryProperties()
        _ViewerProperties.AddRange(Pango.Geometry.Mesh.PropertiesDefinitions.Select(Function(p) New PropertyWrapper("##Geometry", p.Name, p.Type.FullName)), True)
    End Sub

    ''' <summary>
    ''' Single-entry mesh cache keyed by the item's tree path; reading several properties of one
    ''' item in a row parses its geometry once.
    ''' </summary>
    Private _cachedMesh As Pango.Geometry.Mesh
    Private _cachedMeshAddress As String = Nothing
    Private _PolyFormat As PolygonFormatter = New PolygonFormatter() With {.CoordinateFormat = CoordinateFormat.XYZ, .PointsSeparator = ",", .CoordinateSeparator = ""}
    ''' <summary>
    ''' Requires a valid author licence and throws otherwise. The mesh is reused when the tree path
    ''' matches the cached one; if not, the item's geometry and that of its descendants are parsed.
    ''' No geometry, or more than 10 geometry items, throws ArgumentException and leaves the cache
    ''' as it was. With displayUnit, values are scaled from meters to the document's linear display
    ''' unit.
    ''' </summary>
    Private Function GetMeshProperty(propName As String, item As Autodesk.Navisworks.Api.ModelItem, displayUnit As Boolean) As Object

        If Not DalbeTra.Api.LicenceHolder.Holder.IsValidAuthor(False, False) Then
            Throw New Exception(String.Format("Extracting Mesh properties requires a {0} '{1}' licence or above.", "DalbeTra", LicenceLevel.Contributor))
        End If

        Dim tp As String = Utilities.TreePath(item)
        If _cachedMesh Is Nothing OrElse Not Object.Equals(_cachedMeshAddress, tp) Then
            Dim GeomItems = item.DescendantsAndSelf.Where(Function(x) x.HasGeometry).ToList()

            If GeomItems.IsNullOrEmpty Then
                Throw New ArgumentException(String.Format("Mesh property '{0}' cannot be extracted because the item has no geometry.", propName))
            ElseIf GeomItems.Count > 10 Then
                Throw New ArgumentException(String.Format("Mesh property '{0}' cannot be extracted ", propName) & _
                                            String.Format(" because the item has too many geometry representations ({0}, limit 10).", GeomItems.Count))
            End If

            _cachedMesh = Pango.Navisworks.MeshParser.Parse(GeomItems)
            _cachedMeshAddress = tp
        End If

        Dim factor As Double = 1
        If displayUnit Then
            factor = Autodesk.Navisworks.Api.UnitConversion.ScaleFactor(Autodesk.Navisworks.Api.Units.Meters, ConvertUtils.EnumFromString(Of Autodesk.Navisworks.Api.Units)(Utilities.GetLinearDisplayUnitsString()))
        End If

        Return _cachedMesh.GetPropertyValue(propName, factor, _PolyFormat, Pango.Navisworks.PangoMeshTool.Tool.Network)

    End Function

    ''' <summary>
    ''' Path-based form that returns every value. An item in several tasks or sets gives one entry
    ''' per task or set, whereas GetPropertyXValue keeps only the first. Geometry values are always
    ''' in raw units here. Internal values are read through a temporary ModelItem, which the Using
    ''' block disposes.
    ''' </summary>
    Public Overloads Function GetPropertyXValues(prop As PropertyWrapper, path As Autodesk.Navisworks.Api.Interop.ComApi.InwOaPath, inherit As Boolean) As Object()
        'inherit is not used for those properties
        Select Case Utilities.PropertyType(prop)
            Case NavisworksPropertyType.TimerlinerPropety
                Dim tp As String = Utilities.TreePath(path)
                If Not TimelinerItemsLookup.ContainsKey(tp) Then
                    Return Nothing
                Else
                    Dim items As List(Of Autodesk.Navisworks.Api.Timeliner.TimelinerTask) = TimelinerItemsLookup(tp)
                    Return items.Select(Function(t) Utilities.GetFieldValue(t, prop.PropertyName)).ToArray
                End If

            Case NavisworksPropertyType.SetProperty
                Dim tp As String = Utilities.TreePath(path)
                If Not SelectionSetsItemsLookup.ContainsKey(tp) Then
                    Return Nothing
                Else
                    Dim items As List(Of Autodesk.Navisworks.Api.SelectionSet) = SelectionSetsItemsLookup(tp)
                    Dim itemAttribute = ConvertUtils.EnumFromString(Of ItemAttribute)(prop.PropertyName)
                    Return items.Select(Function(s) s.GetAttribute(itemAttribute)).ToArray
                End If

            Case NavisworksPropertyType.GeometryProperty
                Return {GetMeshProperty(prop.PropertyName, Autodesk.Navisworks.Api.ComApi.ComApiBridge.ToModelItem(path), False)}

            Case NavisworksPropertyType.InternalProperty

                Dim item As Autodesk.Navisworks.Api.ModelItem = Autodesk.Navisworks.Api.ComApi.ComApiBridge.ToModelItem(path)
                Using item
                    If item.HasGeometry Then
                        Dim value = GetPropertyXValue(prop, item, inherit, False)
                        If value IsNot Nothing Then
                            Return {value}
                        End If
                    End If
                End Using
                Return Nothing

            Case Else
                ' "Item.Name" is answered by Utilities.SafeName, not by the property lookup that
                ' other names use.
                If prop.FullName = "Item.Name" Then
                    Return {Utilities.SafeName(path)}
                Else
                    Dim p As Autodesk.Navisworks.Api.Interop.ComApi.InwOaProperty = Utilities.GetItemProperty(path, prop, inherit)
                    If p Is Nothing Then
                        Return Nothing
                    Else
                        Return {p.value}
                    End If
                End If

        End Select
    End Function

    ''' <summary>
    ''' ModelItem-based form that returns a single value. For Timeliner and set properties it uses
    ''' the first task or set in the lookup list, which follows the order of the tree walk. Internal
    ''' properties are read by reflection: a name such as "FragmentCount" reads the ModelGeometry
    ''' public property of that name and returns it as a string. Items without geometry, or names
    ''' without a matching property, return Nothing.
    ''' </summary>
    Public Overloads Function GetPropertyXValue(prop As PropertyWrapper, item As Autodesk.Navisworks.Api.ModelItem, inherit As Boolean, displayUnit As Boolean) As Object
        Select Case Utilities.PropertyType(prop)
            Case NavisworksPropertyType.TimerlinerPropety
                Dim i As String = Utilities.TreePath(item)
                If Not TimelinerItemsLookup.ContainsKey(i) Then
                    Return Nothing
                Else
                    Return Utilities.GetFieldValue(TimelinerItemsLookup(i).First, prop.PropertyName)
                End If

            Case NavisworksPropertyType.SetProperty
                Dim i As String = Utilities.TreePath(item)
                If Not SelectionSetsItemsLookup.ContainsKey(i) Then
                    Return Nothing
                Else
                    Dim itemAttribute = ConvertUtils.EnumFromString(Of ItemAttribute)(prop.PropertyName)
                    Return SelectionSetsItemsLookup(i).First.GetAttribute(itemAttribute)
                End If

            Case NavisworksPropertyType.GeometryProperty
                Return GetMeshProperty(prop.PropertyName, item, displayUnit)

            Case NavisworksPropertyType.InternalProperty
                If item.HasGeometry Then
                    Dim pi = GetType(Autodesk.Navisworks.Api.ModelGeometry).GetProperty(prop.PropertyName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public)
                    If pi IsNot Nothing Then
                        Return pi.GetValue(item.Geometry)?.ToString()
                    End If
                End If
                Return Nothing

            Case Else
                If prop.FullName = "Item.Name" Then
                    Return Utilities.SafeName(item)
                Else
                    Return Utilities.GetItemPropertyValue(item, prop, inherit, displayUnit)
                End If
        End Select
    End Function
#End Region
End Class
