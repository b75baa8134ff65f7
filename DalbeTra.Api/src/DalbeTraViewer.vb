' Base class for a named viewer that keeps its own parameter store, decides whether a linked file
' path may be opened, and round-trips its settings through XML. OpenLink sends every request
' through CanTryOpenLink before handing it to the overridable OpenLinkBase, so a subclass only
' implements the opening itself. The serialized element carries the concrete class name in the
' ViewerType attribute. GetTypeFromXmlElement reads that attribute back, so a caller can tell
' which subclass to build before LoadXmlElementData fills it in.
Imports System.Linq
Imports DalbeTra.Api

Namespace DalbeTra.Api
Public MustInherit Class DalbeTraViewer : Inherits XmlSerializable

    Public MustOverride ReadOnly Property Name As String

    Protected Sub New()

    End Sub

    ''' <summary>
    ''' The store receives a function rather than the current Name, so the name is read each time
    ''' the store invokes it; Name itself is abstract and supplied by the subclass.
    ''' </summary>
    Public ReadOnly Property ParametersStore As ParametersStore = New ParametersStore(Function() Name, False)
    Public Overridable ReadOnly Property RelativePathRoot As String

    ''' <summary>
    ''' AndAlso short-circuits, so OpenLinkBase is never reached for a path the type filter rejects.
    ''' Its untyped result is converted with CBool, so an override must return something convertible
    ''' to Boolean.
    ''' </summary>
    Public Function OpenLink(ByVal LinkPath As String, ByVal Append As Boolean)
        Return CanTryOpenLink(LinkPath) AndAlso CBool(OpenLinkBase(LinkPath, Append))
    End Function

    ''' <summary>
    ''' The base implementation opens nothing and reports failure, so a viewer that does not
    ''' override this gets False from OpenLink for every path.
    ''' </summary>
    Protected Overridable Function OpenLinkBase(ByVal LinkPath As String, ByVal Append As Boolean)
        Return False
    End Function


#Region "PreviewLimitedFileTypes"
    Public Function CanTryOpenLink(ByVal LinkPath As String) As Boolean
        ' With limiting switched off, every path is allowed, whatever the filter text holds.
        If Not PreviewLimitedFileTypes Then Return True
        ' Example: "*.ifc, *.nwd" becomes {"ifc","nwd"}. Matching is a case-insensitive EndsWith
        ' without the dot, so "specifc" passes.
        Dim Filters = If(PreviewFileTypesFilter, "").Replace(".", "").Replace("*", "").Replace(" ", "").Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
        ' With limiting on, a filter that reduces to no extensions, such as Nothing or "*.",
        ' rejects every path rather than allowing all of them.
        If IsNullOrEmpty(Filters) Then Return False
        Return Filters.Any(Function(ext As String) LinkPath.EndsWith(ext, StringComparison.OrdinalIgnoreCase))
    End Function

    Private _PreviewLimitedFileTypes As Boolean = False
    ''' <summary>
    ''' Before trying to open a linked file in the viewer is the Limited FileTypes features is activated, we must check if the file is of a supported type.
    ''' In case there is an Infinite loop is trying to open (with IxleRel) a file of the same type as the viewer itself (ex Vs4 in Vs4 in Vs4...)
    ''' </summary>
    Public Property PreviewLimitedFileTypes As Boolean
        Get
            Return _PreviewLimitedFileTypes
        End Get
        Set(ByVal value As Boolean)
            SetProperty(_PreviewLimitedFileTypes, value, XML_VW_VIEWER_PREVIEW_LIMITED_TYPES)
        End Set
    End Property

    Private _PreviewFileTypesFilter As String
    Public Property PreviewFileTypesFilter As String
        Get
            Return _PreviewFileTypesFilter
        End Get
        Set(ByVal value As String)
            SetProperty(_PreviewFileTypesFilter, value, XML_VW_VIEWER_PREVIEW_TYPE_FILTER)
        End Set
    End Property
#End Region

    Public Overrides Function ToString() As String
        Return Name
    End Function

#Region "XML Serialization"
    Public Const XML_VW_ROOT As String = "Viewer"
    Public Const XML_VW_VIEWER_TYPE As String = "ViewerType"
    Public Const XML_VW_VIEWER_PREVIEW_LIMITED_TYPES As String = "PreviewLimitedFileTypes"
    Public Const XML_VW_VIEWER_PREVIEW_TYPE_FILTER As String = "PreviewFileTypesFilter"
    Public NotOverridable Overrides ReadOnly Property XML_ROOT() As String
        Get
            Return XML_VW_ROOT
        End Get
    End Property

    Protected Overrides Function GetXmlNamedElement(ByVal xmlDoc As XmlDocumentEx, ByVal rootName As String) As System.Xml.XmlElement
        Dim Root = xmlDoc.CreateElement(rootName)
        ' Only the runtime class name is stored, without its namespace, and GetTypeFromXmlElement
        ' returns exactly this text.
        Root.SetAttribute(XML_VW_VIEWER_TYPE, Me.GetType().Name)
        Root.SetAttribute(XML_VW_VIEWER_PREVIEW_LIMITED_TYPES, PreviewLimitedFileTypes.ToString)
        Root.SetAttribute(XML_VW_VIEWER_PREVIEW_TYPE_FILTER, PreviewFileTypesFilter)
        Root.AppendChild(ParametersStore.ToXmlDefaultElement(xmlDoc))
        Return Root
    End Function

    ''' <summary>
    ''' A ParametersStore child loads into the existing store instead of replacing it, and the
    ''' ViewerType attribute is ignored here. Boolean.Parse throws on any text other than True or
    ''' False, in any letter case.
    ''' </summary>
    Protected Overrides Sub LoadXmlElementData(ByVal Elt As System.Xml.XmlElement)
        For Each XmlNode As Xml.XmlElement In Elt.ChildNodes
            Select Case XmlNode.Name
                Case "ParametersStore"
                    ParametersStore.LoadXmlElement(XmlNode)
            End Select
        Next
        For Each attr As Xml.XmlAttribute In Elt.Attributes
            Select Case attr.Name
                Case XML_VW_VIEWER_PREVIEW_LIMITED_TYPES
                    PreviewLimitedFileTypes = Boolean.Parse(attr.Value)
                Case XML_VW_VIEWER_PREVIEW_TYPE_FILTER
                    PreviewFileTypesFilter = attr.Value
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Protected elements are unprotected first so the attribute can be read. An element without
    ''' the attribute yields an empty string, as XmlElement.GetAttribute returns for a missing
    ''' attribute.
    ''' </summary>
    Public Shared Function GetTypeFromXmlElement(ByVal Elt As Xml.XmlElement) As String
        Dim unprotElt As Xml.XmlElement = Elt
        If XmlSerializable.IsProtectedElement(Elt) Then
            unprotElt = XmlSerializable.UnprotectElement(Elt)
        End If
        Return unprotElt.GetAttribute(XML_VW_VIEWER_TYPE)
    End Function

#End Region
End Class
End Namespace
