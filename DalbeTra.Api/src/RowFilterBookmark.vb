' Stores a named row filter expression and the places where it may be shown, and round-trips them
' through XML as a serializable object. The filter is kept as text and evaluated only on demand
' against a ParametersStore. Name and Locations are written as attributes of the root element, and
' the filter text as a RowFilter child element. Loading reads them back by name.
Imports System.Xml
Namespace DalbeTra.Api

    Public Class RowFilterBookmark
        Inherits XmlSerializable

#Region "Attributes"

        ''' <summary>The bookmark name</summary>
        Private _Name As String = "New Bookmark"

        ''' <summary>The serialized row filter</summary>
        Private _RowFilter As String = ""

        ''' <summary>The list of places where the bookmark can be displayed</summary>
        Private _Locations As BookmarkLocations = BookmarkLocations.ToolbarMenus

#End Region

#Region "Construction"

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Starts from the field defaults, so anything the element lacks stays at "New Bookmark",
        ''' an empty filter and ToolbarMenus.
        ''' </summary>
        Public Sub New(ByVal Elt As XmlElement)
            MyBase.New()
            LoadXmlElement(Elt)
        End Sub

#End Region

#Region "Properties"

        Public Property Name As String
            Get
                Return _Name
            End Get
            Set(ByVal value As String)
                Me.SetProperty(_Name, value, XML_SRF_NAME)
            End Set
        End Property

        Public Property RowFilter As String
            Get
                Return _RowFilter
            End Get
            Set(ByVal value As String)
                SetProperty(_RowFilter, value, XML_SRF_ROW_FILTER)
            End Set
        End Property

        Public Function EvaluateFilter(ByVal store As ParametersStore) As Object
            ' Nothing is cached, so the filter text is evaluated again against the given store on
            ' every call.
            Return DalbeTra.Api.ExpressionEvaluator.Evaluate(Me.RowFilter, store, True)
        End Function

        Public Property Locations As BookmarkLocations
            Get
                Return _Locations
            End Get
            Set(ByVal value As BookmarkLocations)
                SetProperty(_Locations, value, XML_SRF_LOCATIONS)
            End Set
        End Property

#End Region

#Region "Serialization"

        Public Overrides ReadOnly Property XML_ROOT As String
            Get
                Return XML_SRF_ROOT
            End Get
        End Property

        Public Const XML_SRF_ROOT As String = "RowFilterBookmark"
        Private Const XML_SRF_NAME As String = "Name"
        Private Const XML_SRF_ROW_FILTER As String = "RowFilter"
        Private Const XML_SRF_LOCATIONS As String = "Locations"

        Protected Overrides Function GetXmlNamedElement(ByVal xmlDoc As XmlDocumentEx, ByVal rootName As String) As System.Xml.XmlElement
            'Main node
            Dim BmkElt As XmlElement = xmlDoc.CreateElement(rootName)
            BmkElt.SetAttribute(XML_SRF_NAME, Name)
            ' Written as the enum's text form and parsed back with ConvertUtils.EnumFromString on
            ' load.
            BmkElt.SetAttribute(XML_SRF_LOCATIONS, Locations.ToString())

            Dim FilterElt As XmlElement = xmlDoc.CreateElement(XML_SRF_ROW_FILTER, RowFilter)
            BmkElt.AppendChild(FilterElt)

            Return BmkElt
        End Function

        ''' <summary>
        ''' Matching uses exact node and attribute names. Unknown children and attributes are
        ''' ignored, and missing ones leave the current values unchanged. Values are assigned
        ''' through the public setters.
        ''' </summary>
        Protected Overrides Sub LoadXmlElementData(ByVal Elt As System.Xml.XmlElement)

            'Children
            For Each chNode As XmlNode In Elt.ChildNodes
                Select Case chNode.Name
                    Case XML_SRF_ROW_FILTER
                        ' InnerText takes the element's whole text content as the filter.
                        Me.RowFilter = chNode.InnerText
                End Select
            Next

            'Attributes
            For Each at As XmlAttribute In Elt.Attributes
                Select Case at.Name
                    Case XML_SRF_NAME
                        Me.Name = at.Value
                    Case XML_SRF_LOCATIONS
                        Me.Locations = ConvertUtils.EnumFromString(Of BookmarkLocations)(at.Value)
                End Select
            Next

        End Sub

#End Region

#Region "Gadgets"

        Public Overrides Function ToString() As String
            ' RowFilter?.Length gives an empty length instead of throwing when the filter is
            ' Nothing.
            Return String.Format("{0}; Length: {1}; Locations:{2}", Name, RowFilter?.Length, Locations)
        End Function

#End Region

    End Class

End Namespace
