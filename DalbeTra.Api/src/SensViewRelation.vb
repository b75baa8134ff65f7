' Links two data views through one column each and propagates changes between them. A row filter
' or row selection in one view becomes a cross filter on the other, limited to the distinct values
' of the linked column, and a refresh of one view can refresh the other. The two RelationReference
' fields raise the events handled in the cascade region; Direction decides which side may act as
' source for filter and selection, while refresh is governed by per-side flags plus a global
' setting. Three guard flags keep a cascade from reacting to the changes it causes itself.
Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports System.Xml

Namespace DalbeTra.Api
Public Class SensViewRelation
    Inherits XmlSerializable

#Region "CONSTANTS NAMES"
    Public Const XML_VR_ROOT As String = "SensViewRelation"
    Public Const XML_VR_REF_1 As String = "ViewReference1"
    Public Const XML_VR_CASCASDE_VIEW1_REFRESH = "CascadeView1Refresh"
    Public Const XML_VR_REF_2 As String = "ViewReference2"
    Public Const XML_VR_CASCASDE_VIEW2_REFRESH = "CascadeView2Refresh"
    Public Const XML_VR_DIRECTION As String = "Direction"
#End Region

#Region "CONSTRUCTOR"
    Public Sub New(node As SensDataNode)
        _Node = node
    End Sub
    ''' <summary>
    ''' VB runs field initializers before this body, so both references already exist when
    ''' LoadXmlElement fills them; _Node is set first.
    ''' </summary>
    Public Sub New(node As SensDataNode, Elt As Xml.XmlElement)
        _Node = node
        LoadXmlElement(Elt)
    End Sub
#End Region

#Region "PROPERTIES"
    Private _Node As SensDataNode
    Public ReadOnly Property Node As SensDataNode
        Get
            Return _Node
        End Get
    End Property
    ''' <summary>
    ''' WithEvents ties the Handles clauses below to this field, so the cascade handlers follow the
    ''' reference object held here.
    ''' </summary>
    Private WithEvents _ViewReference1 As New RelationReference(Me)
    Public ReadOnly Property ViewReference1 As RelationReference
        Get
            Return _ViewReference1
        End Get
    End Property
    Private WithEvents _ViewReference2 As New RelationReference(Me)
    Public ReadOnly Property ViewReference2 As RelationReference
        Get
            Return _ViewReference2
        End Get
    End Property
    ''' <summary>
    ''' Both lets filter and selection flow either way; LeftToRight lets only ViewReference1 act as
    ''' source and RightToLeft only ViewReference2. Refresh cascading does not look at this value.
    ''' </summary>
    Private _Direction As RelationDirection = RelationDirection.Both
    Public Property Direction As RelationDirection
        Get
            Return _Direction
        End Get
        Set(value As RelationDirection)
            SetProperty(_Direction, value, XML_VR_DIRECTION)
        End Set
    End Property
    Private _CascadeView1Refresh As Boolean = False
    Public Property CascadeView1Refresh As Boolean
        Get
            Return _CascadeView1Refresh
        End Get
        Set(value As Boolean)
            SetProperty(_CascadeView1Refresh, value, XML_VR_CASCASDE_VIEW1_REFRESH)
        End Set
    End Property
    Private _CascadeView2Refresh As Boolean = False
    Public Property CascadeView2Refresh As Boolean
        Get
            Return _CascadeView2Refresh
        End Get
        Set(value As Boolean)
            SetProperty(_CascadeView2Refresh, value, XML_VR_CASCASDE_VIEW2_REFRESH)
        End Set
    End Property
#End Region

#Region "METHODS"
    Public Sub Activate()
        ViewReference1.Activate()
        ViewReference2.Activate()
    End Sub
    Public Sub Deactivate()
        ViewReference1.Deactivate()
        ViewReference2.Deactivate()
    End Sub
    Public ReadOnly Property Description As String
        Get
            Return String.Format("{0} {1} {2}", ViewReference1.Description, Direction.Symbol(), ViewReference2.Description)
        End Get
    End Property
#End Region

#Region "CASCADE"
    ''' <summary>
    ''' Any property change on either reference, not only a change of its description, is reported
    ''' as a change of Description.
    ''' </summary>
    Private Sub RefDescriptionChanged(sender As Object, e As PropertyChangedEventArgs) Handles _ViewReference1.PropertyChanged, _ViewReference2.PropertyChanged
        OnPropertyChanged("Description")
    End Sub
    Private _IsCascadingFilter As Boolean = False
    Private Sub CascadeFilter(sender As Object, e As RowFilterChangeEventArgs) Handles _ViewReference1.RowFilterChanged, _ViewReference2.RowFilterChanged
        ' Either flag blocks entry, so a filter change caused by this cascade or by a selection
        ' cascade does not start another one.
        If _IsCascadingSelection OrElse _IsCascadingFilter Then Return
        Dim SrcReference As RelationReference = sender
        If Direction = RelationDirection.LeftToRight AndAlso sender Is _ViewReference2 Then Return
        If Direction = RelationDirection.RightToLeft AndAlso sender Is _ViewReference1 Then Return
        Dim TrgReference As RelationReference = OtherReference(SrcReference)
        ' A target view with no loaded data is left untouched.
        If Not TrgReference.View.DataLoaded Then Return
        ' Finally resets the guard even when the filter builder throws, so later events are not
        ' blocked for good.
        Try
            _IsCascadingFilter = True
            If SrcReference.View.HasFilter() Then
                ' Example: filtered rows whose source column holds "A", "A", an empty value and
                ' "B" give {"A","B"}, and the target is filtered on its own column to those
                ' values, keyed by the source view.
                Dim rows() As DataRow = SrcReference.View.GetFilteredRows()
                Dim val = GetNonNullRowsValues(rows, SrcReference.ColumnName)
                TrgReference.View.FilterBuilder.SetColumnCrossFilter(SrcReference.View, SrcReference.ColumnName, TrgReference.ColumnName, val)
            Else
                ' With no filter on the source, the cross filter it placed on the target,
                ' identified by the source ViewId, is removed.
                TrgReference.View.FilterBuilder.RemoveCrossFilter(SrcReference.ViewId)
            End If
            CheckSoleCrossFilter(SrcReference, TrgReference)
        Finally
            _IsCascadingFilter = False
        End Try
    End Sub
    ''' <summary>
    ''' When the target now carries a cross filter from the source and the source's builder reports
    ''' the target as its sole filter source, that cross filter is removed again.
    ''' </summary>
    Private Sub CheckSoleCrossFilter(srcReference As RelationReference, trgReference As RelationReference)
        If trgReference.View.FilterBuilder.HasCrossFilter(srcReference.ViewId) AndAlso srcReference.View.FilterBuilder.IsSoleFilterSource(trgReference.ViewId) Then
            trgReference.View.FilterBuilder.RemoveCrossFilter(srcReference.ViewId)
        End If
    End Sub
    Private _IsCascadingSelection As Boolean = False
    Private Sub CascadeSelection(sender As Object, e As ViewSelectionChangedEventArgs) Handles _ViewReference1.SelectionChanged, _ViewReference2.SelectionChanged
        ' Same guards and direction rules as CascadeFilter, but it uses the selected rows and the
        ' separate cross-selection filter, with no sole-source check afterwards.
        If _IsCascadingSelection OrElse _IsCascadingFilter Then Return
        Dim SrcReference As RelationReference = sender
        If Direction = RelationDirection.LeftToRight AndAlso sender Is _ViewReference2 Then Return
        If Direction = RelationDirection.RightToLeft AndAlso sender Is _ViewReference1 Then Return
        Dim TrgReference As RelationReference = OtherReference(SrcReference)
        If Not TrgReference.View.DataLoaded Then Return
        Try
            _IsCascadingSelection = True
            If SrcReference.View.HasSelection() Then
                Dim rows = SrcReference.View.GetSelectedRows()
                Dim val = GetNonNullRowsValues(rows, SrcReference.ColumnName)
                TrgReference.View.FilterBuilder.SetColumnCrossSelectionFilter(SrcReference.View, SrcReference.ColumnName, TrgReference.ColumnName, val)
            Else
                TrgReference.View.FilterBuilder.RemoveCrossSelectionFilter(SrcReference.ViewId)
            End If
        Finally
            _IsCascadingSelection = False
        End Try
    End Sub
    Private _IsCascadingRefresh As Boolean = False
    Private Sub CascadeRefresh(sender As Object, e As SensDataViewRefreshEventArgs) Handles _ViewReference1.ViewRefreshed, _ViewReference2.ViewRefreshed
        ' Besides this guard, the global BOARD_CASCADE_REFRESH setting must be on.
        If _IsCascadingRefresh Then Return
        If Not My.Settings.BOARD_CASCADE_REFRESH Then Return
        Dim SrcReference As RelationReference = sender
        ' CascadeView1Refresh lets a refresh of view 1 reach view 2, and CascadeView2Refresh does
        ' the reverse.
        If Not CascadeView1Refresh AndAlso sender Is _ViewReference1 Then Return
        If Not CascadeView2Refresh AndAlso sender Is _ViewReference2 Then Return

        Dim TrgReference As RelationReference = OtherReference(SrcReference)
        If Not TrgReference.View.DataLoaded Then Return
        ' A target that is in a transaction or has no loaded data is skipped; otherwise it is
        ' refreshed with the same reason as the source refresh.
        If TrgReference.View.IsInTransaction Then Return

        Try
            _IsCascadingRefresh = True
            TrgReference.View.Refresh(e.Reason)
        Finally
            _IsCascadingRefresh = False
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Matches by ViewId, so a distinct view object with the same id counts as referenced.
    ''' </summary>
    Public Function HasViewReference(v As SensDataView) As Boolean
        Return (v.ViewId = _ViewReference1.ViewId) OrElse (v.ViewId = _ViewReference2.ViewId)
    End Function
    ''' <summary>
    ''' Throws ArgumentException when r is neither reference; a match is decided by
    ''' RelationReference.Equals.
    ''' </summary>
    Private Function OtherReference(ByVal r As RelationReference) As RelationReference
        If _ViewReference1.Equals(r) Then
            Return _ViewReference2
        ElseIf _ViewReference2.Equals(r) Then
            Return _ViewReference1
        Else
            Throw New ArgumentException(String.Format("View {0} is not used in this relation.", r.SafeViewName))
        End If
    End Function
    ''' <summary>
    ''' A DBNull cell gives an empty string through ToString, so it is dropped together with
    ''' genuinely empty values, and duplicates collapse to one entry.
    ''' </summary>
    Private Function GetNonNullRowsValues(rows As IEnumerable(Of DataRow), columnName As String) As String()
        Return (From r In rows Select s = r.Item(columnName).ToString Where (Not String.IsNullOrEmpty(s))).Distinct.ToArray
    End Function

    Public Overrides Function ToString() As String
        Return Description
    End Function

#Region "XML SERIALIZATION"
    Public Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_VR_ROOT
        End Get
    End Property
    ''' <summary>
    ''' Boolean.ToString writes "True" or "False", which Boolean.Parse in the loader reads back;
    ''' each reference goes into its own child element named ViewReference1 or ViewReference2.
    ''' </summary>
    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
        Dim elt As XmlElement
        elt = xmlDoc.CreateElement(rootName)
        elt.SetAttribute(XML_VR_DIRECTION, Direction.ToString)
        elt.SetAttribute(XML_VR_CASCASDE_VIEW1_REFRESH, CascadeView1Refresh.ToString)
        elt.SetAttribute(XML_VR_CASCASDE_VIEW2_REFRESH, CascadeView2Refresh.ToString)
        elt.AppendChild(ViewReference1.ToXmlNamedElement(xmlDoc, XML_VR_REF_1))
        elt.AppendChild(ViewReference2.ToXmlNamedElement(xmlDoc, XML_VR_REF_2))
        Return elt
    End Function
    ''' <summary>
    ''' Attributes and children with other names are ignored, and missing ones keep their defaults
    ''' (Both, False, False). A malformed Boolean value makes Boolean.Parse throw.
    ''' </summary>
    Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)
        For Each attr As XmlAttribute In Elt.Attributes
            Select Case attr.Name
                Case XML_VR_DIRECTION : Direction = ConvertUtils.EnumFromString(Of RelationDirection)(attr.Value)
                Case XML_VR_CASCASDE_VIEW1_REFRESH : CascadeView1Refresh = Boolean.Parse(attr.Value)
                Case XML_VR_CASCASDE_VIEW2_REFRESH : CascadeView2Refresh = Boolean.Parse(attr.Value)
            End Select
        Next
        ' Every child node must be an element, since the loop variable is typed XmlElement.
        For Each ChildElt As XmlElement In Elt.ChildNodes
            Select Case ChildElt.Name
                Case XML_VR_REF_1 : ViewReference1.LoadXmlElement(ChildElt)
                Case XML_VR_REF_2 : ViewReference2.LoadXmlElement(ChildElt)
            End Select
        Next
    End Sub
#End Region

End Class
End Namespace
