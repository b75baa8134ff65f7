' Pairs a parameter name with an expression string and round-trips the pair through XML as two
' attributes on one element. It overrides hooks of the XmlSerializable base: GetXmlNamedElement
' builds the element and LoadXmlElementData reads the attributes back. The XmlElement constructor
' hands its element straight to LoadXmlElement.
Imports System.Xml
Namespace DalbeTra.Api
Public Class ParameterConfigurationValue
    Inherits XmlSerializable

    Private _ParameterName As String
    Private _Expression As String

    Public Const XML_PCV_ROOT As String = "ParameterConfigurationValue"
    ''' <summary>
    ''' Reading matches this exact string, so documents written with it load only while it stays
    ''' unchanged.
    ''' </summary>
    Public Const XML_PCV_PARAMETER_NAME As String = "ParamaterName"
    Public Const XML_PCV_EXPRESSION As String = "Expression"

    Public Sub New()
    End Sub

    Public Sub New(Elt As XmlElement)
        LoadXmlElement(Elt)
    End Sub

    Public Sub New(name As String, expression As String)
        ParameterName = name
        Me.Expression = expression
    End Sub

    Public Property ParameterName As String
        Get
            Return _ParameterName
        End Get
        Set(value As String)
            ' Both setters route through the base SetProperty with the property's name instead of
            ' assigning the field directly.
            Me.SetProperty(Of String)(_ParameterName, value, "ParameterName")
        End Set
    End Property

    Public Property Expression As String
        Get
            Return _Expression
        End Get
        Set(value As String)
            Me.SetProperty(Of String)(_Expression, value, "Expression")
        End Set
    End Property

    Public Overrides Function ToString() As String
        ' For name Gain and expression 2*x this gives Gain:'2*x'.
        Return String.Format("{0}:'{1}'", ParameterName, Expression)
    End Function

    Public Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_PCV_ROOT
        End Get
    End Property

    ''' <summary>
    ''' The element takes the caller's rootName rather than XML_ROOT, and both values are stored as
    ''' attributes, not child elements.
    ''' </summary>
    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
        Dim elt As XmlElement = xmlDoc.CreateElement(rootName)
        elt.SetAttribute(XML_PCV_PARAMETER_NAME, ParameterName)
        elt.SetAttribute(XML_PCV_EXPRESSION, Expression)
        Return elt
    End Function

    ''' <summary>
    ''' Unrecognised attributes are ignored, and a missing attribute leaves that property at its
    ''' current value.
    ''' </summary>
    Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)
        For Each attr As XmlAttribute In Elt.Attributes
            Select Case attr.Name
                Case XML_PCV_PARAMETER_NAME
                    ParameterName = attr.Value
                Case XML_PCV_EXPRESSION
                    Expression = attr.Value
            End Select
        Next
    End Sub

    End Class

End Namespace
