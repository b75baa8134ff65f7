' Copies a name and a URL from each row of a source data view onto the Navisworks model items
' matched to that row, as hyperlink or label URL overrides. OnExecute resolves each row's items
' through the viewer's ID match and can first wipe every link in the model through ClearLinks. For
' each item it builds a new override that can carry over the links already on it, drops
' duplicates, adds the new link and writes the whole set back through the COM state.
' GetAttachmentPoint stacks the links by their index. The settings are saved as attributes of an
' XML element and read back by LoadXmlElementData.
Imports System.ComponentModel
Imports System.Xml
Imports Autodesk.Navisworks.Api
Imports Autodesk.Navisworks.Api.ComApi
Imports Autodesk.Navisworks.Api.Interop.ComApi
Imports DalbeTra.Api
Imports DalbeTra.Api.Automation

<DataTransfer(DataTransferViewToHyperlinks.DISPLAY_NAME)>
Public Class DataTransferViewToHyperlinks
    Inherits DataTransferViewToViewer

    Public Const DISPLAY_NAME As String = "Transfer to Hyperlinks"

    Public Overrides ReadOnly Property DefaultName As String
        Get
            Return TypeDisplayName
        End Get
    End Property

    Private _NameColumn As String
    Private _UrlColumn As String
    ''' <summary>
    ''' By default, links are written as labels with no attachment point.
    ''' </summary>
    Private _AsHyperlinks As Boolean = False
    Private _ClearExistingLinks As Boolean = False
    Private _Attachment As LinkAttachment = LinkAttachment.None

    ''' <summary>
    ''' These are the category and property names that mark an item carrying URL data. OnExecute
    ''' uses them to detect existing links, and ClearLinks uses them to find items to wipe.
    ''' </summary>
    Private Const HYPERLINK_CAT_NAME As String = "LcOaExURLAttribute"
    Private Const HYPERLINK_PROP_NAME As String = "LcOaURLAttributeName"

    ''' <summary>
    ''' These attribute names are the saved format of the settings, so renaming them stops older
    ''' saved elements from loading those values.
    ''' </summary>
    Public Const XML_TVH_ROOT As String = "TransferToHyperlinks"
    Public Const XML_TVH_NAME_COLUMN As String = "NameColumn"
    Public Const XML_TVH_URL_COLUMN As String = "UrlColumn"
    Public Const XML_TVH_AS_HYPERLINKS As String = "AsHyperlinks"
    Public Const XML_TVH_CLEAR_EXISTING As String = "ClearExistingLinks"
    Public Const XML_TVH_ATTACHMENT As String = "Attachment"


    Public Shared ReadOnly TypeDisplayName As String = "Transfer to Hyperlinks"

    Public Sub New()
        TransferName = TypeDisplayName
    End Sub

    Sub New(SourceView As SensDataView)
        MyBase.New(SourceView)
        TransferName = TypeDisplayName
    End Sub

    Sub New(Elt As XmlElement)
        TransferName = TypeDisplayName
        LoadXmlElement(Elt)
    End Sub

    Public Property NameColumn As String
        Get
            Return _NameColumn
        End Get
        Set(value As String)
            SetProperty(_NameColumn, value, XML_TVH_NAME_COLUMN)
        End Set
    End Property

    Public Property UrlColumn As String
        Get
            Return _UrlColumn
        End Get
        Set(value As String)

            SetProperty(_UrlColumn, value, XML_TVH_URL_COLUMN)
        End Set
    End Property


    Public Property AsHyperlinks As Boolean
        Get
            Return _AsHyperlinks
        End Get
        Set(value As Boolean)
            SetProperty(_AsHyperlinks, value, XML_TVH_AS_HYPERLINKS)
        End Set
    End Property


    Public Property ClearExistingLinks As Boolean
        Get
            Return _ClearExistingLinks
        End Get
        Set(value As Boolean)
            SetProperty(_ClearExistingLinks, value, XML_TVH_CLEAR_EXISTING)
        End Set
    End Property

    Public Property Attachment As LinkAttachment
        Get
            Return _Attachment
        End Get
        Set(value As LinkAttachment)
            SetProperty(_Attachment, value, XML_TVH_ATTACHMENT)
        End Set
    End Property

    Public Overrides Function GetConfigurationControl(node As SensDataNode, viewer As DalbeTraViewer, view As SensDataView) As System.Windows.Forms.UserControl
        Return New ViewToHyperlinksControl(Me, view)
    End Function

    ''' <summary>
    ''' The description shows only the name column, the URL column and the clear flag, not the link
    ''' type or attachment mode.
    ''' </summary>
    Public Overrides Function GetDescription() As String
        Return TypeDisplayName &
            vbNewLine & "Name: " & NameColumn &
            vbNewLine & "Url: " & UrlColumn &
            vbNewLine & "Clear: " & ClearExistingLinks.ToString
    End Function

    Protected Overrides Sub OnExecute(
            node As SensDataNode,
            viewer As DalbeTraViewer,
            sourceView As SensDataView,
            targetView As SensEditDataView
        )

        ' The transfer writes through the Navisworks COM state, so any other viewer is rejected
        ' before anything changes.
        If Not TypeOf viewer Is NavisworksDalbeTraViewer Then Throw New ArgumentException(TransferName & " reports require a Navisworks viewer to run.")

        Dim navisworksViewer As NavisworksDalbeTraViewer = viewer

        ' The ID match is what maps rows to model items, so without it nothing can be resolved,
        ' and the call fails before any link is touched.
        Dim idMatch As IDMatch = navisworksViewer.GetIdMatch(sourceView)
        If idMatch Is Nothing Then Throw New ArgumentNullException(NameOf(sourceView), "No IdMatch found for Navisworks viewer on the view '" & sourceView.Name & "'.")

        Dim nwDoc As Document = Application.ActiveDocument
        Dim progress As Progress = Nothing

        nwDoc.CurrentSelection.Clear()

        Dim now As Date = Microsoft.VisualBasic.Now()
        ' This is the spacing between stacked attachment points. Relative mode uses it as it is,
        ' while absolute mode converts it from meters to model units.
        Dim littleMargin As Double = 0.1
        Dim refreshDate As Date = ConvertUtils.ToUtc(sourceView.RefreshDate, True)

        Try

            progress = Application.BeginProgress("DalbeTra: Transfering Data Source Hyperlinks")


            ' When clearing is on, it takes the first 5% of the progress bar.
            If ClearExistingLinks Then

                progress.BeginSubOperation(0.05, "Cleaning existing links")
                ClearLinks(progress)
                If progress.IsCanceled Then Throw New WarningException("User cancelled.")
                progress.EndSubOperation()

            End If

            ' This holds the tree paths of items already written in this run. When
            ' ClearExistingLinks is on, existing links are read back only for these items, so an
            ' item matched by several rows keeps the links from earlier rows instead of only the
            ' last one.
            Dim syncItems As New HashSet(Of String)

            Dim rows As IEnumerable(Of DataRow)
            Dim count As Integer
            rows = sourceView.AllRecords()
            count = sourceView.RecordsCount
            Dim cur As Integer = 0

            progress.BeginSubOperation(1, $"Syncing {count} rows...")

            Dim state As InwOpState10 = ComApiBridge.State
            For Each row As DataRow In rows

                If progress.IsCanceled Then Throw New WarningException("User cancelled.")

                ' One row can match several items, and each of them gets its own override.
                For Each itemInwPath In navisworksViewer.GetItems(idMatch, {row}, Nothing)

                    Dim itemId As String = Utilities.TreePath(itemInwPath)
                    Dim item As ModelItem = ComApiBridge.ToModelItem(itemInwPath)
                    ' The override replaces the item's whole link set when it is applied, so old
                    ' links survive only if they are copied into it below.
                    Dim linkOverride As InwURLOverride = state.ObjectFactory(nwEObjectType.eObjectType_nwURLOverride)
                    ' A null cell gives Nothing for the name or URL. A column name missing from
                    ' the row throws before any item is written.
                    Dim newLink As InwURL2 = CreateLink(state, row(NameColumn)?.ToString, row(UrlColumn)?.ToString, AsHyperlinks)
                    Try

                        If Not ClearExistingLinks OrElse syncItems.Contains(itemId) Then

                            ' Only items that already carry URL data are read, which skips a COM
                            ' lookup for items with no links.
                            If item.PropertyCategories.FindPropertyByName(HYPERLINK_CAT_NAME, HYPERLINK_PROP_NAME) IsNot Nothing Then

                                Dim links = state.GetOverrideURL(itemInwPath, True)

                                For Each link As InwURL2 In links.URLs()

                                    ' Each existing link is rebuilt with its category kept. A
                                    ' category named "Hyperlink" stays a hyperlink, and anything
                                    ' else becomes a label.
                                    Dim updatedLink = CreateLink(state, link.name, link.URL, link.CategoryUserName = "Hyperlink")

                                    ' Existing links get an attachment point unless they are a
                                    ' single link identical to the new one. The index is the
                                    ' number of links already collected, so for example the third
                                    ' link gets index 2.
                                    If Attachment <> LinkAttachment.None AndAlso (links.URLs.Count > 1 OrElse
                                            Not IsSameLink(links.URLs.Last(), newLink)) Then
                                        updatedLink.AttachmentPoints.Add(GetAttachmentPoint(state, item, Attachment, littleMargin, linkOverride.URLs.Count))
                                    End If

                                    AddUniqueLink(linkOverride, updatedLink)

                                Next

                            End If
                        End If

                    Catch ex As Exception
                        ' If reading the existing links fails, that item's old links are lost. The
                        ' item still gets the new link below, and the run goes on.
                        Log($"Error with item {item.DisplayName}): {ex.Message}", LogMessageLevel.Warning)
                    End Try

                    ' The new link gets an attachment point only when other links come before it,
                    ' and it sits after them in the stack.
                    If Attachment <> LinkAttachment.None AndAlso linkOverride.URLs.Count > 0 Then newLink.AttachmentPoints.Add(GetAttachmentPoint(state, item, Attachment, littleMargin, linkOverride.URLs.Count))

                    AddUniqueLink(linkOverride, newLink)

                    ' This replaces every link on the item with the collected set.
                    state.SetOverrideURL(Utilities.ToInwOpSelection(item), linkOverride)
                    If Not syncItems.Contains(itemId) Then syncItems.Add(itemId)

                Next

                cur += 1
                ' Math.Min keeps the fraction at or below 1.
                progress.Update(Math.Min(count, cur) / count)

            Next
            progress.EndSubOperation()

            Application.EndProgress()

        Finally

            ' This ends the progress on the error path, which includes a user cancel thrown as
            ' WarningException.
            If progress IsNot Nothing AndAlso Not progress.IsDisposed Then Application.EndProgress()

        End Try

    End Sub


    ''' <summary>
    ''' The category is set by both a display name and an internal name. IsSameLink compares only
    ''' the display name, so a hyperlink and a label with the same name and URL count as different
    ''' links.
    ''' </summary>
    Private Function CreateLink(State As InwOpState10, Name As String, Url As String, Hyperlink As Boolean) As InwURL2
        Dim link As InwURL2 = State.ObjectFactory(nwEObjectType.eObjectType_nwURL)

        link.name = Name
        link.URL = Url

        If Hyperlink Then
            link.SetCategory("Hyperlink", "LcOaURLCategoryHyperlink")
        Else
            link.SetCategory("Label", "LcOaURLCategoryTag")
        End If
        Return link
    End Function

    ''' <summary>
    ''' This is a linear scan over the override. Skipping a link that matches on name, URL and
    ''' category means that rerunning with ClearExistingLinks off does not double the links.
    ''' </summary>
    Private Sub AddUniqueLink(Links As InwURLOverride, Link As InwURL2)
        If (From u As InwURL2 In Links.URLs() Where IsSameLink(u, Link) Select u).FirstOrDefault() Is Nothing Then
            Links.URLs.Add(Link)
        End If
    End Sub

    ''' <summary>
    ''' In Relative mode, the point sits below the item's own origin at -(Index*Spacing), so with a
    ''' spacing of 0.1 index 2 gives z = -0.2. Otherwise the point is the centre of the bounding box
    ''' minus the parent model's translation, raised by Index*Spacing/scaleFactor. For a model in
    ''' millimetres the factor is 0.001, so index 2 with a spacing of 0.1 lifts the point 200 units,
    ''' which is 0.2 m.
    ''' </summary>
    Private Function GetAttachmentPoint(State As InwOpState10, Item As ModelItem, Attachment As LinkAttachment, Spacing As Double, Index As Integer) As InwLPos3f
        Dim attachmentPoint As InwLPos3f = State.ObjectFactory(nwEObjectType.eObjectType_nwLPos3f)
        If Attachment = LinkAttachment.Relative Then
            attachmentPoint.data1 = 0
            attachmentPoint.data2 = 0
            attachmentPoint.data3 = -(Index * Spacing)
        Else
            Dim col As New ModelItemCollection()
            col.Add(Item)
            Dim center As Point3D = col.BoundingBox(True).Center
            Dim scaleFactor As Double = UnitConversion.ScaleFactor(Utilities.ParentModel(Item).Units, Units.Meters)
            Dim modelTransform = Utilities.ParentModel(Item).Transform
            attachmentPoint.data1 = center.X - modelTransform.Translation.X
            attachmentPoint.data2 = center.Y - modelTransform.Translation.Y
            attachmentPoint.data3 = center.Z - modelTransform.Translation.Z + Index * Spacing / scaleFactor
        End If

        Return attachmentPoint
    End Function

    ''' <summary>
    ''' Attachment points are not compared, so links that differ only in position count as the same
    ''' link.
    ''' </summary>
    Private Function IsSameLink(link1 As InwURL2, link2 As InwURL2) As Boolean

        Return (link1.name = link2.name AndAlso
                link1.URL = link2.URL AndAlso
                link1.CategoryUserName = link2.CategoryUserName)

    End Function

    ''' <summary>
    ''' When a caller passes a progress, this runs inside it and leaves it open. Otherwise it opens
    ''' and closes its own progress. Each matched item gets an empty override, which removes all of
    ''' its links.
    ''' </summary>
    Public Sub ClearLinks(Optional ByRef p As Progress = Nothing)

        Dim inline As Boolean = p IsNot Nothing

        Try

            Application.ActiveDocument.CurrentSelection.Clear()

            If Not inline Then p = Application.BeginProgress("Clearing Links", "Removing all links...")

            Dim search As Search = New Search() With
            {
                .Locations = SearchLocations.DescendantsAndSelf,
                .PruneBelowMatch = False
            }

            search.Selection.SelectAll()
            search.SearchConditions.Add(SearchCondition.HasPropertyByName(HYPERLINK_CAT_NAME, HYPERLINK_PROP_NAME))
            Dim results As ModelItemCollection = search.FindAll(Application.ActiveDocument, p IsNot Nothing)

            Dim state As InwOpState10 = ComApiBridge.State

            ' Counting starts at 1, so the progress reaches exactly 1 on the last item.
            Dim count As Integer = 1
            Dim total As Integer = results.Count

            For Each item As ModelItem In results

                If p.IsCanceled Then Throw New WarningException("User cancelled.")

                Dim linkOverride As InwURLOverride = state.ObjectFactory(nwEObjectType.eObjectType_nwURLOverride)
                state.SetOverrideURL(Utilities.ToInwOpSelection(item), linkOverride)

                p.Update(count / total)
                count += 1

            Next

        Finally

            If Not inline AndAlso p IsNot Nothing AndAlso Not p.IsDisposed Then Application.EndProgress()

        End Try

    End Sub

    Public Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_TVH_ROOT
        End Get
    End Property

    ''' <summary>
    ''' Booleans are written as "True" or "False" and the attachment as its enum name, which matches
    ''' what LoadXmlElementData parses back.
    ''' </summary>
    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement

        Dim elt = MyBase.GetXmlNamedElement(xmlDoc, rootName)
        elt.SetAttribute(XML_TVH_NAME_COLUMN, NameColumn)
        elt.SetAttribute(XML_TVH_URL_COLUMN, UrlColumn)
        elt.SetAttribute(XML_TVH_AS_HYPERLINKS, AsHyperlinks.ToString)
        elt.SetAttribute(XML_TVH_CLEAR_EXISTING, ClearExistingLinks.ToString)
        elt.SetAttribute(XML_TVH_ATTACHMENT, Attachment.ToString)

        Return elt
    End Function

    Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)

        MyBase.LoadXmlElementData(Elt)

        ' Unknown attributes are ignored, and missing ones leave the current values. Boolean.Parse
        ' throws on text that is not a boolean.
        For Each att As XmlAttribute In Elt.Attributes
            Select Case att.Name
                Case XML_TVH_NAME_COLUMN
                    NameColumn = att.Value
                Case XML_TVH_URL_COLUMN
                    UrlColumn = att.Value
                Case XML_TVH_AS_HYPERLINKS
                    AsHyperlinks = Boolean.Parse(att.Value)
                Case XML_TVH_CLEAR_EXISTING
                    ClearExistingLinks = Boolean.Parse(att.Value)
                Case XML_TVH_ATTACHMENT
                    Attachment = ConvertUtils.EnumFromString(Of LinkAttachment)(att.Value)
            End Select
        Next
    End Sub

End Class
