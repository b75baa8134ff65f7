' Ties a relation to one data view, stored as a Guid and resolved lazily through Relation.Node,
' plus a column name, and re-raises the view's row filter, selection and refresh events with
' itself as sender. Reading View resolves the view on demand, and setting View moves the event
' subscriptions from the old view to the new one. The view id and column name are written to and
' read from the attributes of one XML element.
Imports System.Xml

Namespace DalbeTra.Api
Public Class RelationReference
    Inherits XmlSerializable

#Region "Fields"

    Private _Relation As SensViewRelation
    ''' <summary>
    ''' Guid.Empty means no view, which makes IsValid false.
    ''' </summary>
    Private _ViewId As Guid
    ''' <summary>
    ''' Cached view, Nothing until it is resolved by FetchView or assigned.
    ''' </summary>
    Private _View As SensDataView

    ' Columns 
    Private _ColumnName As String

#End Region

#Region "Properties"
    Public Const UNDEFINED_VIEW As String = "<Undefined>"

#End Region

#Region "View events"
    ''' <summary>
    ''' True while this reference is subscribed to the three events of _View.
    ''' </summary>
    Private _IsActive As Boolean = False

    Public Event RowFilterChanged(sender As Object, e As RowFilterChangeEventArgs)
    Public Event SelectionChanged(sender As Object, e As ViewSelectionChangedEventArgs)
    Public Event ViewRefreshed(sender As Object, e As SensDataViewRefreshEventArgs)

#End Region

#Region "XML Properties"
    Public Const XML_RR_ROOT = "RelationReference"


    Private Const XML_RR_VIEWID As String = "ViewId"
    Private Const XML_RR_COLUMN_NAME As String = "ColumnName"

#End Region

#Region "Constructors"
    Public Sub New(relation As SensViewRelation)
        _Relation = relation
    End Sub
    Public Sub New(relation As SensViewRelation, Elt As XmlElement)
        ' Relation is assigned before loading because a ViewId attribute calls FetchView, which
        ' reads Relation.Node.
        _Relation = relation
        LoadXmlElement(Elt)
    End Sub


#End Region

#Region "Properties"
    Public ReadOnly Property Relation As SensViewRelation
        Get
            Return _Relation
        End Get
    End Property

    Public ReadOnly Property ViewId As Guid
        Get
            Return _ViewId
        End Get
    End Property
    Public ReadOnly Property IsValid As Boolean
        Get
            Return _ViewId <> Guid.Empty
        End Get
    End Property
    Public Property View As SensDataView
        Get
            FetchView()
            Return _View
        End Get
        Set(value As SensDataView)
            If Object.Equals(value, _View) Then Return

            'Set a flag to know if the view was activated before. If not, set will activate it
            Dim doActivate As Boolean = IsActive OrElse _View Is Nothing
            ' Unsubscribe from the old view first so it stops forwarding events here.
            If _View IsNot Nothing Then Deactivate()

            SetProperty(_View, value)
            If value IsNot Nothing Then
                _ViewId = value.ViewId
                ' A first assignment, or a reference that was already active, subscribes to the
                ' new view; a deactivated reference stays deactivated.
                If doActivate Then Activate()
            Else
                ' Clearing the view also clears the id, so IsValid becomes false and FetchView
                ' will not reload it.
                _ViewId = Guid.Empty
            End If
        End Set
    End Property

    Private Sub FetchView()
        ' Runs only when an id is known but no view is cached, as right after XML loading sets
        ' _ViewId.
        If _View Is Nothing AndAlso IsValid Then
            ' The View setter stores the id and already activates, because _View was Nothing; the
            ' Activate below adds no duplicate handlers, since Activate unsubscribes first.
            View = Relation.Node.GetView(_ViewId, True)
            If _View Is Nothing Then
            Else
                Activate()
            End If
        End If
    End Sub

    Public Property ColumnName As String
        Get
            Return _ColumnName
        End Get
        Set(value As String)
            If SetProperty(_ColumnName, value, XML_RR_COLUMN_NAME) Then
                ' Runs only when SetProperty reports a change; Description is built from
                ' ColumnName, so listeners are told it changed as well.
                OnPropertyChanged(NameOf(Description))
            End If
        End Set
    End Property

    '   Propriétés dérivées
    Public ReadOnly Property SafeViewName As String
        Get
            ' Reading View here may resolve and subscribe to the view as a side effect.
            If Not IsValid OrElse View Is Nothing Then Return UNDEFINED_VIEW
            Return View.Name
        End Get
    End Property

    Public ReadOnly Property IsActive As Boolean
        Get
            Return _IsActive
        End Get
    End Property

    Public Sub Activate()
        ' Removing the handlers first keeps each event subscribed at most once when Activate is
        ' called repeatedly.
        Deactivate()

        AddHandler _View.RowFilterChanged, AddressOf PropagateRowFilterEvent
        AddHandler _View.SelectionChanged, AddressOf PropagateSelectionEvent
        AddHandler _View.ViewRefreshed, AddressOf PropagateRefreshEvent

        _IsActive = True
    End Sub

    Public Sub Deactivate()
        RemoveHandler _View.RowFilterChanged, AddressOf PropagateRowFilterEvent
        RemoveHandler _View.SelectionChanged, AddressOf PropagateSelectionEvent
        RemoveHandler _View.ViewRefreshed, AddressOf PropagateRefreshEvent

        _IsActive = False
    End Sub

    ''' <summary>
    ''' The forwarders pass this reference as sender instead of the view, so listeners see which
    ''' reference the event came through.
    ''' </summary>
    Private Sub PropagateRowFilterEvent(sender As Object, e As RowFilterChangeEventArgs)
        OnRowFilterChanged(e)
    End Sub
    Protected Sub OnRowFilterChanged(e As RowFilterChangeEventArgs)
        RaiseEvent RowFilterChanged(Me, e)
    End Sub
    Private Sub PropagateSelectionEvent(sender As Object, e As ViewSelectionChangedEventArgs)
        OnSelectionChanged(e)
    End Sub
    Protected Sub OnSelectionChanged(e As ViewSelectionChangedEventArgs)
        RaiseEvent SelectionChanged(Me, e)
    End Sub
    Private Sub PropagateRefreshEvent(sender As Object, e As SensDataViewRefreshEventArgs)
        OnViewRefreshed(e)
    End Sub
    Protected Sub OnViewRefreshed(e As SensDataViewRefreshEventArgs)
        RaiseEvent ViewRefreshed(Me, e)
    End Sub

    Public ReadOnly Property Description As String
        Get
            ' For a view named Sales and the column Amount this gives "Sales.Amount"; an
            ' unresolved view gives "<Undefined>.Amount".
            Return String.Format("{0}.{1}", SafeViewName, ColumnName)
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return Description
    End Function

#End Region

#Region "XML serialization"
    Public Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_RR_ROOT
        End Get
    End Property
    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
        Dim elt As XmlElement = xmlDoc.CreateElement(rootName)

        elt.SetAttribute(XML_RR_VIEWID, ViewId.ToString)
        elt.SetAttribute(XML_RR_COLUMN_NAME, ColumnName)

        Return elt
    End Function


    Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)
        ' Attributes are matched by name in any order, and unknown ones are ignored; Guid.Parse
        ' throws on malformed text.
        For Each attrib As XmlAttribute In Elt.Attributes
            Select Case attrib.Name
                Case XML_RR_VIEWID
                    _ViewId = Guid.Parse(attrib.Value)
                    ' Resolves the view at once, which needs Relation to be set already.
                    FetchView()
                Case XML_RR_COLUMN_NAME
                    ' Assigned to the field directly, which skips SetProperty and its change
                    ' notification.
                    _ColumnName = attrib.Value
            End Select
        Next
    End Sub

#End Region

End Class
End Namespace
