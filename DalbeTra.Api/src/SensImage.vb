Imports System.Drawing.Imaging
Imports System.Xml

Namespace DalbeTra.Api

    ''' <summary>
    ''' An image stored in a project (board icons, pictures of board elements), referred to by its
    ''' id.
    ''' </summary>
    Public Class SensImage
        Inherits XmlSerializable

        ''' <summary>
        ''' Leaves Name and Image as Nothing, while ImageId still gets a new Guid from its
        ''' initializer; LoadXmlElementData replaces that id only when the element carries an
        ''' ImageId attribute.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Sub New(name As String, image As Bitmap)
            _Name = name
            _Image = image
        End Sub

        ''' <summary>
        ''' A fresh id is made for each instance, and loading writes the backing field directly, so
        ''' a saved image keeps its identity across save and load even though the property is
        ''' read-only.
        ''' </summary>
        Public ReadOnly Property ImageId As Guid = Guid.NewGuid()

        Private _Name As String
        Public Property Name As String
            Get
                Return _Name
            End Get
            Set(value As String)
                SetProperty(_Name, value)
            End Set
        End Property

        Private _Image As Bitmap
        Public Property Image As Bitmap
            Get
                Return _Image
            End Get
            Set(value As Bitmap)
                SetProperty(_Image, value)
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return Name
        End Function

        Public Const XML_SI_ROOT As String = "SensImage"
        Private Const XML_SI_ID As String = "ImageId"
        Private Const XML_SI_NAME As String = "Name"
        Private Const XML_SI_IMAGE As String = "Image"

        Public Overrides ReadOnly Property XML_ROOT As String
            Get
                Return XML_SI_ROOT
            End Get
        End Property

        Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
            Dim elt As XmlElement = xmlDoc.CreateElement(rootName)
            elt.SetAttribute(XML_SI_ID, ImageId.ToString())
            elt.SetAttribute(XML_SI_NAME, Name)
            ' When Image is Nothing, no child element is written, and loading reads the missing
            ' child back as Nothing, so an empty image survives a round trip.
            If Image IsNot Nothing Then elt.AppendChild(xmlDoc.CreateImageElement(XML_SI_IMAGE, Image, ImageFormat.Png))
            Return elt
        End Function

        Protected Overrides Sub LoadXmlElementData(elt As XmlElement)
            ' Without the attribute, the instance keeps its newly generated id. Guid.Parse throws
            ' a FormatException when the attribute text is not a Guid.
            If elt.HasAttribute(XML_SI_ID) Then _ImageId = Guid.Parse(elt.GetAttribute(XML_SI_ID))
            ' GetAttribute returns an empty string when the attribute is missing, so the name
            ' becomes empty rather than Nothing.
            Name = elt.GetAttribute(XML_SI_NAME)
            Dim imageNode As XmlNode = elt.Item(XML_SI_IMAGE)
            Image = If(imageNode Is Nothing, Nothing, XmlDocumentEx.ImageFromNode(imageNode))
        End Sub

    End Class

End Namespace
