Imports DalbeTra.Api
Imports System.Xml

''' <summary>
''' One rule of a generic transfer to Timeliner: the matched rows' values of a view column,
''' aggregated by Transformation, go into a Timeliner field. Property names match the rules grid's
''' DataPropertyName.
''' </summary>
Public Class TimelinerTransferRule
    Inherits XmlSerializable

    ''' <summary>
    ''' These are the saved element's name and its attribute names. Renaming any of them stops rules
    ''' that were already saved from loading their values.
    ''' </summary>
    Public Const XML_TTR_ROOT As String = "TimelinerTransferRule"
    Public Const XML_TTR_VIEW_PROPERTY As String = "ViewPropertyName"
    Public Const XML_TTR_TIMELINER_FIELD As String = "TimelinerFieldName"
    Public Const XML_TTR_TRANSFORMATION As String = "Transformation"

    Sub New()
    End Sub

    Sub New(Elt As XmlElement)
        MyBase.New()
        LoadXmlElement(Elt)
    End Sub

    Public Property ViewPropertyName As String

    Public Property TimelinerFieldName As String

    ''' <summary>
    ''' The default is First, so an element with no Transformation attribute loads as First.
    ''' </summary>
    Public Property Transformation As AggregateFunction = AggregateFunction.First

    Public Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_TTR_ROOT
        End Get
    End Property

    ''' <summary>
    ''' Writes the three properties as attributes of one element. Transformation is stored by its
    ''' enum name, which LoadXmlElementData turns back into the enum with EnumFromString.
    ''' </summary>
    Protected Overrides Function GetXmlNamedElement(xmldoc As XmlDocumentEx, rootName As String) As XmlElement
        Dim elt = xmldoc.CreateElement(rootName)
        elt.SetAttribute(XML_TTR_VIEW_PROPERTY, ViewPropertyName)
        elt.SetAttribute(XML_TTR_TIMELINER_FIELD, TimelinerFieldName)
        elt.SetAttribute(XML_TTR_TRANSFORMATION, Transformation.ToString)
        Return elt
    End Function

    Protected Overrides Sub LoadXmlElementData(ByVal Elt As XmlElement)
        ' Unknown attributes are ignored, and a missing attribute leaves its property unchanged.
        ' For example, an element with only ViewPropertyName="Cost" loads with TimelinerFieldName
        ' as Nothing and Transformation as First.
        For Each attr As XmlAttribute In Elt.Attributes
            Select Case attr.Name
                Case XML_TTR_VIEW_PROPERTY
                    ViewPropertyName = attr.Value
                Case XML_TTR_TIMELINER_FIELD
                    TimelinerFieldName = attr.Value
                Case XML_TTR_TRANSFORMATION
                    Transformation = ConvertUtils.EnumFromString(Of AggregateFunction)(attr.Value)
            End Select
        Next
    End Sub
End Class
