Imports System.Xml

Namespace DalbeTra.Api
''' <summary>
''' Base BoardElement abstract class for all elements linked to a data view.<br></br>
''' Data elements can be linked to a view in an external project file (ExternalProjectPath, View...). If the ExternalProjectPath is empty or null, data elements are linked to the current project data.
''' </summary>
''' <seealso cref="BoardElement"/>
Public MustInherit Class BoardDataElement
    Inherits BoardElement

#Region "Constructors"
    ''' <summary>
    ''' Visibility flags go unchanged to the base constructor, which uses them to set the Visible
    ''' state of the title, subtitle and information styles.
    ''' </summary>
    Sub New(Optional TitleVisible As Boolean = True,
            Optional SubTitleVisible As Boolean = True,
            Optional InformationVisible As Boolean = True)
        MyBase.New(TitleVisible, SubTitleVisible, InformationVisible)

    End Sub
#End Region


#Region "Properties"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Gets or sets the path to the project file hosting the linked view. <br></br>
    ''' Empty or null value indicates the view is native and not dependent on a specific project file.<br></br>
    ''' In other case, the view is loaded from the external project file.<br></br>
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private _ExternalProjectPath As String = ""
    ''' <summary>
    ''' Empty and Nothing mean the same thing here: the view comes from the project the board
    ''' belongs to.
    ''' </summary>
    Public Property ExternalProjectPath As String
        Get
            Return _ExternalProjectPath
        End Get
        Set(value As String)
            ' Changing the path makes the cached view stale, so it is dropped. IsExternalView is
            ' computed from the path and has no setter, so its change is announced here.
            If SetProperty(_ExternalProjectPath, value, XML_BDE_EXTERNAL_PROJECT_PATH) Then
                ResetView()
                OnPropertyChanged(NameOf(IsExternalView))
            End If
        End Set
    End Property

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Returns True if the linked view is in an external project file;
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public ReadOnly Property IsExternalView As Boolean
        Get
            Return Not String.IsNullOrEmpty(_ExternalProjectPath)
        End Get
    End Property

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Gets or sets the unique identifier of the linked view.<br></br>
    ''' Note: the linked view can be in an external project file.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private _ViewId As Guid
    Public Property ViewId As Guid
        Get
            Return _ViewId
        End Get
        Set(value As Guid)
            ' A new id drops the cached view, and with it any layout that no longer belongs to the
            ' resolved view.
            If SetProperty(_ViewId, value, XML_BDE_VIEWID) Then ResetView()
        End Set
    End Property


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Gets or sets linked view for this BoardElement. View may be in an external project file
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private _View As SensDataView
    Public Property View As SensDataView
        Get
            ' Lazy lookup that only runs once the board has a parent. Until then, or while GetView
            ' returns Nothing, nothing is cached and every read tries again.
            If _View Is Nothing AndAlso Board?.Parent IsNot Nothing Then SetView(Board.Parent.GetView(ViewId, ExternalProjectPath))
            Return _View
        End Get
        Set(value As SensDataView)
            ' The view object is not stored. Only its ViewId is kept, and the next read resolves
            ' it again through GetView with the current ExternalProjectPath. Assigning Nothing
            ' sets ViewId to Guid.Empty.
            If value Is Nothing OrElse Not Equals(_View, value) Then
                If value Is Nothing Then
                    ViewId = Nothing
                Else
                    ViewId = value.ViewId
                End If
                ResetLayout()
            End If
        End Set
    End Property


    ''' <summary>
    ''' Moves the RowFilterError handler from the old view to the new one. A discarded view then
    ''' stops raising errors through this element and no longer holds a reference to it.
    ''' </summary>
    Private Sub SetView(v As SensDataView)
        If _View IsNot Nothing Then RemoveHandler _View.RowFilterError, AddressOf View_RowFilterError
        _View = v
        If _View IsNot Nothing Then AddHandler _View.RowFilterError, AddressOf View_RowFilterError
    End Sub

    Private Sub View_RowFilterError(sender As Object, e As RowFilterErrorEventArgs)
        OnViewFilterError(sender, e)
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Event raised when a filter error occurs on the current view. This permits application to log the error and display the filter used to prevent infinite loop.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Event ViewFilterError(sender As Object, e As RowFilterErrorEventArgs)

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Raises the <see cref="ViewFilterError"/> Event
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Protected Overridable Sub OnViewFilterError(sender As Object, e As RowFilterErrorEventArgs)
        RaiseEvent ViewFilterError(sender, e)
    End Sub


    ''' <summary>
    ''' The cache must be cleared before ResetLayout. ResetLayout reads Layout, which reads View and
    ''' can resolve the new view, and the layout is checked against that view.
    ''' </summary>
    Private Sub ResetView()
        SetView(Nothing)
        OnPropertyChanged(NameOf(View))
        ResetLayout()
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Gets or sets the unique identifier of the layout to display in this data element
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private _LayoutId As Guid
    Public Property LayoutId As Guid
        Get
            Return _LayoutId
        End Get
        Set(value As Guid)
            ' Clearing _Layout makes the next read of Layout search View.Layouts for the new id.
            If SetUnlockedProperty(_LayoutId, value, XML_BDE_LAYOUTID) Then
                _Layout = Nothing
                OnPropertyChanged(NameOf(Layout))
            End If
        End Set
    End Property


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Gets or set the <see cref="SensLayout"/> displayed by this data field from <see cref="View"/> layout collection using <see cref="LayoutId"/> property
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private _Layout As SensLayout
    Public Property Layout As SensLayout
        Get
            If _Layout Is Nothing AndAlso View IsNot Nothing Then
                ' If no layout has this id the result is Nothing and the search repeats on every
                ' read. Guid.Empty matches only a layout whose id is empty.
                _Layout = View.Layouts.FirstOrDefault(Function(l) l.LayoutId = _LayoutId)
            End If
            Return _Layout
        End Get
        Set(value As SensLayout)
            ' As with View, only the id is stored, and the layout is looked up again in the
            ' current View's layouts.
            If value Is Nothing OrElse Not Equals(_Layout, value) Then
                If value Is Nothing Then
                    LayoutId = Nothing
                Else
                    LayoutId = value.LayoutId
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' A layout whose Parent is not the current View is cleared. This also sets LayoutId to
    ''' Guid.Empty, so changing the view or path loses the layout id.
    ''' </summary>
    Private Sub ResetLayout()
        If Layout IsNot Nothing Then
            If Not Equals(Layout.Parent, View) Then Layout = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Only announces that View may now resolve differently. A view already cached is kept, and one
    ''' not yet resolved is looked up on the next read.
    ''' </summary>
    Protected Overrides Sub OnBoardParentChanged(e As EventArgs)
        MyBase.OnBoardParentChanged(e)
        OnPropertyChanged(NameOf(View))
    End Sub


#End Region

#Region "Methods"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Copy all configuration properties from the reference element.<br></br>
    ''' </summary>
    ''' <param name="RefElement">Reference element to copy from</param>
    ''' -----------------------------------------------------------------------------
    Public Overrides Sub CopyConfigurationFrom(RefElement As BoardElement)
        ' Order matters. Setting ExternalProjectPath or ViewId can run ResetLayout and clear
        ' LayoutId, so LayoutId is copied last. A reference element that is not a data element
        ' only contributes the base settings.
        MyBase.CopyConfigurationFrom(RefElement)
        If BoardDataElementExtensions.IsDataElement(RefElement) Then
            With BoardDataElementExtensions.AsDataElement(RefElement)
                Me.ExternalProjectPath = .ExternalProjectPath
                Me.ViewId = .ViewId
                Me.LayoutId = .LayoutId
            End With
        End If
    End Sub


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Gets the <see cref="TextResource"/> help of the element or <see cref="SensDataView"/> if no specific help was defined on this element.
    ''' </summary>
    '''<remarks>
    ''' DalbeTra project file contains a dictionnary of localized view help based on Form resource suffix (ex: "Menu", "Menu.fr-FR", "Menu.es"...).
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Overrides Function GetHelp() As TextResource
        ' Element help wins only when it has text. _View is read rather than View, so no lookup is
        ' triggered, and Nothing is returned if the view is not resolved yet.
        If ElementHelp IsNot Nothing AndAlso Not String.IsNullOrEmpty(ElementHelp.Text) Then
            Return ElementHelp
        ElseIf _View IsNot Nothing Then
            Return _View.GetHelp
        Else
            Return Nothing
        End If

    End Function


#End Region

#Region "Serialization"

    ''' <summary>
    ''' These names are both XML attribute names and property-change names. Renaming them breaks
    ''' saved files.
    ''' </summary>
    Private Const XML_BDE_EXTERNAL_PROJECT_PATH As String = "ExternalProjectPath"
    Private Const XML_BDE_VIEWID As String = "ViewId"
    Private Const XML_BDE_LAYOUTID As String = "LayoutId"

    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As Xml.XmlElement
        Dim Elt As XmlElement = MyBase.GetXmlNamedElement(xmlDoc, rootName)
        Elt.SetAttribute(XML_BDE_EXTERNAL_PROJECT_PATH, ExternalProjectPath)
        ' Guid.ToString uses the "D" format, which Guid.Parse reads back.
        Elt.SetAttribute(XML_BDE_VIEWID, ViewId.ToString)
        Elt.SetAttribute(XML_BDE_LAYOUTID, LayoutId.ToString)
        Return Elt
    End Function

    Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)
        MyBase.LoadXmlElementData(Elt)

        ' Attributes are applied in document order. GetXmlNamedElement writes LayoutId after the
        ' path and view id, so ResetLayout does not clear the loaded LayoutId. A missing attribute
        ' keeps the current value, and an empty or malformed Guid makes Guid.Parse throw.
        For Each attr As XmlAttribute In Elt.Attributes
            Select Case attr.Name
                Case XML_BDE_EXTERNAL_PROJECT_PATH
                    ExternalProjectPath = attr.Value
                Case XML_BDE_VIEWID
                    ViewId = Guid.Parse(attr.Value)
                Case XML_BDE_LAYOUTID
                    LayoutId = Guid.Parse(attr.Value)
            End Select
        Next
    End Sub

#End Region

End Class

Public Module BoardDataElementExtensions

    <Runtime.CompilerServices.Extension>
    Public Function IsDataElement(Element As BoardElement) As Boolean
        ' IsSubclassOf is false for BoardDataElement itself, but that class is MustInherit, so
        ' every data element instance passes. A Nothing element throws.
        Return Element.GetType.IsSubclassOf(GetType(BoardDataElement))
    End Function

    <Runtime.CompilerServices.Extension>
    Public Function AsDataElement(Element As BoardElement) As BoardDataElement
        ' Returns Nothing instead of throwing, so callers must check IsDataElement first or test
        ' the result.
        If Not IsDataElement(Element) Then Return Nothing
        Return DirectCast(Element, BoardDataElement)
    End Function

    <Runtime.CompilerServices.Extension>
    Public Function IsDataElement(Type As Type) As Boolean
        Return Type.IsSubclassOf(GetType(BoardDataElement))
    End Function

End Module
End Namespace
