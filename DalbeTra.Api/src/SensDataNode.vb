Imports System.ComponentModel
Imports System.Drawing
Imports System.Xml

Namespace DalbeTra.Api
''' <summary>
''' The tree of a project: its sources (with their views), boards, relations between views,
''' transfers between views, images, hidden folders and working calendar. Views of other project
''' files are reached through references to those files (ProjectXRef), opened on demand.
''' </summary>
Public Class SensDataNode
    Inherits XmlSerializable
    Implements IDisposable

#Region "Construction"
    ''' <summary>
    ''' Each list and the calendar is given this node as owner. Because _DataSources and _Boards are
    ''' WithEvents fields, assigning them here hooks the Handles methods that re-raise their
    ''' ListChanged events.
    ''' </summary>
    Public Sub New(parent As SensDispatcher)
        _Parent = parent
        _DataSources = New SensDataSourcesList(Me)
        _Boards = New SensBoardsList(Me)
        _WorkCalendar = New WorkingCalendar(Me)
    End Sub

    Private ReadOnly _Parent As SensDispatcher
    ''' <summary>The project that holds the tree.</summary>
    Public ReadOnly Property Parent As SensDispatcher
        Get
            Return _Parent
        End Get
    End Property
#End Region

#Region "Sources and views"
    Private WithEvents _DataSources As SensDataSourcesList
    Public ReadOnly Property DataSources As SensDataSourcesList
        Get
            Return _DataSources
        End Get
    End Property

    Public Event SourcesListChanged(sender As Object, e As ListChangedEventArgs)
    Private Sub DataSources_ListChanged(sender As Object, e As ListChangedEventArgs) Handles _DataSources.ListChanged
        ' The event is re-raised with the node as sender, so a listener needs only the node to
        ' follow changes to the source list.
        RaiseEvent SourcesListChanged(Me, e)
    End Sub

    Public Function HasSource() As Boolean
        Return DataSources.Count > 0
    End Function

    ''' <summary>Whether a source of the project, or of an open reference when includeXRef, has a view.</summary>
    Public Function HasView(includeXRef As Boolean) As Boolean
        Return GetViews(includeXRef).Count > 0
    End Function

    ''' <summary>The views of the project; with includeXRef, also those of the referenced projects already open.</summary>
    Public Function GetViews(includeXRef As Boolean) As List(Of SensDataView)
        ' Views come source by source in list order, then those of each reference in dictionary
        ' order. A reference enters _XRefs only through GetXRef, so includeXRef opens nothing new,
        ' and a reference failing IsValid(False) is skipped.
        Dim views = DataSources.SelectMany(Function(s) s.DataViews).ToList
        If includeXRef Then
            For Each x In _XRefs.Values.Where(Function(r) r.IsValid(False))
                views.AddRange(x.GetViews())
            Next
        End If
        Return views
    End Function

    ''' <summary>The views of the project file at externalProjectPath, or of this project when it is blank.</summary>
    Public Function GetViews(externalProjectPath As String) As List(Of SensDataView)
        ' Nothing and the empty string both mean this project. Any other path goes through
        ' GetXRef, which creates and keeps a reference the first time.
        If String.IsNullOrEmpty(externalProjectPath) Then Return GetViews(False)
        Return GetXRef(externalProjectPath).GetViews()
    End Function

    Public Function GetView(viewId As Guid, includeXRef As Boolean) As SensDataView
        ' Guid.Empty returns Nothing without building the view list. When two views share an id,
        ' FirstOrDefault gives the first in the order GetViews lists them.
        If viewId = Guid.Empty Then Return Nothing
        Return GetViews(includeXRef).FirstOrDefault(Function(v) v.ViewId = viewId)
    End Function

    ''' <summary>A view of the project file at externalProjectPath, or of this project when it is blank.</summary>
    Public Function GetView(viewId As Guid, externalProjectPath As String) As SensDataView
        If String.IsNullOrEmpty(externalProjectPath) Then Return GetView(viewId, False)
        Return GetXRef(externalProjectPath).GetView(viewId)
    End Function

    ''' <summary>
    ''' Keys compare case-insensitively with the invariant culture, so "Data\Sales.proj" and
    ''' "data\SALES.proj" share one reference. Paths are not otherwise normalised, so a relative and
    ''' an absolute form of one file make two entries.
    ''' </summary>
    Private ReadOnly _XRefs As New Dictionary(Of String, ProjectXRef)(StringComparer.InvariantCultureIgnoreCase)
    ''' <summary>The reference to another project file, kept once opened.</summary>
    Public Function GetXRef(filePath As String) As ProjectXRef
        Dim x As ProjectXRef = Nothing
        ' A path seen for the first time creates the reference and caches it. Every later call for
        ' that path, in any casing, returns the same instance.
        If Not _XRefs.TryGetValue(filePath, x) Then
            x = New ProjectXRef(Parent, filePath)
            _XRefs.Add(filePath, x)
        End If
        Return x
    End Function
#End Region

#Region "Boards, relations and transfers"
    Private WithEvents _Boards As SensBoardsList
    Public ReadOnly Property Boards As SensBoardsList
        Get
            Return _Boards
        End Get
    End Property

    Public Event BoardsListChanged(sender As Object, e As ListChangedEventArgs)
    Private Sub Boards_ListChanged(sender As Object, e As ListChangedEventArgs) Handles _Boards.ListChanged
        RaiseEvent BoardsListChanged(Me, e)
    End Sub

    Public ReadOnly Property Relations As New RelationsList

    ''' <summary>Whether the open referenced projects hold relations of their own.</summary>
    Public Function HasXRefRelations() As Boolean
        ' Only references that pass IsValid(False) are asked for their relation ids, so an invalid
        ' one counts as having none.
        Return _XRefs.Values.Any(Function(x) x.IsValid(False) AndAlso x.GetRelationsIds().Count > 0)
    End Function

    Public ReadOnly Property CrossViewTransfers As New BindingList(Of DataTransferViewToView)

    Private ReadOnly _WorkCalendar As WorkingCalendar
    Public ReadOnly Property WorkCalendar As WorkingCalendar
        Get
            Return _WorkCalendar
        End Get
    End Property
#End Region

#Region "Images and branding"
    ''' <summary>
    ''' WithEvents ties the list to Images_ListChanged, so any add, remove or reset raises
    ''' BrandingChanged, even when the image concerned is used by neither branding id.
    ''' </summary>
    Private WithEvents _Images As New BindingList(Of SensImage)
    ''' <summary>The images of the project, used by boards and for branding.</summary>
    Public ReadOnly Property Images As BindingList(Of SensImage)
        Get
            Return _Images
        End Get
    End Property

    Public Event BrandingChanged(sender As Object, e As EventArgs)
    Private Sub Images_ListChanged(sender As Object, e As ListChangedEventArgs) Handles _Images.ListChanged
        RaiseEvent BrandingChanged(Me, EventArgs.Empty)
    End Sub

    Private _BrandingAppImageId As Guid
    ''' <summary>The image of Images shown as the application icon for this project.</summary>
    Public Property BrandingAppImageId As Guid
        Get
            Return _BrandingAppImageId
        End Get
        Set(value As Guid)
            ' BrandingChanged is raised only when SetProperty returns True. LoadXmlElementData
            ' writes the field directly and so raises nothing.
            If SetProperty(_BrandingAppImageId, value, XML_SDN_BRANDING_APP) Then RaiseEvent BrandingChanged(Me, EventArgs.Empty)
        End Set
    End Property

    Private _BrandingFooterImageId As Guid
    ''' <summary>The image of Images shown in the footer of the window for this project.</summary>
    Public Property BrandingFooterImageId As Guid
        Get
            Return _BrandingFooterImageId
        End Get
        Set(value As Guid)
            If SetProperty(_BrandingFooterImageId, value, XML_SDN_BRANDING_FOOTER) Then RaiseEvent BrandingChanged(Me, EventArgs.Empty)
        End Set
    End Property

    Private Function GetImage(imageId As Guid) As Image
        If imageId = Guid.Empty Then Return Nothing
        ' Guid.Empty means no image. An id matching none of Images also yields Nothing through the
        ' null-conditional access, and with duplicate ids the first image wins.
        Return Images.FirstOrDefault(Function(i) i.ImageId = imageId)?.Image
    End Function

    Public Function GetBrandingAppImage() As Image
        Return GetImage(BrandingAppImageId)
    End Function

    Public Function GetBrandingAppImageIcon() As Icon
        ' Only a Bitmap can give an icon handle, so an image of another kind, or no image at all,
        ' gives Nothing.
        Dim img = TryCast(GetBrandingAppImage(), Bitmap)
        If img Is Nothing Then Return Nothing
        Return Icon.FromHandle(img.GetHicon)
    End Function

    Public Function GetBrandingFooterImage() As Image
        Return GetImage(BrandingFooterImageId)
    End Function
#End Region

#Region "Hidden paths"
    Public ReadOnly Property HiddenPaths As New BindingList(Of HiddenPath)

    ''' <summary>Whether a project path (folder, source, view or board) is hidden, itself or through a parent folder.</summary>
    Public Function IsHiddenPath(path As String) As Boolean
        If String.IsNullOrEmpty(path) Then Return False
        ' This is a case-insensitive prefix test: hiding "Sales" also hides "Sales/Q1" and
        ' "SalesOld". Entries with a blank path never hide anything.
        Return HiddenPaths.Any(Function(h) Not String.IsNullOrEmpty(h.Path) AndAlso path.StartsWith(h.Path, StringComparison.InvariantCultureIgnoreCase))
    End Function

    Public Function IsVisiblePath(path As String) As Boolean
        Return Not IsHiddenPath(path)
    End Function

    Public Sub SetPathVisible(path As String, visible As Boolean)
        ' Showing removes only the entries equal to the path, so a path hidden through a hidden
        ' parent folder stays hidden. Hiding adds an entry only when no equal one exists, which
        ' keeps HiddenPaths free of duplicates.
        If visible Then
            ' The matches are copied with ToList first, so the removals do not change the list
            ' being enumerated.
            For Each h In HiddenPaths.Where(Function(x) String.Equals(x.Path, path, StringComparison.InvariantCultureIgnoreCase)).ToList
                HiddenPaths.Remove(h)
            Next
        ElseIf Not HiddenPaths.Any(Function(x) String.Equals(x.Path, path, StringComparison.InvariantCultureIgnoreCase)) Then
            HiddenPaths.Add(New HiddenPath(path))
        End If
    End Sub
#End Region

#Region "Xml"
    Public Const XML_SDN_ROOT As String = "SensDataNode"
    Public Const XML_SDN_SOURCES As String = "DataSources"
    Public Const XML_SDN_BOARDS As String = "Boards"
    Public Const XML_SDN_RELATIONS As String = "Relations"
    Public Const XML_SDN_TRANSFERS As String = "CrossViewTransfers"
    Public Const XML_SDN_IMAGES As String = "Images"
    Public Const XML_SDN_HIDDEN_PATHS As String = "HiddenPaths"
    Public Const XML_SDN_BRANDING_APP As String = "BrandingAppImageId"
    Public Const XML_SDN_BRANDING_FOOTER As String = "BrandingFooterImageId"

    Public Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_SDN_ROOT
        End Get
    End Property

    ''' <summary>Sources whose plug-in is not loaded: kept as they were read and written back.</summary>
    Private ReadOnly _UnsupportedSources As New List(Of XmlElement)

    ''' <summary>
    ''' Branding ids are written only when set. Unsupported sources go into the same DataSources
    ''' element after the loaded ones, so saving without a plug-in keeps the sources that need it.
    ''' </summary>
    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
        Dim elt As XmlElement = xmlDoc.CreateElement(rootName)
        If BrandingAppImageId <> Guid.Empty Then elt.SetAttribute(XML_SDN_BRANDING_APP, BrandingAppImageId.ToString)
        If BrandingFooterImageId <> Guid.Empty Then elt.SetAttribute(XML_SDN_BRANDING_FOOTER, BrandingFooterImageId.ToString)
        Dim sourcesElt = AppendList(xmlDoc, elt, XML_SDN_SOURCES, DataSources)
        For Each u In _UnsupportedSources
            ' ImportNode deep-copies the element into this document, because a node of the
            ' document it was read from cannot be appended here directly.
            sourcesElt.AppendChild(xmlDoc.ImportNode(u, True))
        Next
        AppendList(xmlDoc, elt, XML_SDN_IMAGES, Images)
        AppendList(xmlDoc, elt, XML_SDN_BOARDS, Boards)
        AppendList(xmlDoc, elt, XML_SDN_RELATIONS, Relations)
        AppendList(xmlDoc, elt, XML_SDN_TRANSFERS, CrossViewTransfers)
        AppendList(xmlDoc, elt, XML_SDN_HIDDEN_PATHS, HiddenPaths)
        elt.AppendChild(WorkCalendar.ToXmlDefaultElement(xmlDoc))
        Return elt
    End Function

    ''' <summary>
    ''' Every item must be an XmlSerializable, or the cast in the loop throws. The list element is
    ''' returned so that the caller can append more children, as done for unsupported sources.
    ''' </summary>
    Private Shared Function AppendList(xmlDoc As XmlDocumentEx, parent As XmlElement, listName As String, items As IEnumerable) As XmlElement
        Dim listElt As XmlElement = xmlDoc.CreateElement(listName)
        For Each item As XmlSerializable In items
            listElt.AppendChild(item.ToXmlDefaultElement(xmlDoc))
        Next
        parent.AppendChild(listElt)
        Return listElt
    End Function

    ''' <summary>
    ''' Sources are read first, as boards, relations and transfers refer to their views. A source
    ''' is created by the plug-in that SensDataSourcesProvider finds for its type.
    ''' </summary>
    Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)
        ' Everything from the previous load is emptied first, so the read replaces rather than
        ' merges. Sources are disposed, over a copy of the list, before they are removed.
        Relations.Clear()
        Boards.Clear()
        CrossViewTransfers.Clear()
        Images.Clear()
        HiddenPaths.Clear()
        For Each s In DataSources.ToList
            s.Dispose()
        Next
        DataSources.Clear()
        _UnsupportedSources.Clear()
        ' Branding ids go straight into the fields, bypassing the setters, so loading raises no
        ' BrandingChanged. An absent attribute leaves the current id in place.
        For Each attr As XmlAttribute In Elt.Attributes
            Select Case attr.Name
                Case XML_SDN_BRANDING_APP : _BrandingAppImageId = Guid.Parse(attr.Value)
                Case XML_SDN_BRANDING_FOOTER : _BrandingFooterImageId = Guid.Parse(attr.Value)
            End Select
        Next
        Dim children = Elt.ChildNodes.OfType(Of XmlElement).ToList
        ' This gathers the item elements of every child with that list name. A missing list
        ' therefore gives an empty list, and repeated list elements are all read.
        Dim items = Function(listName As String) children.Where(Function(c) c.Name = listName).SelectMany(Function(c) c.ChildNodes.OfType(Of XmlElement)).ToList

        For Each e In items(XML_SDN_SOURCES)
            ' A source whose type has no instantiator is kept as raw XML and written back
            ' unchanged by GetXmlNamedElement, instead of being dropped.
            Dim creator = SensDataSourcesProvider.Provider.GetSourceInstantiator(SensDataSource.GetTypeFromXmlElement(e))
            If creator Is Nothing Then
                _UnsupportedSources.Add(e)
                Continue For
            End If
            Dim source = creator.CreateInstance()
            DataSources.Add(source)
            source.LoadXmlElement(e)
        Next
        For Each e In items(XML_SDN_IMAGES)
            Dim img As New SensImage
            img.LoadXmlElement(e)
            Images.Add(img)
        Next
        For Each e In items(XML_SDN_BOARDS)
            Dim board As New SensBoard
            ' Each board is added before loading, so SensBoardsList has already set this tree as
            ' its parent while the board reads its elements. Images, by contrast, are loaded
            ' before they join the list.
            Boards.Add(board)
            board.LoadXmlElement(e)
        Next
        For Each e In items(XML_SDN_RELATIONS)
            Relations.Add(New SensViewRelation(Me, e))
        Next
        For Each e In items(XML_SDN_TRANSFERS)
            ' Unlike sources, a transfer whose type cannot be used is not kept. Type.GetType with
            ' throwOnError True raises on an unknown name, the type needs a public parameterless
            ' constructor, and the cast fails for a type that is not a DataTransferViewToView.
            Dim t As DataTransferViewToView = CType(Activator.CreateInstance(Type.GetType(DataTransfer.GetTypeFromXmlElement(e), True)), DataTransferViewToView)
            t.LoadXmlElement(e)
            CrossViewTransfers.Add(t)
        Next
        For Each e In items(XML_SDN_HIDDEN_PATHS)
            HiddenPaths.Add(New HiddenPath(e))
        Next
        ' The calendar is a direct child, not wrapped in a list, and is loaded into the existing
        ' instance. With no such child, it keeps its current settings.
        For Each e In children.Where(Function(c) c.Name = WorkingCalendar.XML_WC_ROOT)
            WorkCalendar.LoadXmlElement(e)
        Next
    End Sub
#End Region

#Region "IDisposable"
    Private _Disposed As Boolean

    Protected Overridable Sub Dispose(disposing As Boolean)
        If _Disposed Then Return
        If disposing Then
            Relations.Deactivate()
            For Each s In DataSources
                s.Dispose()
            Next
        End If
        _Disposed = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub
#End Region

End Class

''' <summary>
''' The boards of a project: each board added takes the project tree as parent, and loses it when
''' removed.
''' </summary>
Public Class SensBoardsList
    Inherits RangeBindingList(Of SensBoard)

    Public ReadOnly Parent As SensDataNode

    Public Sub New(parent As SensDataNode)
        Me.Parent = parent
    End Sub

    ''' <summary>
    ''' The parent is set before the base insert, so handlers of the list's change event already see
    ''' the board attached.
    ''' </summary>
    Protected Overrides Sub InsertItem(index As Integer, item As SensBoard)
        item.SetParent(Parent)
        MyBase.InsertItem(index, item)
    End Sub

    Protected Overrides Sub SetItem(index As Integer, item As SensBoard)
        ' The outgoing board is detached before the new one is attached, so setting the same board
        ' at its own index ends with it still parented.
        Items(index).SetParent(Nothing)
        item.SetParent(Parent)
        MyBase.SetItem(index, item)
    End Sub

    Protected Overrides Sub RemoveItem(index As Integer)
        Items(index).SetParent(Nothing)
        MyBase.RemoveItem(index)
    End Sub

    Protected Overrides Sub ClearItems()
        For Each b In Items
            b.SetParent(Nothing)
        Next
        MyBase.ClearItems()
    End Sub
End Class
End Namespace
