' Copies chosen columns of each record in a source data view onto the Navisworks model items
' matched to that record, as a user-defined property tab named CategoryName. OnExecute resolves
' the matched items per record, builds TransferProperty values with GetPropertiesToTransfer, and
' passes them to SetModelItemProperties, which rebuilds the whole tab through the COM bridge. Each
' rebuilt tab carries three bookkeeping properties (transfer stamp, data date, match count). When
' one run reaches the same item again, these let later matches be added as "#n"-suffixed groups
' instead of overwriting earlier ones. Settings are stored as XML attributes plus a ";"-joined
' fields element and are read back in LoadXmlElementData.
Imports DalbeTra.Api
Imports DalbeTra.Api.GUI
Imports Autodesk.Navisworks.Api
Imports Autodesk.Navisworks.Api.ComApi
Imports Autodesk.Navisworks.Api.Interop.ComApi

<DataTransfer(DataTransferViewToProperties.DISPLAY_NAME)>
Public Class DataTransferViewToProperties
    Inherits DataTransferViewToViewer

    ''' <summary>
    ''' Written on every tab this class builds; the value is the run's start time in
    ''' PR_TIME_STAMP_FORMAT, and the milliseconds keep separate runs apart.
    ''' </summary>
    Public Const PR_TIME_STAMP As String = "Transfer Stamp"
    Public Const PR_TIME_STAMP_FORMAT As String = "yyyy-MM-dd HH:mm:ss.fff"
    Public Const PR_DATA_DATE As String = "Data Date"
    ''' <summary>
    ''' Counts how many records of the current run have written to the tab; the count above 1
    ''' becomes the "#n" suffix of that record's property group.
    ''' </summary>
    Public Const PR_MATCH_COUNT As String = "Matches Count"

    ''' <summary>
    ''' Separates field names in the saved XML, so a field name that contains ";" comes back as two
    ''' names after reload.
    ''' </summary>
    Public Const SPLIT_CHAR As String = ";"

    Public Const DISPLAY_NAME As String = "Transfer to Properties"

    Public Shared ReadOnly TypeDisplayName As String = "Transfer to Properties"

    Private _TopLevelOnly As Boolean = True
    Private _CategoryName As String = "DalbeTra"
    Private _MergeMode As PropertiesMergeMode
    Private _DateAsText As Boolean = False
    ''' <summary>
    ''' Default pattern for date values when DateAsText is on; see FormattedValue.
    ''' </summary>
    Private _DateTextFormat As String = DateUtils.DateTextFormats(0)

    Public Sub New()
        MyBase.New
        TransferName = TypeDisplayName
    End Sub
    Public Sub New(SourceView As SensDataView)
        MyBase.New(SourceView)
        TransferName = TypeDisplayName
    End Sub
    ''' <summary>
    ''' TransferName is set before LoadXmlElement runs, so stored settings are applied on top of the
    ''' defaults.
    ''' </summary>
    Public Sub New(Elt As Xml.XmlElement)
        MyBase.New
        TransferName = TypeDisplayName
        LoadXmlElement(Elt)
    End Sub

    Public Overrides ReadOnly Property DefaultName As String
        Get
            Return TypeDisplayName
        End Get
    End Property

    Public Property TopLevelOnly As Boolean
        Get
            Return _TopLevelOnly
        End Get
        Set(value As Boolean)
            SetProperty(_TopLevelOnly, value, XML_TVP_TOPLEVEL)
        End Set
    End Property

    Public Property CategoryName As String
        Get
            Return _CategoryName
        End Get
        Set(value As String)
            SetProperty(_CategoryName, value, XML_TVP_CATEGORYNAME)
        End Set
    End Property

    Public Property MergeMode As PropertiesMergeMode
        Get
            Return _MergeMode
        End Get
        Set(value As PropertiesMergeMode)
            SetProperty(_MergeMode, value, XML_TVP_MERGE_MODE)
        End Set
    End Property

    Public Property DateAsText As Boolean
        Get
            Return _DateAsText
        End Get
        Set(value As Boolean)
            SetProperty(_DateAsText, value, XML_TVP_DATEASTEXT)
        End Set
    End Property

    Public Property DateTextFormat As String
        Get
            Return _DateTextFormat
        End Get
        Set(value As String)
            SetProperty(_DateTextFormat, value, XML_TVP_DATETEXTFORMAT)
        End Set
    End Property

    ''' <summary>
    ''' A BindingList, so a bound configuration control sees additions and removals; each entry must
    ''' be a column name of the source records.
    ''' </summary>
    Public Property FieldsToTransfer As New ComponentModel.BindingList(Of String)

    Private _ThrowException As Boolean = False

    ''' <summary>
    ''' When False, a field that fails to read is written with the exception message as its value
    ''' instead of stopping the transfer.
    ''' </summary>
    Public Property ThrowException As Boolean
        Get
            Return _ThrowException
        End Get
        Set(value As Boolean)
            SetProperty(_ThrowException, value, "ThrowException")
        End Set
    End Property

    Public Overrides Function GetConfigurationControl(node As SensDataNode, viewer As DalbeTraViewer, view As SensDataView) As UserControl
        Return New ViewToPropertiesControl(node, DirectCast(viewer, NavisworksDalbeTraViewer), Me, view)
    End Function
    Public Overrides Function GetDescription() As String
        Return $"{TypeDisplayName}{vbCrLf}Transfer: {FieldsToTransfer.ToDescriptionString(3)}{vbCrLf}Top Level: {TopLevelOnly.ToString}{vbCrLf}Merge: {MergeMode.ToString}"
    End Function


    ''' <summary>
    ''' Fails early unless the viewer is the Navisworks one and holds an IdMatch for the source
    ''' view, because items are looked up through that match.
    ''' </summary>
    Protected Overrides Sub OnExecute(node As SensDataNode, viewer As DalbeTraViewer, sourceView As SensDataView, targetView As SensEditDataView)
        If TypeOf viewer IsNot NavisworksDalbeTraViewer Then
            Throw New ArgumentException($"{TransferName} reports require a Navisworks viewer to run.")
        End If
        Dim NwVW = DirectCast(viewer, NavisworksDalbeTraViewer)
        Dim IDM = NwVW.GetIdMatch(sourceView)
        If IDM Is Nothing Then
            Throw New ArgumentNullException(NameOf(sourceView), $"No IdMatch found for Navisworks viewer on the view ""{sourceView.Name}"".")
        End If

        Dim nwDocument = Application.ActiveDocument
        Dim nwProgress As Progress = Nothing

        ' The selection is cleared before items are resolved through selections.
        nwDocument.CurrentSelection.Clear()

        ' Taken once so every item written in this run gets the same stamp text;
        ' SetModelItemProperties compares against it to tell a repeat hit within this run from
        ' data left by an earlier one.
        Dim TransferTimeStamp = Now
        Dim DataDate As Date = ConvertUtils.ToUtc(sourceView.RefreshDate, True)
        Try
            ClearCachedProperties()
            nwProgress = Application.BeginProgress($"DalbeTra: Transfering Data Source Properties")

            ' ReplaceAll first strips the category from every item in the model and gives that
            ' step 5% of the progress bar; a cancel inside Clean returns early and is turned into
            ' an exception here.
            If MergeMode = PropertiesMergeMode.ReplaceAll Then
                nwProgress.BeginSubOperation(0.05, "Cleaning transfer data")
                Clean(CategoryName, nwProgress)
                If nwProgress.IsCanceled Then
                    Throw New ArgumentException("User Cancelled.")
                End If
                nwProgress.EndSubOperation()
            End If

            Dim Records = sourceView.AllRecords
            Dim RecordCount = sourceView.RecordsCount

            Dim ProgressCount As Integer = 0

            ' The sync step gets the full remaining weight; the label lists the field names so the
            ' user sees what is written.
            nwProgress.BeginSubOperation(1, $"Syncing {RecordCount} database objects to direct 3D matches" &
                                                $"{If(TopLevelOnly, "", " and children")} for {FieldsToTransfer.Count} properties: {String.Join("; ", FieldsToTransfer.ToArray)}")
            For Each Record In Records

                If nwProgress.IsCanceled Then
                    Throw New ArgumentException("User Cancelled.")
                End If


                ' Each record is looked up alone, and the result is converted from the COM
                ' selection to a .NET collection; a record with no matches is still counted for
                ' progress.
                Dim nwModelItems As ModelItemCollection = ComApiBridge.ToModelItemCollection(ToInwOpSelection(NwVW.GetItems(IDM, New DataRow() {Record}, Nothing)))
                Dim Items As IEnumerable(Of ModelItem) = Nothing
                If nwModelItems.Count > 0 Then

                    ' With TopLevelOnly off, every descendant of a matched item also gets the tab,
                    ' so a parent and its child matched by two records both pass through the
                    ' repeat-hit logic.
                    If TopLevelOnly Then
                        Items = nwModelItems
                    Else
                        Items = nwModelItems.DescendantsAndSelf
                    End If

                    Dim ReportProperties As List(Of TransferProperty) = GetPropertiesToTransfer(Record, FieldsToTransfer, ThrowException)


                    SetModelItemProperties(Items, CategoryName, ReportProperties, MergeMode, DataDate, TransferTimeStamp)
                End If

                ProgressCount += 1
                ' Fraction done, capped at 1; for example, the 3rd of 10 records reports 0.3.
                nwProgress.Update(Math.Min(RecordCount, ProgressCount) / RecordCount)
            Next
            nwProgress.EndSubOperation()

            ' The Finally block ends progress again only if it is still open, which covers
            ' cancellation and exceptions thrown before this line.
            Application.EndProgress()
        Finally
            If nwProgress IsNot Nothing AndAlso nwProgress.IsDisposed = False Then
                Application.EndProgress()
            End If
        End Try
    End Sub


    ''' <summary>
    ''' p is ByRef: with no progress supplied, a progress is started here and handed back through p,
    ''' and the Finally block ends only a progress created here, never the caller's.
    ''' </summary>
    Public Sub Clean(Category As String, Optional ByRef p As Progress = Nothing)

        Dim HasExternalProgress As Boolean = p IsNot Nothing
        Try
            Application.ActiveDocument.CurrentSelection.Clear()
            'Do Cleaning. 
            If HasExternalProgress = False Then
                p = Application.BeginProgress()
            End If

            ' Searches every item and its descendants without pruning below a match, so nested
            ' items that carry the category are found as well as their parents.
            Dim SourceSearch As Search =
            New Search() With {
                .Locations = SearchLocations.DescendantsAndSelf,
                .PruneBelowMatch = False
            }
            SourceSearch.Selection.SelectAll()

            SourceSearch.SearchConditions.Add(
            Wild(SearchCondition.HasCategoryByDisplayName(Category)))

            Dim nwItems_Category As ModelItemCollection = SourceSearch.FindAll(Application.ActiveDocument, p IsNot Nothing)

            Dim ProgressCount As Integer = nwItems_Category.Count
            Dim ProgressStep As Integer = 1
            For Each item As ModelItem In nwItems_Category
                Dim RemovalCategory As PropertyCategory = item.PropertyCategories.FindCategoryByDisplayName(Category)
                ' The category is looked up again on each found item, and only items that really
                ' have it are removed and advance the progress.
                If RemovalCategory IsNot Nothing Then
                    RemoveCategoryByName(item, Category)
                    If p IsNot Nothing Then
                        If p.IsCanceled Then
                            Exit Sub
                        End If
                        ' Step over total; with 4 items the bar reports 0.25, 0.5, 0.75, 1.
                        p.Update(ProgressStep / ProgressCount)
                        ProgressStep += 1
                    End If
                End If
            Next
            ClearCachedProperties()

        Finally
            If Not HasExternalProgress AndAlso p IsNot Nothing AndAlso Not p.IsDisposed Then Application.EndProgress()
        End Try
    End Sub

    ''' <summary>
    ''' One field to write: its source column name and its value; GetIndexName adds "#n" to the name
    ''' only for group indexes above 1, so indexes 0 and 1 both give the plain name.
    ''' </summary>
    Private Class TransferProperty
        Public Const INDEX_PREFIX_CHAR As String = "#"
        Public Sub New(Name As String, Value As Object)
            Me.Name = Name
            Me.Value = Value
        End Sub
        Public Property Name As String
        Public Property Value As Object

        Public Function GetIndexName(index As Integer) As String
            If index > 1 Then
                Return $"{Name} {INDEX_PREFIX_CHAR}{index}"
            Else
                Return Name
            End If
        End Function
    End Class

    ''' <summary>
    ''' Builds the values in the order given: Decimal becomes Double and DBNull becomes an empty
    ''' string. A failed read, such as a missing column, either rethrows or is stored with the
    ''' exception message as its value.
    ''' </summary>
    Private Function GetPropertiesToTransfer(FromRow As DataRow, ReportProperties As IEnumerable(Of String), ThrowEx As Boolean) As List(Of TransferProperty)
        Dim Result As New List(Of TransferProperty)
        For Each PropertyName In ReportProperties
            Try
                Dim Value As Object = FromRow.Item(PropertyName)
                If TypeOf (Value) Is Decimal Then Value = CDbl(Value)
                If IsDBNull(Value) Then Value = ""
                Result.Add(New TransferProperty(PropertyName, Value))
            Catch ex As Exception
                If ThrowEx Then Throw ex
                Result.Add(New TransferProperty(PropertyName, ex.Message))
            End Try
        Next
        Return Result
    End Function

#Disable Warning CA1822
    ''' <summary>
    ''' Rebuilds the tab on each item from scratch in a fresh property vector and writes it with
    ''' SetUserDefined, so the result holds exactly what the branches below add to that vector.
    ''' </summary>
    Private Sub SetModelItemProperties(Items As IEnumerable(Of ModelItem), CategoryName As String, Properties As List(Of TransferProperty), Merge As PropertiesMergeMode, DataDate As Date, TransferTimeStamp As Date)
#Enable Warning CA1822
        Dim state As InwOpState10 = ComApiBridge.State
        Dim timestamp As String = TransferTimeStamp.ToString(DataTransferViewToProperties.PR_TIME_STAMP_FORMAT)
        For Each ModelItem As ModelItem In Items
            Dim cmItem As InwGUIPropertyNode2 = DirectCast(state.GetGUIPropertyNode(ComApiBridge.ToInwOaPath(ModelItem), True), InwGUIPropertyNode2)

            Dim newCOMCategory As InwOaPropertyVec = DirectCast(state.ObjectFactory(nwEObjectType.eObjectType_nwOaPropertyVec, Nothing, Nothing), InwOaPropertyVec)

            Dim oldCategory As PropertyCategory = ModelItem.PropertyCategories.FindCategoryByDisplayName(CategoryName)
            Dim oldTimeCategoryProp As DataProperty = ModelItem.PropertyCategories.FindPropertyByDisplayName(CategoryName, PR_TIME_STAMP)

            Dim oldCOMCategory As InwGUIAttribute2 = Nothing
            Dim oldCOMCategoryIndex As Integer = 0
            ' Counts user-defined tabs up to and including the matching one, giving its 1-based
            ' position; it stays 0 when the item has no such category, and SetUserDefined then
            ' adds a new tab instead of overwriting one.
            If oldCategory IsNot Nothing Then
                For Each COMcat As InwGUIAttribute2 In cmItem.GUIAttributes
                    If COMcat.UserDefined Then
                        oldCOMCategoryIndex += 1
                        If COMcat.ClassUserName = CategoryName Then
                            oldCOMCategory = COMcat
                            Exit For
                        End If
                    End If
                Next
            End If

            ' The item has no tab yet, so it gets the bookkeeping properties and the plain,
            ' unsuffixed group.
            If oldCategory Is Nothing Then
                Call SetPropertyTimestamp(newCOMCategory, timestamp)
                Call SetPropertyDataDate(newCOMCategory, DataDate)
                Call SetPropertyMatchCount(newCOMCategory, 1)
                Call SetPropertiesGroup(newCOMCategory, Properties)
            Else
                If oldTimeCategoryProp IsNot Nothing Then
                    ' The stamp matches this run, so an earlier record of the same run already
                    ' wrote here. For example, with Matches Count 1 the new index is 2 and this
                    ' record's fields are written as "Width #2".
                    If oldTimeCategoryProp.Value.ToDisplayString = timestamp Then
                        Dim transferidx As Integer = ModelItem.PropertyCategories.FindPropertyByDisplayName(CategoryName, PR_MATCH_COUNT).Value.ToInt32 + 1
                        Call SetPropertyTimestamp(newCOMCategory, timestamp)
                        Call SetPropertyDataDate(newCOMCategory, DataDate)
                        Call SetPropertyMatchCount(newCOMCategory, transferidx)
                        ' Merge overwrites properties whose name matches "name #n" and adds the
                        ' rest. The other modes copy the old properties unchanged and then append
                        ' the suffixed group.
                        If Merge = PropertiesMergeMode.Merge Then

                            Call MergeProperties(oldCOMCategory, newCOMCategory, Properties, transferidx)
                        Else
                            Call CopyProperties(oldCOMCategory, newCOMCategory)
                            Call AppendPropertiesGroup(newCOMCategory, Properties, transferidx)
                        End If
                    Else  'Old Category and new Transfer

                        ' The tab is from an earlier run, so the count restarts at 1. Merge keeps
                        ' old properties and overwrites those with the same plain names, and other
                        ' modes discard them.
                        Call SetPropertyTimestamp(newCOMCategory, timestamp)
                        Call SetPropertyDataDate(newCOMCategory, DataDate)
                        Call SetPropertyMatchCount(newCOMCategory, 1)
                        If Merge = PropertiesMergeMode.Merge Then
                            Call MergeProperties(oldCOMCategory, newCOMCategory, Properties, 1)
                        Else
                            Call SetPropertiesGroup(newCOMCategory, Properties)
                        End If

                    End If
                Else
                    ' A tab without a stamp is treated like one from an earlier run.
                    Call SetPropertyTimestamp(newCOMCategory, timestamp)
                    Call SetPropertyDataDate(newCOMCategory, DataDate)
                    Call SetPropertyMatchCount(newCOMCategory, 1)
                    If Merge = PropertiesMergeMode.Merge Then
                        Call MergeProperties(oldCOMCategory, newCOMCategory, Properties, 1)
                    Else
                        Call SetPropertiesGroup(newCOMCategory, Properties)
                    End If
                End If
            End If

            cmItem.SetUserDefined(oldCOMCategoryIndex, CategoryName, CategoryName, newCOMCategory)
        Next

    End Sub

    ''' <summary>
    ''' Copies every old property except the three bookkeeping ones, with no replacements.
    ''' </summary>
    Private Sub CopyProperties(oldCOMCategory As InwGUIAttribute2, newCOMCategory As InwOaPropertyVec)
        __CopyProperties(oldCOMCategory, newCOMCategory, Nothing, 0)
    End Sub

    Private Sub MergeProperties(oldCOMCategory As InwGUIAttribute2, newCOMCategory As InwOaPropertyVec, Replace As List(Of TransferProperty), groupIndex As Integer)
        __CopyProperties(oldCOMCategory, newCOMCategory, Replace, groupIndex)
    End Sub

    ''' <summary>
    ''' The three bookkeeping properties are skipped because the caller has already put fresh ones
    ''' into the new vector. Old properties keep their order and stored values unless replaced, and
    ''' replacement values go through FormattedValue.
    ''' </summary>
    Private Sub __CopyProperties(oldCOMCategory As InwGUIAttribute2, newCOMCategory As InwOaPropertyVec, Optional AddOrReplace As List(Of TransferProperty) = Nothing, Optional groupIndex As Integer = 0)
        Dim hasMergeProperties As Boolean = AddOrReplace.IsNullOrEmpty = False
        Dim MergeProperties As New List(Of TransferProperty)
        If hasMergeProperties Then MergeProperties.AddRange(AddOrReplace)
        For Each cmProp As InwOaProperty In oldCOMCategory.Properties
            If {PR_MATCH_COUNT, PR_DATA_DATE, PR_TIME_STAMP}.Contains(cmProp.name) Then
                Continue For
            End If

            Dim Replacement As TransferProperty = Nothing
            If hasMergeProperties Then
                ' Matching is by indexed name, so with groupIndex 2 the field "Width" replaces
                ' only an old property named "Width #2".
                Replacement = AddOrReplace.FirstOrDefault(Function(p) p.GetIndexName(groupIndex) = cmProp.name)
            End If
            Dim newValue As Object
            If Replacement IsNot Nothing Then
                ' Removed from the pending list so that only fields with no old counterpart are
                ' appended after the loop.
                MergeProperties.Remove(Replacement)
                newValue = FormattedValue(Replacement.Value)
            Else
                newValue = cmProp.value
            End If

            Dim newCMProp As InwOaProperty = DirectCast(ComApiBridge.State.ObjectFactory(nwEObjectType.eObjectType_nwOaProperty, Nothing, Nothing), InwOaProperty)
            newCMProp.name = cmProp.name
            newCMProp.UserName = cmProp.UserName
            newCMProp.value = newValue

            newCOMCategory.Properties.Add(newCMProp)
        Next

        For Each NewProp As TransferProperty In MergeProperties
            Dim newCMProp As InwOaProperty = DirectCast(ComApiBridge.State.ObjectFactory(nwEObjectType.eObjectType_nwOaProperty, Nothing, Nothing), InwOaProperty)

            Dim pName As String = NewProp.GetIndexName(groupIndex)
            newCMProp.name = pName
            newCMProp.UserName = pName
            newCMProp.value = FormattedValue(NewProp.Value)
            newCOMCategory.Properties.Add(newCMProp)
        Next
    End Sub

    Private Sub SetPropertiesGroup(newCOMCategory As InwOaPropertyVec, Properties As List(Of TransferProperty))
        __AddProperties(newCOMCategory, Properties, 0)
    End Sub
    Private Sub AppendPropertiesGroup(newCOMCategory As InwOaPropertyVec, Properties As List(Of TransferProperty), GroupIndex As Integer)
        __AddProperties(newCOMCategory, Properties, GroupIndex)
    End Sub
    ''' <summary>
    ''' Internal name and display name are both set to the indexed name, which is what later runs
    ''' match against.
    ''' </summary>
    Private Sub __AddProperties(newCOMCategory As InwOaPropertyVec, Properties As List(Of TransferProperty), GroupIndex As Integer)
        For Each NewProp As TransferProperty In Properties
            Dim newCMProp As InwOaProperty = DirectCast(ComApiBridge.State.ObjectFactory(nwEObjectType.eObjectType_nwOaProperty, Nothing, Nothing), InwOaProperty)

            Dim pName As String = NewProp.GetIndexName(GroupIndex)
            newCMProp.name = pName
            newCMProp.UserName = pName
            newCMProp.value = FormattedValue(NewProp.Value)
            newCOMCategory.Properties.Add(newCMProp)
        Next
    End Sub


    Private Sub SetPropertyTimestamp(newComCategory As InwOaPropertyVec, timestamp As String)
        Dim timeProp As InwOaProperty = DirectCast(ComApiBridge.State.ObjectFactory(nwEObjectType.eObjectType_nwOaProperty, Nothing, Nothing), InwOaProperty)
        timeProp.name = PR_TIME_STAMP
        timeProp.UserName = PR_TIME_STAMP
        timeProp.value = timestamp
        newComCategory.Properties.Add(timeProp)
    End Sub
    Private Sub SetPropertyDataDate(newComCategory As InwOaPropertyVec, datadate As Date)
        Dim dataDateProp As InwOaProperty = DirectCast(ComApiBridge.State.ObjectFactory(nwEObjectType.eObjectType_nwOaProperty, Nothing, Nothing), InwOaProperty)
        dataDateProp.name = PR_DATA_DATE
        dataDateProp.UserName = PR_DATA_DATE
        ' Stored as a Date value rather than text.
        dataDateProp.value = datadate
        newComCategory.Properties.Add(dataDateProp)
    End Sub
    Private Sub SetPropertyMatchCount(newComCategory As InwOaPropertyVec, count As Integer)
        Dim transferIndex As InwOaProperty = DirectCast(ComApiBridge.State.ObjectFactory(nwEObjectType.eObjectType_nwOaProperty, Nothing, Nothing), InwOaProperty)
        transferIndex.name = PR_MATCH_COUNT
        transferIndex.UserName = PR_MATCH_COUNT
        transferIndex.value = count

        newComCategory.Properties.Add(transferIndex)

    End Sub

    ''' <summary>
    ''' Only Date values change: text in DateTextFormat when DateAsText is on, otherwise converted
    ''' to UTC; values from old properties that are copied unchanged never come through here.
    ''' </summary>
    Private Function FormattedValue(value As Object) As Object
        If TypeOf value Is Date Then
            If DateAsText Then
                Return CDate(value).ToString(DateTextFormat)
            Else
                Return ConvertUtils.ToUtc(CDate(value), True)
            End If
        Else
            Return value
        End If
    End Function

    Public Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_TVP_ROOT
        End Get
    End Property

    ''' <summary>
    ''' Attributes hold the scalar settings, and the field list is written as one child element with
    ''' names joined by SPLIT_CHAR.
    ''' </summary>
    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As Xml.XmlElement
        Dim result As Xml.XmlElement = MyBase.GetXmlNamedElement(xmlDoc, rootName)

        result.SetAttribute(XML_TVP_CATEGORYNAME, CategoryName)
        result.SetAttribute(XML_TVP_MERGE_MODE, MergeMode.ToString)
        result.SetAttribute(XML_TVP_TOPLEVEL, TopLevelOnly.ToString)
        result.SetAttribute(XML_TVP_DATEASTEXT, DateAsText.ToString)
        result.SetAttribute(XML_TVP_DATETEXTFORMAT, DateTextFormat)

        result.AppendChild(xmlDoc.CreateElement(XML_TVP_FIELDS,
                                                String.Join(SPLIT_CHAR, FieldsToTransfer.ToArray)))
        Return result
    End Function

    Public Const XML_TVP_ROOT As String = "TransferToProperties"
    Public Const XML_TVP_FIELDS As String = "FieldsToTransfer"
    Public Const XML_TVP_MERGE_MODE As String = "MergeMode"
    ''' <summary>
    ''' Still recognised on load so older saved settings map to a MergeMode.
    ''' </summary>
    <Obsolete("After version 1.27.1 Use XML_TVP_MERGE_MODE instead.")>
    Public Const XML_TVP_CLEAN As String = "CleanPreviousTransfer"
    Public Const XML_TVP_TOPLEVEL As String = "TopLevelOnly"
    Public Const XML_TVP_CATEGORYNAME As String = "CategoryName"
    Public Const XML_TVP_DATEASTEXT As String = "DateAsText"
    Public Const XML_TVP_DATETEXTFORMAT As String = "DateTextFormat"

    Protected Overrides Sub LoadXmlElementData(Elt As Xml.XmlElement)
        ' Cleared before parsing so that reloading does not duplicate fields.
        FieldsToTransfer.Clear()
        MyBase.LoadXmlElementData(Elt)
        For Each child As Xml.XmlNode In Elt.ChildNodes
            Select Case child.Name
                Case XML_TVP_FIELDS
                    ' Blank and whitespace-only pieces are dropped, so "A;;B" loads as A and B.
                    Dim splt = Split(child.InnerText, SPLIT_CHAR)
                    If splt IsNot Nothing Then
                        For Each Item As String In splt
                            If String.IsNullOrWhiteSpace(Item) = False Then
                                FieldsToTransfer.Add(Item)
                            End If
                        Next
                    End If
            End Select
        Next
        For Each xmlAtt As Xml.XmlAttribute In Elt.Attributes
            Select Case xmlAtt.Name
                Case XML_TVP_MERGE_MODE
                    MergeMode = ConvertUtils.EnumFromString(Of PropertiesMergeMode)(xmlAtt.Value)
                ' Legacy flag: True maps to ReplaceAll and False to ReplaceMatch. If both this and
                ' MergeMode are present, whichever attribute comes later in the element wins.
                Case XML_TVP_CLEAN
                    If Boolean.Parse(xmlAtt.Value) Then
                        MergeMode = PropertiesMergeMode.ReplaceAll
                    Else
                        MergeMode = PropertiesMergeMode.ReplaceMatch
                    End If
                Case XML_TVP_TOPLEVEL
                    ' Boolean.Parse accepts only "True" or "False" (any case) and throws
                    ' otherwise, which stops the rest of the load.
                    TopLevelOnly = Boolean.Parse(xmlAtt.Value)

                Case XML_TVP_CATEGORYNAME
                    CategoryName = xmlAtt.Value

                Case XML_TVP_DATEASTEXT
                    DateAsText = Boolean.Parse(xmlAtt.Value)
                Case XML_TVP_DATETEXTFORMAT
                    DateTextFormat = xmlAtt.Value

                Case Else
                    Continue For
            End Select
        Next
    End Sub
End Class
