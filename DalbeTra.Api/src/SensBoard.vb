Imports System.ComponentModel
Imports System.Xml

Namespace DalbeTra.Api

    ''' <summary>
    ''' A board of a project: a canvas of board elements, most of them showing views of the
    ''' project, with its appearance (colours, spacing, margins and the edge bands).
    ''' </summary>
    Public Class SensBoard
        Inherits XmlSerializable
        Implements IVirtualizeStructure

        ''' <summary>
        ''' Field and auto-property initializers run before this body, so the four edge bands
        ''' already exist here. Each gets a handler that re-raises its PropertyChanged as
        ''' EdgeChanged, and since the bands are read-only, the handlers stay attached for the
        ''' board's life.
        ''' </summary>
        Public Sub New()
            ' The elements list is given the board itself. Assigning the WithEvents field here
            ' hooks the Handles methods below to its DataLoadedChanged and ViewRefreshed events.
            _Elements = New BoardElementsList(Me)
            For Each edge In {Header, Footer, SideBarLeft, SideBarRight}
                AddHandler edge.PropertyChanged, AddressOf Edge_PropertyChanged
            Next
        End Sub

        ''' <summary>
        ''' Each instance starts with a fresh id. LoadXmlElementData replaces it with the saved
        ''' BoardId attribute through the backing field, and CloneBase gives each copy a new one, so
        ''' a clone never shares the id of its source.
        ''' </summary>
        Public ReadOnly Property BoardId As Guid = Guid.NewGuid()

        Private _Name As String = "New Board"
        Public Property Name As String Implements IVirtualizeStructure.Name
            Get
                Return _Name
            End Get
            Set(value As String)
                SetProperty(_Name, value)
            End Set
        End Property

        Private _VirtualPath As String = ""
        Public Property VirtualPath As String Implements IVirtualizeStructure.VirtualPath
            Get
                Return _VirtualPath
            End Get
            Set(value As String)
                SetProperty(_VirtualPath, value)
            End Set
        End Property

        Public ReadOnly Property Info As String Implements IVirtualizeStructure.Info
            Get
                ' Only the elements are counted, whatever they show: a board with three elements
                ' gives "3 element(s)", and an empty one gives "0 element(s)".
                Return String.Format("{0} element(s)", Elements.Count)
            End Get
        End Property

#Region " Project "

        Private _Parent As SensDataNode
        Public ReadOnly Property Parent As SensDataNode
            Get
                Return _Parent
            End Get
        End Property

        ''' <summary>
        ''' Sets the project node that holds the board, where its elements find their views.
        ''' </summary>
        Public Sub SetParent(node As SensDataNode)
            ' SensBoardsList calls this on insert, replace, remove and clear. A board in a
            ' project's list therefore has that project as parent, and one taken out of it becomes
            ' orphan again.
            SetUnlockedProperty(_Parent, node, NameOf(Parent))
        End Sub

        Public ReadOnly Property IsOrphan As Boolean
            Get
                ' A board built by New has no parent until a SensBoardsList inserts it, and while
                ' it is orphan GetCustomIcon finds no image.
                Return _Parent Is Nothing
            End Get
        End Property

#End Region

#Region " Elements and their views "

        Private WithEvents _Elements As BoardElementsList
        Public ReadOnly Property Elements As BoardElementsList
            Get
                Return _Elements
            End Get
        End Property

        Public ReadOnly Property IsEmpty As Boolean
            Get
                Return Elements.Count = 0
            End Get
        End Property

        Public Function GetViews(loadedOnly As Boolean) As List(Of SensDataView)
            Return Elements.GetViews(loadedOnly)
        End Function

        ''' <summary>
        ''' True when a view of the board has its data loaded.
        ''' </summary>
        Public ReadOnly Property DataLoaded As Boolean
            Get
                Return Elements.DataLoaded
            End Get
        End Property

        Public Event DataLoadedChanged(sender As Object, e As EventArgs)
        Public Event ViewRefreshed(sender As Object, e As SensDataViewRefreshEventArgs)

        Private Sub Elements_DataLoadedChanged(sender As Object, e As EventArgs) Handles _Elements.DataLoadedChanged
            ' The board becomes the sender of the forwarded event. The property change notice
            ' follows so that bindings on DataLoaded read the new value from Elements.
            RaiseEvent DataLoadedChanged(Me, e)
            OnPropertyChanged(NameOf(DataLoaded))
        End Sub

        Private Sub Elements_ViewRefreshed(sender As Object, e As SensDataViewRefreshEventArgs) Handles _Elements.ViewRefreshed
            ' The sender stays the refreshed view.
            RaiseEvent ViewRefreshed(sender, e)
        End Sub

        ''' <summary>
        ''' Refreshes the views of the board: all of them with reloadLoaded, else only those not
        ''' loaded yet.
        ''' </summary>
        Public Sub Refresh(reason As RefreshReason, reloadLoaded As Boolean)
            ' Every view is listed and then filtered here. With reloadLoaded False, a board of
            ' three views of which one is loaded refreshes only the other two; with True, all
            ' three are refreshed with the same reason.
            For Each v In GetViews(False)
                If reloadLoaded OrElse Not v.DataLoaded Then v.Refresh(reason)
            Next
        End Sub

#End Region

#Region " Appearance "

        Private _IgnoreIdMatchWarnings As Boolean
        Public Property IgnoreIdMatchWarnings As Boolean
            Get
                Return _IgnoreIdMatchWarnings
            End Get
            Set(value As Boolean)
                SetProperty(_IgnoreIdMatchWarnings, value)
            End Set
        End Property

        Private _CustomIconId As Guid
        ''' <summary>
        ''' The id of a project image used as the icon of the board.
        ''' </summary>
        Public Property CustomIconId As Guid
            Get
                Return _CustomIconId
            End Get
            Set(value As Guid)
                SetProperty(_CustomIconId, value)
            End Set
        End Property

        Public Function GetCustomIcon() As Image
            ' An empty id means no icon was chosen, and an orphan board has no project images to
            ' search, so both give Nothing before any lookup. An id that matches no image of the
            ' project also gives Nothing.
            If _CustomIconId = Guid.Empty OrElse _Parent Is Nothing Then Return Nothing
            Dim img As SensImage = _Parent.Images.FirstOrDefault(Function(i) i.ImageId = _CustomIconId)
            Return If(img Is Nothing, Nothing, img.Image)
        End Function

        ''' <summary>
        ''' The defaults set here and below (system control colour, spacing 3, margins of 3 on all
        ''' four sides) stay in place when a loaded element lacks the matching attribute or child.
        ''' </summary>
        Private _BackColor As Color = SystemColors.Control
        Public Property BackColor As Color
            Get
                Return _BackColor
            End Get
            Set(value As Color)
                SetProperty(_BackColor, value)
            End Set
        End Property

        Private _ElementsSpacing As Integer = 3
        Public Property ElementsSpacing As Integer
            Get
                Return _ElementsSpacing
            End Get
            Set(value As Integer)
                SetProperty(_ElementsSpacing, value)
            End Set
        End Property

        Private _Margins As New Padding(3)
        Public Property Margins As Padding
            Get
                Return _Margins
            End Get
            Set(value As Padding)
                SetProperty(_Margins, value)
            End Set
        End Property

        ''' <summary>
        ''' The bands are read-only and never replaced. Loading updates each one in place through
        ''' LoadXmlElement, which keeps the handlers added by the constructor.
        ''' </summary>
        Public ReadOnly Property Header As New SensBoardEdgeStyle
        Public ReadOnly Property Footer As New SensBoardEdgeStyle
        Public ReadOnly Property SideBarLeft As New SensBoardEdgeStyle
        Public ReadOnly Property SideBarRight As New SensBoardEdgeStyle

        ''' <summary>
        ''' Raised when a property of an edge band changes; the sender is the band.
        ''' </summary>
        Public Event EdgeChanged(sender As Object, e As PropertyChangedEventArgs)

        Private Sub Edge_PropertyChanged(sender As Object, e As PropertyChangedEventArgs)
            ' The sender is the band itself, not the board, so a listener tells which band changed
            ' by comparing it with Header, Footer, SideBarLeft or SideBarRight.
            RaiseEvent EdgeChanged(sender, e)
        End Sub

#End Region

#Region " Xml "

        Public Const XML_SB_ROOT As String = "SensBoard"
        Private Const XML_SB_ID As String = "BoardId"
        Private Const XML_SB_BACKCOLOR As String = "BackColor"
        Private Const XML_SB_MARGINS As String = "Margins"
        Private Const XML_SB_ELEMENTS As String = "Elements"

        Public Overrides ReadOnly Property XML_ROOT As String
            Get
                Return XML_SB_ROOT
            End Get
        End Property

        Protected Overrides Function CloneBase() As Object
            Dim copy As SensBoard = DirectCast(MyBase.CloneBase(), SensBoard)
            ' This assigns the backing field of the read-only BoardId, giving the copy its own
            ' identity.
            copy._BoardId = Guid.NewGuid()
            Return copy
        End Function

        Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
            Dim elt As XmlElement = xmlDoc.CreateElement(rootName)
            ' Guid.ToString and Boolean.ToString give forms that Guid.Parse and Boolean.Parse
            ' accept, so each attribute written here reads back in LoadXmlElementData.
            elt.SetAttribute(XML_SB_ID, BoardId.ToString())
            elt.SetAttribute(NameOf(Name), Name)
            elt.SetAttribute(NameOf(VirtualPath), VirtualPath)
            elt.SetAttribute(NameOf(IgnoreIdMatchWarnings), IgnoreIdMatchWarnings.ToString())
            elt.SetAttribute(NameOf(CustomIconId), CustomIconId.ToString())
            elt.SetAttribute(NameOf(ElementsSpacing), ElementsSpacing.ToString())
            elt.AppendChild(xmlDoc.CreateColorElement(XML_SB_BACKCOLOR, BackColor))
            elt.AppendChild(xmlDoc.CreatePaddingElement(XML_SB_MARGINS, Margins))
            ' Each edge band is written under its property name, the same name LoadXmlElementData
            ' matches with NameOf, so renaming one of these properties changes the file format.
            elt.AppendChild(Header.ToXmlNamedElement(xmlDoc, NameOf(Header)))
            elt.AppendChild(Footer.ToXmlNamedElement(xmlDoc, NameOf(Footer)))
            elt.AppendChild(SideBarLeft.ToXmlNamedElement(xmlDoc, NameOf(SideBarLeft)))
            elt.AppendChild(SideBarRight.ToXmlNamedElement(xmlDoc, NameOf(SideBarRight)))
            ' Elements go last inside one wrapper element, in list order, and LoadXmlElementData
            ' restores that order when it adds them back.
            Dim elementsElt As XmlElement = xmlDoc.CreateElement(XML_SB_ELEMENTS)
            For Each e In Elements
                elementsElt.AppendChild(e.ToXmlDefaultElement(xmlDoc))
            Next
            elt.AppendChild(elementsElt)
            Return elt
        End Function

        Protected Overrides Sub LoadXmlElementData(elt As XmlElement)
            ' Unknown attributes are ignored, and absent ones leave the current value. A malformed
            ' Guid, Boolean or Integer makes its Parse throw FormatException, leaving the board
            ' partly loaded.
            For Each attr As XmlAttribute In elt.Attributes
                Select Case attr.Name
                    Case XML_SB_ID : _BoardId = Guid.Parse(attr.Value)
                    Case NameOf(Name) : Name = attr.Value
                    Case NameOf(VirtualPath) : VirtualPath = attr.Value
                    Case NameOf(IgnoreIdMatchWarnings) : IgnoreIdMatchWarnings = Boolean.Parse(attr.Value)
                    Case NameOf(CustomIconId) : CustomIconId = Guid.Parse(attr.Value)
                    Case NameOf(ElementsSpacing) : ElementsSpacing = Integer.Parse(attr.Value)
                End Select
            Next
            ' The list is cleared before the children are read, so loading replaces the elements
            ' instead of appending to them. An element with no Elements child leaves the board
            ' empty.
            Elements.Clear()
            For Each child As XmlElement In elt.ChildNodes.OfType(Of XmlElement)
                Select Case child.Name
                    Case XML_SB_BACKCOLOR : BackColor = XmlDocumentEx.ColorFromNode(child)
                    Case XML_SB_MARGINS : Margins = XmlDocumentEx.PaddingFromNode(child)
                    Case NameOf(Header) : Header.LoadXmlElement(child)
                    Case NameOf(Footer) : Footer.LoadXmlElement(child)
                    Case NameOf(SideBarLeft) : SideBarLeft.LoadXmlElement(child)
                    Case NameOf(SideBarRight) : SideBarRight.LoadXmlElement(child)
                    Case XML_SB_ELEMENTS
                        For Each e As XmlElement In child.ChildNodes.OfType(Of XmlElement)
                            ' BoardElement.FromXmlElement builds each element from its XML, and
                            ' adding them one by one keeps the saved order.
                            Elements.Add(BoardElement.FromXmlElement(e))
                        Next
                End Select
            Next
        End Sub

#End Region

        Public Overrides Function ToString() As String
            Return Name
        End Function

    End Class

End Namespace
