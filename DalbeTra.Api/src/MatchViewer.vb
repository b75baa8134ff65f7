' Abstract viewer layer that links the viewer's selection to data views through IDMatch objects,
' one per key, and saves those matches to XML. Selection flows both ways. A viewer selection
' change pushes matching rows into each attached view's filter builder, and can also set that
' view's selection. A view selection change asks the subclass to select the matching items, and
' its callback then runs OnMatchSelected and optional reframing. Two guard flags stop each
' direction from echoing back into the other. Viewer properties are fetched lazily from the
' subclass on first read.
Imports System.Xml

Namespace DalbeTra.Api
Public MustInherit Class DalbeTraMatchViewer
    Inherits DalbeTraSelectionViewer

    ''' <summary>
    ''' Filled by subclasses in FetchProperties; read it through ViewerProperties to get lazy
    ''' loading.
    ''' </summary>
    Protected _ViewerProperties As New ViewerPropertiesList
    ''' <summary>
    ''' Set for the duration of FetchViewerProperties so the ViewerProperties getter does not start
    ''' a nested fetch.
    ''' </summary>
    Private _IsFetchingProperties As Boolean = False
    ''' <summary>
    ''' Every stored match has its ViewSelectionChanged event attached to
    ''' MatchView_SelectionChanged, and removing an entry detaches it.
    ''' </summary>
    Private _IdMatches As New Dictionary(Of Guid, IDMatch)

    Public MustOverride ReadOnly Property CanReframe As Boolean
    Public MustOverride Sub ReframeOnSelection(FitMode As ReframeMode, FitRatio As Double)
    Public MustOverride ReadOnly Property CanMatch As Boolean
    Protected MustOverride Sub FetchProperties()
    Public MustOverride Function GetViewerSelectionRows(match As IDMatch, InheritProperties As Boolean, CheckDescendantItems As Boolean) As DataRow()
    Public MustOverride Function GetOrphanRows(match As IDMatch) As DataRow()
    Public MustOverride Function GetPropertyValues(propertyName As String, rows As IEnumerable(Of DataRow), match As IDMatch, useSelectionIfEmpty As Boolean) As Object()
    Public MustOverride Sub ResetIndex(match As IDMatch)
    Public MustOverride Function GetIndexStatistics(match As IDMatch) As List(Of KeyValuePair(Of String, String))
    Public MustOverride Function SupportViewpointMatch() As Boolean
    Public MustOverride Sub MatchViewpoint(condition As ViewpointMatchCondition, rows As IEnumerable(Of DataRow))
    Public MustOverride Function GetViewpointAttribute(Attribute As ItemAttribute) As String

    Public ReadOnly Property ViewerProperties As ViewerPropertiesList
        Get
            ' Fetches on first read; if the fetch leaves the list empty, the next read fetches
            ' again.
            If Not _IsFetchingProperties AndAlso _ViewerProperties.Count = 0 Then FetchViewerProperties(False)
            Return _ViewerProperties
        End Get
    End Property

    Public Sub FetchViewerProperties(ClearList As Boolean)
        Try
            _IsFetchingProperties = True
            ' Going through the getter does not trigger a lazy fetch here, because the guard flag
            ' is already set.
            If ClearList Then ViewerProperties.Clear()
            FetchProperties()
        Finally
            ' Cleared in Finally so a throwing FetchProperties does not leave lazy loading
            ' switched off.
            _IsFetchingProperties = False
        End Try
    End Sub

    Public Sub SortProperties()
        _ViewerProperties.Sort("FullName", System.ComponentModel.ListSortDirection.Ascending)
    End Sub

#Region "id match"

    Public Function GetIdMatch(View As SensDataView) As IDMatch
        If View Is Nothing Then Return Nothing
        ' The stored match is rebound to the given view instance on each lookup, so callers get it
        ' tied to the current view object.
        If _IdMatches.ContainsKey(View.ViewId) Then
            Dim m = _IdMatches.Item(View.ViewId)
            m.SetView(View)
            Return m
        Else
            Return Nothing
        End If
    End Function

    Public Sub SetIdMatch(View As SensDataView, Optional match As IDMatch = Nothing)
        ' A missing or inactive match means removal rather than storage.
        If match Is Nothing OrElse match.IsInactive Then
            DeleteIdMatch(View)
        Else
            ' Replacing an existing entry goes through DeleteIdMatch, so IdMatchChanged fires once
            ' for the removal and once for the addition.
            If _IdMatches.ContainsKey(View.ViewId) Then DeleteIdMatch(View)
            match.SetView(View)
            _IdMatches.Add(View.ViewId, match)
            OnIdMatchChanged(EventArgs.Empty)
            AttachMatchHandler(match)
        End If
    End Sub

    Public Sub DeleteIdMatch(View As SensDataView)
        If _IdMatches.ContainsKey(View.ViewId) Then
            ' Detach before removing so the discarded match no longer drives this viewer's
            ' selection.
            DetachMatchHandler(_IdMatches(View.ViewId))
            _IdMatches.Remove(View.ViewId)
            OnIdMatchChanged(EventArgs.Empty)
        End If
    End Sub

    Public Event IdMatchChanged(sender As Object, e As EventArgs)
    Protected Overridable Sub OnIdMatchChanged(e As EventArgs)
        RaiseEvent IdMatchChanged(Me, e)
    End Sub

#End Region

#Region "match only viewer"

    ''' <summary>
    ''' Passed as InheritProperties to GetViewerSelectionRows when viewer selection is pushed to
    ''' views.
    ''' </summary>
    Public Property MatchInheritance As Boolean
        Get
            Return _MatchInheritance
        End Get
        Set(value As Boolean)
            Me.SetUnlockedProperty(_MatchInheritance, value, "MatchInheritance")
        End Set
    End Property
    Private _MatchInheritance As Boolean = False

    ''' <summary>
    ''' Passed as CheckDescendantItems to GetViewerSelectionRows when viewer selection is pushed to
    ''' views.
    ''' </summary>
    Public Property MatchDescendance As Boolean
        Get
            Return _MatchDescendance
        End Get
        Set(value As Boolean)
            Me.SetUnlockedProperty(_MatchDescendance, value, "MatchDescendance")
        End Set
    End Property
    Private _MatchDescendance As Boolean = False

#End Region

#Region "sync viewer selection"

    ''' <summary>
    ''' SyncViewerFilter enables pushing viewer selection into the views' filter builders;
    ''' SyncViewerSelection additionally updates each view's own selection.
    ''' </summary>
    Public Property SyncViewerFilter As Boolean = False
    Public Property SyncViewerSelection As Boolean = False
    ''' <summary>
    ''' Set while pushing viewer selection to views, so MatchView_SelectionChanged ignores the view
    ''' selection changes this causes.
    ''' </summary>
    Private _IsSyncingViewerSelection As Boolean = False

    Protected Overrides Sub OnSelectionChanged(e As ViewerSelectionChangedEventArgs)
        MyBase.OnSelectionChanged(e)

        If Not SyncViewerFilter Then Exit Sub
        If Not CanMatch Then Exit Sub
        ' Skips the push while a view-driven SelectMatches is still pending, so a view change
        ' cannot bounce back to the views through the viewer.
        If _IsSyncingViewSelection Then Exit Sub

        Try
            _IsSyncingViewerSelection = True
            For Each vpMatch In _IdMatches.Values
                If vpMatch.IsViewAttached AndAlso vpMatch.View.DataLoaded Then
                    Dim sig = If(HasSelection, vpMatch.GetSignatureDisplay(), Nothing)
                    ' Rows are passed as a lambda, so GetViewerSelectionRows runs when the filter
                    ' builder invokes it, not here.
                    vpMatch.View.FilterBuilder.SetViewerRows(sig, Function() GetViewerSelectionRows(vpMatch, MatchInheritance, MatchDescendance))
                    'Apply on filter on view
                    If SyncViewerSelection Then
                        ' The view selection mirrors whether any viewer rows were resolved: none
                        ' clears it, any selects all.
                        If vpMatch.View.FilterBuilder.GetViewerRows.IsNullOrEmpty Then
                            vpMatch.View.ClearSelection()
                        Else
                            vpMatch.View.SelectAll()
                        End If
                    End If
                End If
            Next
        Finally
            ' Reset in Finally so a failing view does not block later view-driven syncs.
            _IsSyncingViewerSelection = False
        End Try

    End Sub

#End Region

#Region "sync view selection"

    Private Sub AttachMatchHandler(match As IDMatch)
        ' Detaching first keeps at most one subscription per match, however often this is called.
        DetachMatchHandler(match)
        AddHandler match.ViewSelectionChanged, AddressOf MatchView_SelectionChanged
    End Sub

    Private Sub DetachMatchHandler(match As IDMatch)
        RemoveHandler match.ViewSelectionChanged, AddressOf MatchView_SelectionChanged
    End Sub

    Public Property SyncViewSelection As Boolean = False

    Private Sub MatchView_SelectionChanged(sender As Object, e As ViewSelectionChangedEventArgs)
        If Not SyncViewSelection Then Exit Sub
        If Not CanMatch Then Exit Sub
        If _IsSyncingViewerSelection Then Exit Sub
        ' The sender is passed on as the IDMatch argument, so the subclass knows which match the
        ' rows belong to.
        SelectMatches(e.Selection, sender)
    End Sub

    Public ReadOnly Property IsSyncingViewSelection As Boolean
        Get
            Return _IsSyncingViewSelection
        End Get
    End Property
    Private _IsSyncingViewSelection As Boolean = False
    ''' <summary>
    ''' The guard flag set here is cleared only in MatchesSelected, which runs when the subclass
    ''' invokes the token, so the view-to-viewer sync stays marked in progress until that callback.
    ''' </summary>
    Public Sub SelectMatches(rows As IEnumerable(Of DataRow), match As IDMatch)
        _IsSyncingViewSelection = True
        Dim token As New MatchSelectionCallbackToken(AddressOf MatchesSelected)
        SelectMatchesCore(rows, match, token)
    End Sub
    ''' <summary>
    ''' Implementations select the items matching the rows and must invoke the token's callback once
    ''' done, or the guard flag is not released.
    ''' </summary>
    Protected MustOverride Sub SelectMatchesCore(rows As IEnumerable(Of DataRow), match As IDMatch, token As MatchSelectionCallbackToken)
    Private Sub MatchesSelected()
        Try
            OnMatchSelected()
            ' Reframing uses the current FitMode and FitRatio and runs only when the subclass can
            ' reframe and IsReframingActive is on.
            If CanReframe And IsReframingActive Then ReframeOnSelection(FitMode, FitRatio)
        Finally
            _IsSyncingViewSelection = False
        End Try
    End Sub

    ''' <summary>
    ''' Hook run after a view-driven match selection, before any reframing; empty by default.
    ''' </summary>
    Protected Overridable Sub OnMatchSelected()

    End Sub

#End Region

#Region "Reframe viewer on autosync"

    ''' <summary>
    ''' Decides whether MatchesSelected reframes the viewer on the new selection.
    ''' </summary>
    Public Property IsReframingActive As Boolean
        Get
            Return _IsReframingActive
        End Get
        Set(value As Boolean)
            Me.SetUnlockedProperty(_IsReframingActive, value, "IsReframingActive")
        End Set
    End Property
    Private _IsReframingActive As Boolean = False

    Public Property FitMode As ReframeMode
        Get
            Return _FitMode
        End Get
        Set(value As ReframeMode)
            Me.SetUnlockedProperty(_FitMode, value, "FitMode")
        End Set
    End Property
    Private _FitMode As ReframeMode = ReframeMode.FrontRightTop

    Public Property FitRatio As Double
        Get
            Return _FitRatio
        End Get
        Set(value As Double)
            Me.SetUnlockedProperty(_FitRatio, value, "FitRatio")
        End Set
    End Property
    ''' <summary>
    ''' Default ratio handed to ReframeOnSelection; how it is applied is up to the subclass.
    ''' </summary>
    Private _FitRatio As Double = 0.5

#End Region

#Region "serialize matches"

    ''' <summary>
    ''' Name of the child element that wraps all serialized matches.
    ''' </summary>
    Public Const XML_VWM_MATCHES As String = "IdMatches"

    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
        Dim root = MyBase.GetXmlNamedElement(xmlDoc, rootName)
        Dim matchesElt = xmlDoc.CreateElement(XML_VWM_MATCHES)
        ' Matches are written in dictionary enumeration order under one IdMatches element,
        ' appended after the base content.
        For Each match In _IdMatches.Values
            matchesElt.AppendChild(match.ToXmlDefaultElement(xmlDoc))
        Next
        root.AppendChild(matchesElt)
        Return root
    End Function

    Protected Overrides Sub LoadXmlElementData(elt As XmlElement)
        MyBase.LoadXmlElementData(elt)
        ' Old matches are detached before clearing so they stop driving selection after a reload.
        For Each oldMatch In _IdMatches.Values
            DetachMatchHandler(oldMatch)
        Next
        _IdMatches.Clear()
        ' Only children named IdMatches are read here; other child names are skipped.
        For Each matchesElt As XmlNode In elt.ChildNodes
            'Format du noeud
            Dim Name As String = matchesElt.Name
            Select Case Name
                Case XML_VWM_MATCHES
                    'Nodes elements
                    For Each eltElt As XmlNode In matchesElt.ChildNodes
                        ' Only DalbeTraIDMatch children are read; other nodes are ignored.
                        If eltElt.Name = "DalbeTraIDMatch" Then
                            Dim m As New IDMatch(Me, eltElt)
                            AttachMatchHandler(m)
                            ' Loaded matches are keyed by ParentId; a repeated ParentId makes
                            ' Dictionary.Add throw.
                            _IdMatches.Add(m.ParentId, m)
                        End If
                    Next
            End Select
        Next
    End Sub


#End Region

    Protected Sub New()
    End Sub

End Class

Public Module MatchViewerExtensions

    <System.Runtime.CompilerServices.Extension>
    Public Function IsMatchViewer(viewer As DalbeTraViewer) As Boolean
        Return viewer IsNot Nothing AndAlso TypeOf viewer Is DalbeTraMatchViewer
    End Function

    <System.Runtime.CompilerServices.Extension>
    Public Function AsMatchViewer(viewer As DalbeTraViewer) As DalbeTraMatchViewer
        ' Throws InvalidCastException for a viewer of another type.
        Return DirectCast(viewer, DalbeTraMatchViewer)
    End Function

End Module


''' <summary>
'''   Identifies the ViewpointProperty associated to the matched property
''' </summary>
Public Class ViewpointMatchCondition
    Inherits XmlSerializable

    ''' <summary>
    ''' Name of the property on the source object
    ''' </summary>
    Public Property SourcePropertyName As String
        Get
            Return _SourcePropertyName
        End Get
        Set(value As String)
            Me.SetProperty(_SourcePropertyName, value, XML_IDV_SOURCE_PROPERTY_NAME)
        End Set
    End Property
    Private _SourcePropertyName As String

    ''' <summary>
    ''' Attached viewpoint property
    ''' </summary>
    Public Property ViewpointProperty As ItemAttribute
        Get
            Return _ViewpointProperty
        End Get
        Set(value As ItemAttribute)
            Me.SetProperty(_ViewpointProperty, value, XML_IDV_VIEWPOINT_PROPERTY)
        End Set
    End Property
    Private _ViewpointProperty As ItemAttribute


#Region "Validity"

    Public Function IsValid() As Boolean
        ' Only the source name is checked; ViewpointProperty is not tested.
        Return Not String.IsNullOrWhiteSpace(SourcePropertyName)
    End Function

    Public Overrides Function ToString() As String
        If IsValid() Then
            ' For example, a source name Level gives "Level = Viewpoint." followed by the enum
            ' name of ViewpointProperty.
            Return String.Format("{0} = Viewpoint.{1}", SourcePropertyName, ViewpointProperty.ToString)
        Else
            Return "<Incomplete>"
        End If
    End Function


#End Region

#Region "serialization"

    Public Const XML_IDV_ROOT As String = "ViewpointMatchCondition"
    Public Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_IDV_ROOT
        End Get
    End Property

    Public Const XML_IDV_SOURCE_PROPERTY_NAME As String = "SourcePropertyName"
    Public Const XML_IDV_VIEWPOINT_PROPERTY As String = "ViewpointProperty"

    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
        Dim root = xmlDoc.CreateElement(rootName)
        root.SetAttribute(XML_IDV_SOURCE_PROPERTY_NAME, SourcePropertyName)
        ' The enum is stored by name, the form LoadXmlElementData parses back with EnumFromString.
        root.SetAttribute(XML_IDV_VIEWPOINT_PROPERTY, ViewpointProperty.ToString)
        Return root
    End Function

    Protected Overrides Sub LoadXmlElementData(elt As XmlElement)
        ' Fields are set directly, bypassing SetProperty, and attributes with other names are
        ' ignored.
        For Each att As Xml.XmlAttribute In elt.Attributes
            Select Case att.Name
                Case XML_IDV_SOURCE_PROPERTY_NAME
                    _SourcePropertyName = att.Value
                Case XML_IDV_VIEWPOINT_PROPERTY
                    _ViewpointProperty = ConvertUtils.EnumFromString(Of ItemAttribute)(att.Value)
            End Select
        Next
    End Sub

#End Region
End Class

End Namespace
