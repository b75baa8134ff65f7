' Holds one pairing of a Timeliner field name with a data source property name and stores it as an
' XML element with one attribute for each name. GetXmlNamedElement writes both attributes, and
' LoadXmlElementData reads them back into the properties.
Imports DalbeTra.Api
Imports System.Xml

Public Class TimelinerToViewMapping
    Inherits XmlSerializable

    Public Const XML_TTVM_ROOT As String = "TimelinerToViewMapping"
    Public Const XML_TTVM_TIMELINER_FIELD As String = "TimelinerField"
    Public Const XML_TTVM_DATASOURCE_PROPERTY As String = "DataSourceProperty"

    Sub New()
    End Sub

    Sub New(ElT As XmlElement)
        MyBase.New()
        ' Fills the properties from the given element at construction time.
        LoadXmlElement(ElT)
    End Sub

    Public Property TimelinerField As String

    Public Property DataSourceProperty As String

    Public Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_TTVM_ROOT
        End Get
    End Property

    Protected Overrides Function GetXmlNamedElement(xmldoc As XmlDocumentEx, rootName As String) As XmlElement
        Dim retour = xmldoc.CreateElement(rootName)
        retour.SetAttribute(XML_TTVM_TIMELINER_FIELD, Me.TimelinerField)
        retour.SetAttribute(XML_TTVM_DATASOURCE_PROPERTY, Me.DataSourceProperty)
        Return retour
    End Function

    Protected Overrides Sub LoadXmlElementData(ByVal Elt As XmlElement)
        ' Attributes with other names are ignored, and a missing attribute leaves its property
        ' unchanged (Nothing on a new instance).
        For Each attr As XmlAttribute In Elt.Attributes
            Select Case attr.Name
                Case XML_TTVM_TIMELINER_FIELD
                    Me.TimelinerField = attr.Value
                Case XML_TTVM_DATASOURCE_PROPERTY
                    Me.DataSourceProperty = attr.Value
            End Select
        Next
    End Sub
End Class
