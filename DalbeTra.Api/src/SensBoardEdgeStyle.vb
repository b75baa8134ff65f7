Namespace DalbeTra.Api
''' <summary>
''' Represents the way Edges are drawn within a Board
''' </summary>
''' <remarks></remarks>
Partial Public Class SensBoardEdgeStyle : Inherits XmlSerializable

#Region "Constants"

    ''' <summary>
    ''' This is public so that containers can find this element by name. The element itself is
    ''' written under whatever rootName the caller passes.
    ''' </summary>
    Public Const XML_BES_ROOT As String = "SensBoardEdgeStyle"

    'Edge style properties xml nodes
    Private Const XML_BES_ABSOLUTE As String = "Absolute"
    Private Const XML_BES_EXTENT As String = "Extent"

#End Region

#Region "Fields"

    Private _Absolute As Boolean = False
    ''' <summary>
    ''' The default extent is 100 and is kept when the XML has no Extent attribute.
    ''' </summary>
    Private _Extent As Integer = 100

#End Region

#Region "Properties"

    ''' <summary>
    ''' When False, the extent value is computed relatively to the dimensions of the container;
    ''' When True, the extent value is computed as an absolute number of pixels
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Absolute As Boolean
        Get
            Return _Absolute
        End Get
        Set(value As Boolean)
            Me.SetProperty(_Absolute, value, XML_BES_ABSOLUTE)
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the distance between two connected Edges
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Extent As Integer
        Get
            Return _Extent
        End Get
        Set(value As Integer)
            ' Assigning the current value again skips SetProperty entirely.
            If Not Equals(value, _Extent) Then
                If value < 0 OrElse value > 10000 Then
                    Throw New ArgumentOutOfRangeException(XML_BES_EXTENT, value, $"Edge extent must be between {0} and {10000}")
                End If
                Me.SetProperty(_Extent, value, XML_BES_EXTENT)
            End If
        End Set
    End Property

#End Region

#Region "Xml"

    ''' <inheritdoc/>
    Public Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_BES_ROOT
        End Get
    End Property

    ''' <inheritdoc/>
    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As Xml.XmlElement

        Dim myElement As Xml.XmlElement = xmlDoc.CreateElement(rootName)
        ' Boolean.ToString writes "True" or "False", which Boolean.Parse reads back on load.
        myElement.SetAttribute(XML_BES_ABSOLUTE, Me.Absolute.ToString)
        myElement.SetAttribute(XML_BES_EXTENT, CStr(Me.Extent))

        Return myElement

    End Function

    ''' <inheritdoc/>
    Protected Overrides Sub LoadXmlElementData(Elt As Xml.XmlElement)

        'Loads settings
        For Each xmlAttb As Xml.XmlAttribute In Elt.Attributes
            With xmlAttb
                ' Names match case-sensitively, and unknown attributes are ignored. Values go
                ' through the property setters, so Extent's checks apply on load. Malformed text
                ' makes Parse throw FormatException.
                Select Case .Name

                    Case XML_BES_ABSOLUTE : Me.Absolute = Boolean.Parse(.Value)

                    Case XML_BES_EXTENT : Me.Extent = Integer.Parse(.Value)

                End Select
            End With
        Next


    End Sub

#End Region

End Class
End Namespace
