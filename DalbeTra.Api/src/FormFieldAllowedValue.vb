' Pairs an arbitrary value with an optional display label, and falls back to the value's own text
' when no label is set.
Imports System.Xml

Namespace DalbeTra.Api
Public Class FormFieldAllowedValue
    Inherits XmlSerializable
#Region "Private Fields"
    Dim _DisplayName As String
    Dim _value As Object
    Private XML_FAV_ROOT As String = "FormFieldAllowedValue"
#End Region


    ''' <summary>
    ''' When displayName is omitted or empty, the label stays unset and DisplayName derives it from
    ''' the value instead.
    ''' </summary>
    Public Sub New(value As Object, Optional displayName As String = "")
        _value = value
        _DisplayName = displayName
    End Sub

    Public Property DisplayName As String
        Get
            ' Empty and Nothing labels are treated alike. For example, New
            ' FormFieldAllowedValue(42) reports "42", and a Nothing value with no label reports an
            ' empty string.
            If String.IsNullOrEmpty(_DisplayName) Then
                If Value IsNot Nothing Then
                    Return Value.ToString
                Else
                    Return ""
                End If
            Else
                Return _DisplayName
            End If
        End Get
        Set(value As String)
            ' Assigning an empty string here brings back the fallback to the value's text.
            SetProperty(_DisplayName, value, "DisplayName")
        End Set
    End Property

    Public Property Value As Object
        Get
            Return _value
        End Get
        Set(value As Object)
            SetProperty(_value, value, "Value")
        End Set
    End Property

#Region "Xml Serialization"


    Protected Overrides Sub LoadXmlElementData(Elt As Xml.XmlElement)
        Return
    End Sub

    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As Xml.XmlElement
        Return Nothing
    End Function

    ''' <summary>
    ''' Serialization identifies this type by the fixed element name held in XML_FAV_ROOT.
    ''' </summary>
    Public Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_FAV_ROOT
        End Get
    End Property

#End Region

End Class
End Namespace
