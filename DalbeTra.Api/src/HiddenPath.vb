' Holds one path string and maps it to an XML element whose "Name" attribute carries the path. The
' element constructor hands the element to the inherited LoadXmlElement, and the overrides below
' supply the root name and the reading and writing of that attribute.
Imports System.Xml

Namespace DalbeTra.Api
Public Class HiddenPath
    Inherits XmlSerializable

#Region "CONSTANTS NAMES"
    Public Const XML_HP_ROOT As String = "HiddenPath"
    Private Const XML_HP_NAME As String = "Name"

#End Region

#Region "CONSTRUCTOR"
    Public Sub New()

    End Sub
    Public Sub New(Path As String)
        Me.Path = Path
    End Sub
    Public Sub New(Elt As XmlElement)
        LoadXmlElement(Elt)
    End Sub
#End Region

#Region "PROPERTIES"
    Private _Path As String
    Public Property Path As String
        Get
            Return _Path
        End Get
        Set(value As String)
            SetProperty(_Path, value, "Path")
        End Set
    End Property
#End Region

    Public Overrides Function ToString() As String
        Return Path
    End Function

#Region "XML SERIALIZATION"
    Public Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_HP_ROOT
        End Get
    End Property
    ''' <summary>
    ''' Only the "Name" attribute is read and any other attribute is ignored; if "Name" is absent,
    ''' Path keeps its prior value, which is Nothing for an instance built from an element.
    ''' </summary>
    Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)
        For Each attr As XmlAttribute In Elt.Attributes
            Select Case attr.Name
                Case XML_HP_NAME : Path = attr.Value
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Writes only the path, under whatever element name the caller passes, so the same data can be
    ''' stored under a name other than "HiddenPath".
    ''' </summary>
    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
        Dim elt As XmlElement
        elt = xmlDoc.CreateElement(rootName)
        elt.SetAttribute(XML_HP_NAME, Path)
        Return elt
    End Function
#End Region

End Class
End Namespace
