' Builds a tree of Navisworks selection sets from the rows of a data view and inserts it into the
' active document. OnExecute checks the viewer, picks rows through GetExportRows, maps each row to
' model items and passes them to AddRowItems. AddRowItems files each row's set under nested
' folders, one level per grouping field, and merges rows that produce the same set name. The whole
' tree is built in memory under one root folder and is added to the document only after every row
' is processed. GetXmlNamedElement and LoadXmlElementData save and load the settings as XML.
Imports System.Xml
Imports System.Windows.Forms
Imports DalbeTra.Api
Imports Autodesk.Navisworks.Api
Imports Autodesk.Navisworks.Api.Interop.ComApi
Imports System.ComponentModel
Imports Autodesk.Navisworks.Api.ComApi

<DataTransfer("Transfer to Sets")>
Public Class DataTransferViewToSets
    Inherits DalbeTra.Api.DataTransferViewToViewer
    Public Const DISPLAY_NAME As String = "Transfer to Sets"
    Public Shared ReadOnly TypeDisplayName As String = DISPLAY_NAME

    Public Sub New()
        TransferName = TypeDisplayName
    End Sub
    Public Sub New(SourceView As DalbeTra.Api.SensDataView)
        MyBase.New(SourceView)
        TransferName = TypeDisplayName
    End Sub
    ''' <summary>
    ''' Me.New() runs first so TransferName is set before the saved settings are applied.
    ''' </summary>
    Public Sub New(Elt As Xml.XmlElement)
        Me.New()
        LoadXmlElement(Elt)
    End Sub

    Public Overrides ReadOnly Property DefaultName As String
        Get
            Return TypeDisplayName
        End Get
    End Property

    ''' <summary>
    ''' Name of the top folder that holds every generated folder and set.
    ''' </summary>
    Dim _RootFolderName As String = "DalbeTra"
    Public Property RootFolderName() As String
        Get
            Return _RootFolderName
        End Get
        Set(ByVal Value As String)
            SetProperty(_RootFolderName, Value, XML_TVS_ROOT_FOLDER_NAME)
        End Set
    End Property

    ''' <summary>
    ''' The order of the list is the folder nesting order: the first field gives the top-level
    ''' folders under the root and the last gives the innermost ones.
    ''' </summary>
    Property GroupingFields As BindingList(Of SetGroupingField) = New BindingList(Of SetGroupingField)


    Dim _NamingField As String
    Public Property NamingField() As String
        Get
            Return _NamingField
        End Get
        Set(ByVal Value As String)
            SetProperty(_NamingField, Value, XML_TVS_NAMING_FIELD)
        End Set
    End Property

    Dim _NamePrefix As String
    Public Property NamePrefix() As String
        Get
            Return _NamePrefix
        End Get
        Set(ByVal Value As String)
            SetProperty(_NamePrefix, Value)
        End Set
    End Property

    Dim _NameSuffix As String
    Public Property NameSuffix() As String
        Get
            Return _NameSuffix
        End Get
        Set(ByVal Value As String)
            SetProperty(_NameSuffix, Value)
        End Set
    End Property


    ''' <summary>
    ''' When true, a row filter set on the source view limits which rows become sets.
    ''' </summary>
    Dim _HonorRowFilters As Boolean = True
    Public Property HonorRowFilters() As Boolean
        Get
            Return _HonorRowFilters
        End Get
        Set(ByVal Value As Boolean)
            SetProperty(_HonorRowFilters, Value)
        End Set
    End Property

    Public Overrides Function GetConfigurationControl(node As DalbeTra.Api.SensDataNode, viewer As DalbeTraViewer, view As SensDataView) As UserControl
        Return New ViewToSetsControl(Me, view)
    End Function

    Public Overrides Function GetDescription() As String
        Return TypeDisplayName & vbCrLf &
            $"Root: {RootFolderName}{vbCrLf}" &
            $"Naming: {NamePrefix}{NamingField}{NameSuffix}{vbCrLf}" &
            $"Grouping: {GroupingFields.Select(Function(g) g.NamingField).ToDescriptionString(3, False)}"
    End Function

    ''' <summary>
    ''' The tree is built in memory under a FolderItem and then copied into SelectionSets in one
    ''' call. If the user cancels or a row fails, nothing reaches the document, and the Finally
    ''' block still closes the progress meter.
    ''' </summary>
    Protected Overrides Sub OnExecute(node As SensDataNode, viewer As DalbeTraViewer, sourceView As SensDataView, targetView As SensEditDataView)
        If TypeOf viewer IsNot NavisworksDalbeTraViewer Then
            Throw New ArgumentException($"{TransferName} reports require a Navisworks viewer to run.")
        End If

        Dim dalbeTraViewer = DirectCast(viewer, NavisworksDalbeTraViewer)
        ' The id match links the view's rows to model items and is needed by GetItems below, so a
        ' view without one cannot run.
        Dim m = dalbeTraViewer.GetIdMatch(sourceView)
        If m Is Nothing Then
            Throw New ArgumentNullException(NameOf(sourceView), "No IdMatch found for Navisworks viewer on the view """ & sourceView.Name & """.")
        End If

        Dim currentDocument = Autodesk.Navisworks.Api.Application.ActiveDocument

        Dim progressMeter As Progress = Nothing
        currentDocument.CurrentSelection.Clear()
        Try
            progressMeter = Autodesk.Navisworks.Api.Application.BeginProgress("DalbeTra: Building Sets Tree")
            Dim exportRows = GetExportRows(sourceView)

            ' The divisor is the view's full record count, even when filtered rows are used. With
            ' 200 records, the 50th row reports 0.25. Math.Min keeps the fraction from going past
            ' 1.
            Dim totalRows = sourceView.RecordsCount
            Dim rowsDone = 0

            Dim operationName = $"Syncing {totalRows} objects to sets root {RootFolderName}," &
                $" naming as '{NamePrefix}{NamingField}{NameSuffix}'"

            If Not GroupingFields.IsNullOrEmpty Then
                operationName &= ", grouping by '" & GroupingFields.Select(Function(g) g.NamingField).ToDescriptionString(3, False) & "')"
            End If
            progressMeter.BeginSubOperation(1, operationName)

            '' build a temporary structure of sets. This will then be dumped to the document tree
            Dim root = New FolderItem With {.DisplayName = RootFolderName}
            For Each row In exportRows
                ' Cancelling is turned into an exception so the loop stops and the partly built
                ' tree is dropped.
                If progressMeter.IsCanceled Then
                    Throw New ArgumentException("User Cancelled.")
                End If

                ' Only the current row is passed, so each set holds exactly the model items
                ' matched to that row.
                Dim its = dalbeTraViewer.GetItems(m, {row}, Nothing)
                Dim items = ComApiBridge.ToModelItemCollection(Utilities.ToInwOpSelection(its))
                ' Rows that match no model items produce no set and no grouping folders.
                If items.Count > 0 Then
                    AddRowItems(root, row, GroupingFields, NamingField, NamePrefix, NameSuffix, items)
                End If
                rowsDone += 1
                progressMeter.Update(Math.Min(totalRows, rowsDone) / totalRows)
            Next

            '' should have a full tree of Folder items, so just insert
            Autodesk.Navisworks.Api.Application.ActiveDocument.SelectionSets.AddCopy(root)
            progressMeter.EndSubOperation()
            Autodesk.Navisworks.Api.Application.EndProgress()

        Finally
            If progressMeter IsNot Nothing AndAlso Not progressMeter.IsDisposed Then
                Autodesk.Navisworks.Api.Application.EndProgress()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' The set's path and name come from the row values. With grouping fields Level and Zone, a row
    ''' with Level "L1", Zone "Z2" and naming value "P-101", and prefix "Pipe ", lands at
    ''' root/L1/Z2/"Pipe P-101".
    ''' </summary>
    Private Sub AddRowItems(root As FolderItem, row As DataRow, groupingFields As IEnumerable(Of SetGroupingField), namingField As String, namePrefix As String, nameSuffix As String, items As ModelItemCollection)
        Dim relFolder = root
        If Not groupingFields.IsNullOrEmpty Then
            For Each gf In groupingFields
                Dim groupName = ConvertUtils.ToStringNullBlank(row(gf.NamingField), False)

                ' Folders are matched by display name, so later rows with the same group value
                ' reuse the folder made by the first row.
                Dim groupFolder = DirectCast(relFolder.Children.FirstOrDefault(Function(g) g.DisplayName = groupName), FolderItem)
                If groupFolder Is Nothing Then
                    groupFolder = New Autodesk.Navisworks.Api.FolderItem With {.DisplayName = groupName}
                    relFolder.Children.Add(groupFolder)
                End If
                relFolder = groupFolder
            Next
        End If

        '' ready to generate the set.
        '' or items to existing set of same name
        Dim setName = $"{namePrefix}{ConvertUtils.ToStringNullBlank(row(namingField), False)}{nameSuffix}"
        ' The set lookup only searches the current group folder, so the same name under different
        ' groups gives separate sets.
        Dim relSet = relFolder.Children.FirstOrDefault(Function(g) g.DisplayName = setName)

        ' An existing set is replaced, not edited: its explicit items are added to this row's
        ' items, the old set is removed, and a new set is built from the combined collection. Two
        ' rows named "A" in one folder therefore become one set "A".
        If Not relSet Is Nothing Then
            items.AddRange(DirectCast(relSet, SelectionSet).ExplicitModelItems)
            relFolder.Children.Remove(relSet)
        End If

        Dim selectionSet As New SelectionSet(items)
        selectionSet.DisplayName = setName
        relFolder.Children.Add(selectionSet)
    End Sub

    ''' <summary>
    ''' Filtered records are used only when HonorRowFilters is on and the base view actually has a
    ''' row filter; otherwise every record is exported.
    ''' </summary>
    Private Function GetExportRows(SourceView As SensDataView) As IEnumerable(Of DataRow)
        If HonorRowFilters AndAlso Not String.IsNullOrEmpty(SourceView.BaseView.RowFilter) Then
            Return SourceView.FilteredRecords
        End If
        Return SourceView.AllRecords
    End Function

    Public Const XML_TVS_ROOT As String = "TransferToSets"

    Const XML_TVS_ROOT_FOLDER_NAME As String = "RootFolderName"
    Const XML_TVS_NAMING_FIELD As String = "NamingField"

    '' grouping fields
    Const XML_TVS_GROUPING_FIELDS As String = "GroupingFields"
    Const XML_TVS_GROUPING_FIELD As String = "SetGroupingField"

    Public Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_TVS_ROOT
        End Get
    End Property
    ''' <summary>
    ''' Stores the root folder name and naming field as attributes on the base element, and the
    ''' grouping fields in a child element.
    ''' </summary>
    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
        Dim rootElt = MyBase.GetXmlNamedElement(xmlDoc, rootName)
        rootElt.SetAttribute(XML_TVS_ROOT_FOLDER_NAME, RootFolderName)
        rootElt.SetAttribute(XML_TVS_NAMING_FIELD, NamingField)

        Dim groupingElt = xmlDoc.CreateElement(XML_TVS_GROUPING_FIELDS)
        For Each gf In GroupingFields
            groupingElt.AppendChild(xmlDoc.CreateElement(XML_TVS_NAMING_FIELD, gf.NamingField))
        Next
        rootElt.AppendChild(groupingElt)
        Return rootElt
    End Function

    ''' <summary>
    ''' GroupingFields is cleared before loading so that loading settings again does not add
    ''' duplicate grouping fields.
    ''' </summary>
    Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)
        GroupingFields.Clear()
        MyBase.LoadXmlElementData(Elt)
        For Each subElt As XmlNode In Elt.ChildNodes
            Select Case subElt.Name
                Case XML_TVS_GROUPING_FIELDS
                    ' Each child of the grouping element becomes one grouping field, built from
                    ' its inner text, in document order.
                    For Each groupingElt As XmlNode In subElt.ChildNodes
                        GroupingFields.Add(New SetGroupingField(groupingElt.InnerText))
                    Next
                Case Else
            End Select
        Next

        ' Attributes go through the property setters, so each loaded value is handled like a user
        ' edit. Unknown attributes are ignored.
        For Each attr As XmlAttribute In Elt.Attributes
            Select Case attr.Name
                Case XML_TVS_ROOT_FOLDER_NAME
                    RootFolderName = attr.Value
                Case XML_TVS_NAMING_FIELD
                    NamingField = attr.Value
                Case Else
            End Select
        Next
    End Sub
End Class

''' <summary>
''' One level of set grouping, named by the data column whose value names the folders at that level.
''' </summary>
Public Class SetGroupingField
    ''' <summary>
    ''' A parameterless constructor lets BindingList(Of T).AddNew create blank entries.
    ''' </summary>
    Sub New()
    End Sub
    Sub New(Field As String)
        NamingField = Field
    End Sub

    Property NamingField As String
End Class
