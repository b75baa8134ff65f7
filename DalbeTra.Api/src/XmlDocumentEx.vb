#Region "Imports"

Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports System.Xml

#End Region 'Imports

Namespace DalbeTra.Api

    ''' <summary>
    ''' Extends XmlDocument with helpers that write drawing and layout values as attributes or text.
    ''' Each helper has a shared reader that parses the same attribute names back. XmlSerializable
    ''' builds and loads all its documents with this type.
    ''' </summary>
    Public Class XmlDocumentEx

#Region " Methods "

        Inherits XmlDocument

        Public Overloads Function CreateElement(ByVal Name As String, ByVal Value As String) As XmlElement

            ' The value is stored as text content, and InnerText escapes markup characters, so a
            ' value such as "<a>" is kept literally rather than parsed as XML.
            Dim res As XmlElement = MyBase.CreateElement(Name)
            res.InnerText = Value
            Return res
        End Function

        Public Overloads Function CreateElement(ByVal NodeName As String, ByVal AttributeName As String, ByVal AttributeValue As String) As XmlElement

            Dim res As XmlElement = MyBase.CreateElement(NodeName)
            res.SetAttribute(AttributeName, AttributeValue)
            Return res
        End Function

        ''' <summary>
        ''' Writes the four ARGB channels as decimal attributes from 0 to 255. ColorFromNode reads
        ''' back exactly these four names.
        ''' </summary>
        Public Function CreateColorElement(ByVal Name As String, ByVal Color As System.Drawing.Color) As XmlElement

            Dim Res As XmlElement = MyBase.CreateElement(Name)

            Res.SetAttribute("red", CStr(Color.R))
            Res.SetAttribute("green", CStr(Color.G))
            Res.SetAttribute("blue", CStr(Color.B))
            Res.SetAttribute("alpha", CStr(Color.A))

            Return Res
        End Function

        Public Shared Function ColorFromNode(ByVal node As XmlNode) As Color
            ' The arguments are in FromArgb order: alpha, red, green, blue. A missing attribute
            ' leaves Attributes(...) as Nothing, so reading .Value throws, and a value above 255
            ' makes CByte throw OverflowException.
            Return Color.FromArgb(CByte(node.Attributes("alpha").Value),
                                  CByte(node.Attributes("red").Value),
                                  CByte(node.Attributes("green").Value),
                                  CByte(node.Attributes("blue").Value))
        End Function

        Public Function CreatePointElement(ByVal Name As String, ByVal pt As System.Drawing.Point) As XmlElement
            Dim Res As XmlElement = MyBase.CreateElement(Name)

            Res.SetAttribute("x", CStr(pt.X))
            Res.SetAttribute("y", CStr(pt.Y))

            Return Res
        End Function

        Public Shared Function PointFromNode(ByVal node As XmlNode) As Point

            ' Values are written with CStr and read with CInt, so "12" and "-5" round-trip to
            ' Point(12, -5).
            Dim pt As New Point(CInt(node.Attributes("x").Value), CInt(node.Attributes("y").Value))

            Return pt
        End Function

        Public Function CreateSizeElement(ByVal Name As String, ByVal Size As System.Drawing.Size) As XmlElement
            Dim Res As XmlElement = MyBase.CreateElement(Name)

            Res.SetAttribute("height", CStr(Size.Height))
            Res.SetAttribute("width", CStr(Size.Width))

            Return Res
        End Function

        Public Shared Function SizeFromNode(ByVal node As XmlNode) As Size

            ' Size takes width before height. The attributes were written height first, but
            ' attribute order does not matter when reading by name.
            Dim Size As New Size(CInt(node.Attributes("width").Value), CInt(node.Attributes("height").Value))

            Return Size
        End Function

        Public Function CreatePaddingElement(ByVal Name As String, ByVal pad As Padding) As XmlElement

            Dim Res As XmlElement = MyBase.CreateElement(Name)

            Res.SetAttribute("left", CStr(pad.Left))
            Res.SetAttribute("top", CStr(pad.Top))
            Res.SetAttribute("right", CStr(pad.Right))
            Res.SetAttribute("bottom", CStr(pad.Bottom))

            Return Res
        End Function

        Public Shared Function PaddingFromNode(ByVal node As XmlNode) As Padding

            ' The arguments follow the Padding constructor order: left, top, right, bottom. This
            ' matches the names written by CreatePaddingElement.
            Dim pad As New Padding(CInt(node.Attributes("left").Value), CInt(node.Attributes("top").Value), CInt(node.Attributes("right").Value), CInt(node.Attributes("bottom").Value))

            Return pad
        End Function

        ''' <summary>
        ''' Encodes the image in the given format, then stores the bytes as Base64 text through the
        ''' two-argument CreateElement. Every 3 bytes become 4 characters, so a 3000-byte PNG
        ''' becomes 4000 characters.
        ''' </summary>
        Public Function CreateImageElement(ByVal Name As String, image As Bitmap, Format As ImageFormat)
            Dim b As String

            Using mstream As New IO.MemoryStream()
                image.Save(mstream, Format)
                b = Convert.ToBase64String(mstream.ToArray())
            End Using

            Dim Res = CreateElement(Name, b)

            Return Res
        End Function

        Public Shared Function ImageFromNode(ByVal node As XmlNode) As Bitmap

            Dim image As Bitmap
            Using mstream As New IO.MemoryStream(Convert.FromBase64String(node.InnerText))
                ' Image.FromStream needs its stream open for the image's whole lifetime. New
                ' Bitmap(img) therefore copies the pixels before both the image and the stream are
                ' disposed.
                Using img As Drawing.Image = Drawing.Image.FromStream(mstream)
                    image = New Bitmap(img)
                End Using
            End Using

            Return image
        End Function

#End Region 'Methods

    End Class

End Namespace
