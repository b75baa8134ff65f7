Imports System.ComponentModel
Imports System.Xml

Namespace DalbeTra.Api

    ''' <summary>
    ''' Links the rows of a view to the items of a match viewer: each condition pairs a column of
    ''' the view with a property of the viewer items. A viewpoint condition may also link rows to
    ''' viewpoints.
    ''' </summary>
    Public Class IDMatch
        Inherits XmlSerializable

        Public Sub New()
        End Sub

        Public Sub New(viewer As DalbeTraMatchViewer, view As SensDataView)
            _Viewer = viewer
            SetView(view)
        End Sub

        Public Sub New(viewer As DalbeTraMatchViewer, node As XmlNode)
            _Viewer = viewer
            LoadXmlElement(DirectCast(node, XmlElement))
        End Sub

        Public ReadOnly Property Viewer As DalbeTraMatchViewer
            Get
                Return _Viewer
            End Get
        End Property
        Private _Viewer As DalbeTraMatchViewer

        Public ReadOnly Property Conditions As New BindingList(Of IDMatchCondition)
        Public ReadOnly Property ViewpointCondition As New ViewpointMatchCondition

        ''' <summary>
        ''' The id of the matched view; it is kept when the view is not loaded.
        ''' </summary>
        Public ReadOnly Property ParentId As Guid
            Get
                Return _ParentId
            End Get
        End Property
        Private _ParentId As Guid

        Private WithEvents _View As SensDataView
        Public ReadOnly Property View As SensDataView
            Get
                Return _View
            End Get
        End Property

        Public Sub SetView(view As SensDataView)
            _View = view
            If view IsNot Nothing Then _ParentId = view.ViewId
        End Sub

        Public ReadOnly Property IsViewAttached As Boolean
            Get
                Return _View IsNot Nothing
            End Get
        End Property

        Public Function IsEmpty() As Boolean
            Return Conditions.Count = 0
        End Function

        ''' <summary>
        ''' True when no condition is complete, so nothing can be matched.
        ''' </summary>
        Public ReadOnly Property IsInactive As Boolean
            Get
                Return Not Conditions.Any(Function(c) c.IsComplete())
            End Get
        End Property

        ''' <summary>
        ''' Tells this match's conditions apart from other configurations.
        ''' </summary>
        Public Function GetSignatureDisplay() As String
            Return String.Join(" ", Conditions.Select(Function(c) c.GetSignature()))
        End Function

        ''' <summary>
        ''' Raised when the selection of the matched view changes; the sender is this match.
        ''' </summary>
        Public Event ViewSelectionChanged(sender As Object, e As ViewSelectionChangedEventArgs)

        Private Sub View_SelectionChanged(sender As Object, e As ViewSelectionChangedEventArgs) Handles _View.SelectionChanged
            RaiseEvent ViewSelectionChanged(Me, e)
        End Sub

        ''' <summary>
        ''' Writes the match, with its column names escaped for JSON, to a file readable without the
        ''' project's protection.
        ''' </summary>
        Public Sub GenerateShareFile(path As String)
            Dim copy As IDMatch = DirectCast(Clone(), IDMatch)
            For Each c In copy.Conditions
                c.MakeSharingSafe()
            Next
            copy.SaveAsUnsecured(path)
        End Sub

        Public Const XML_IDM_ROOT As String = "DalbeTraIDMatch"
        Private Const XML_IDM_PARENT_ID As String = "ParentId"
        Private Const XML_IDM_CONDITIONS As String = "Conditions"

        Public Overrides ReadOnly Property XML_ROOT As String
            Get
                Return XML_IDM_ROOT
            End Get
        End Property

        Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
            Dim elt As XmlElement = xmlDoc.CreateElement(rootName)
            elt.SetAttribute(XML_IDM_PARENT_ID, ParentId.ToString())
            Dim conditionsElt As XmlElement = xmlDoc.CreateElement(XML_IDM_CONDITIONS)
            For Each c In Conditions
                conditionsElt.AppendChild(c.ToXmlDefaultElement(xmlDoc))
            Next
            elt.AppendChild(conditionsElt)
            elt.AppendChild(ViewpointCondition.ToXmlDefaultElement(xmlDoc))
            Return elt
        End Function

        Protected Overrides Sub LoadXmlElementData(elt As XmlElement)
            If elt.HasAttribute(XML_IDM_PARENT_ID) Then _ParentId = Guid.Parse(elt.GetAttribute(XML_IDM_PARENT_ID))
            Conditions.Clear()
            For Each child As XmlElement In elt.ChildNodes.OfType(Of XmlElement)
                Select Case child.Name
                    Case XML_IDM_CONDITIONS
                        For Each c As XmlElement In child.ChildNodes.OfType(Of XmlElement)
                            Conditions.Add(New IDMatchCondition(c))
                        Next
                    Case ViewpointMatchCondition.XML_IDV_ROOT
                        ViewpointCondition.LoadXmlElement(child)
                End Select
            Next
        End Sub

    End Class

End Namespace
