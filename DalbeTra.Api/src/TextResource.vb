' Holds a text value with a classification (Text, Url or File) and round-trips both as attributes
' of one XML element through the XmlSerializable base. Each property setter hands its XML tag name
' to the base SetProperty. GetResourceType classifies an arbitrary string by trying URI parsing
' first, then a www prefix, then path parsing.
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports System.Xml

Namespace DalbeTra.Api


Public Class TextResource
    Inherits XmlSerializable

    ''' <summary>
    ''' Xml Root Tag
    ''' </summary>
    ''' <remarks></remarks>
    Public Const XML_TR_ROOT As String = "TextResource"


    ''' <summary>
    ''' Xml Tag for node Text
    ''' </summary>
    ''' <remarks></remarks>
    Private Const XML_TR_TEXT As String = "Text"

    ''' <summary>
    ''' Xml Tag for resource type
    ''' </summary>
    ''' <remarks></remarks>
    Private Const XML_TR_RESOURCE_TYPE As String = "ResourceType"


    Public Sub New()

    End Sub


    ''' <summary>
    ''' The type is set to Text whatever the content; GetResourceType is not consulted here.
    ''' </summary>
    Public Sub New(Text As String)
        Me.Text = Text
        Me.ResourceType = TextResourceType.Text
    End Sub

    Public Sub New(Elt As XmlElement)
        Me.LoadXmlElement(Elt)
    End Sub

    Private _Text As String
    Public Property Text() As String
        Get
            Return _Text
        End Get
        Set(Value As String)
            SetProperty(_Text, Value, XML_TR_TEXT)
        End Set
    End Property

    Private _ResourceType As TextResourceType = TextResourceType.Text

    Public Property ResourceType As TextResourceType
        Get
            Return _ResourceType
        End Get
        Set(value As TextResourceType)
            SetProperty(_ResourceType, value, XML_TR_RESOURCE_TYPE)
        End Set
    End Property

    ''' <summary>
    ''' Returns the resourcetype matching the given text.
    ''' </summary>
    Public Shared Function GetResourceType(Text As String) As TextResourceType
        ' Null or empty strings are Text.
        If String.IsNullOrEmpty(Text) Then
            Return TextResourceType.Text
        End If

        Dim t As Uri = Nothing
        ' For absolute URIs, http and https give Url, file gives File, and any other scheme such
        ' as "mailto:x" gives Text.
        If Uri.TryCreate(Text, UriKind.Absolute, t) Then
            If t.Scheme = Uri.UriSchemeHttp OrElse t.Scheme = Uri.UriSchemeHttps Then
                Return TextResourceType.Url
            ElseIf t.Scheme = Uri.UriSchemeFile Then
                Return TextResourceType.File
            Else
                Return TextResourceType.Text
            End If
        Else
            If Text.ToLower().StartsWith("www.") AndAlso Uri.IsWellFormedUriString(Text, UriKind.RelativeOrAbsolute) Then
                Return TextResourceType.Url
            Else
                ' Only whether the Path calls throw matters; their results are discarded, and any
                ' exception makes the string Text.
                Try
                    System.IO.Path.GetFileName(Text)
                    System.IO.Path.GetDirectoryName(Text)
                    Return TextResourceType.File
                Catch ex As Exception
                    Return TextResourceType.Text
                End Try
            End If
        End If
    End Function

    Public Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_TR_ROOT
        End Get
    End Property

    Protected Overrides Sub LoadXmlElementData(Elt As System.Xml.XmlElement)
        ' Unknown attributes are ignored, and a missing attribute leaves the current or default
        ' value in place.
        For Each att As XmlAttribute In Elt.Attributes()
            Dim name As String = att.Name
            Select Case name
                Case XML_TR_TEXT
                    Text = att.Value
                Case XML_TR_RESOURCE_TYPE
                    ResourceType = ConvertUtils.EnumFromString(Of TextResourceType)(att.Value)
            End Select
        Next
    End Sub

    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
        Dim elt As XmlElement = xmlDoc.CreateElement(rootName)
        elt.SetAttribute(XML_TR_TEXT, Me.Text)
        ' The enum is written by name, matching the string conversion in LoadXmlElementData.
        elt.SetAttribute(XML_TR_RESOURCE_TYPE, Me.ResourceType.ToString())

        Return elt
    End Function


End Class

End Namespace
