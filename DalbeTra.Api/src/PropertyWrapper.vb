' Identifies one model property by category, name, type name, numeric Id and Guid. All five are
' read-only from outside and are set only by the constructors, FromFullName, or loading from XML.
' Two wrappers are equal when their signatures, built from FullName, Id and Guid, match and their
' type names agree. IsValid decides whether FullName shows the Category.Property form or a
' placeholder, so it affects both display and equality.
Imports DalbeTra.Api

Namespace DalbeTra.Api
''' <summary>
''' Model Property Wrapper
''' </summary>
Public Class PropertyWrapper : Inherits XmlSerializable
    Public Const SPLITTER As String = "."

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Id and Guid keep their type defaults unless one of the longer overloads sets them.
    ''' </summary>
    Public Sub New(ByVal PropCategory As String, ByVal PropName As String, ByVal PropTypeName As String)
        _Category = PropCategory
        _PropertyName = PropName
        _TypeName = PropTypeName
    End Sub

    Public Sub New(ByVal PropCategory As String, ByVal PropName As String, ByVal PropTypeName As String, ByVal Id As Long)
        _Category = PropCategory
        _PropertyName = PropName
        _TypeName = PropTypeName
        _Id = Id
    End Sub

    Public Sub New(ByVal PropCategory As String, ByVal PropName As String, ByVal PropTypeName As String, ByVal Id As Long, ByVal guid As Guid)
        _Category = PropCategory
        _PropertyName = PropName
        _TypeName = PropTypeName
        _Id = Id
        _Guid = guid
    End Sub

    Public Sub New(ByVal Element As Xml.XmlElement)
        LoadXmlElement(Element)
    End Sub

    ''' <summary>
    ''' Splits on the dot and keeps only the first two parts: "Geometry.Volume" gives category
    ''' Geometry and property Volume, while "A.B.C" drops C. The type is always recorded as
    ''' System.String. A name with no dot has no second part, so the index fails and the caller gets
    ''' an ArgumentException naming the expected pattern.
    ''' </summary>
    Public Shared Function FromFullName(ByVal fullname As String) As PropertyWrapper
        Try
            Dim pw = New PropertyWrapper
            pw._Category = Split(fullname, ".")(0)
            pw._PropertyName = Split(fullname, ".")(1)
            pw._TypeName = GetType(String).FullName
            Return pw
        Catch ex As Exception
            Throw New ArgumentException(String.Format("'{0}' is not a valid property pattern, must be of the form 'Category.Property'", fullname))
        End Try
    End Function

    Public Overrides Function ToString() As String
        Return FullName
    End Function

    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        If Not TypeOf obj Is PropertyWrapper Then Return False
        Return Me = CType(obj, PropertyWrapper)
    End Function

    ''' <summary>
    ''' Nothing equals only Nothing. Otherwise the signatures and TypeName must both match. Category
    ''' and PropertyName take part only through FullName, so all invalid wrappers share the
    ''' &lt;Unset&gt; name and differ only by Id, Guid and type.
    ''' </summary>
    Public Shared Operator =(ByVal pw1 As PropertyWrapper, ByVal pw2 As PropertyWrapper) As Boolean
        If pw1 Is Nothing Then Return pw2 Is Nothing
        If pw2 Is Nothing Then Return False
        Return pw1.GetSignature = pw2.GetSignature AndAlso pw1.TypeName = pw2.TypeName
    End Operator

    Public Shared Operator <>(ByVal nwp1 As PropertyWrapper, ByVal nwp2 As PropertyWrapper) As Boolean
        Return (Not (nwp1 = nwp2))
    End Operator

    Private _Category As String
    Public ReadOnly Property Category() As String
        Get
            Return _Category
        End Get
    End Property

    Private _PropertyName As String
    Public ReadOnly Property PropertyName() As String
        Get
            Return _PropertyName
        End Get
    End Property

    ''' <summary>
    ''' Built with SPLITTER, so Category Geo and PropertyName Volume give Geo.Volume.
    ''' </summary>
    Public ReadOnly Property FullName() As String
        Get
            If IsValid() Then
                Return Category & SPLITTER & PropertyName
            Else
                Return "<Unset>"
            End If
        End Get
    End Property

    Private _TypeName As String
    Public ReadOnly Property TypeName() As String
        Get
            Return _TypeName
        End Get
    End Property

    Private _Id As Long
    Public ReadOnly Property Id() As Long
        Get
            Return _Id
        End Get
    End Property

    Private _Guid As Guid
    Public ReadOnly Property Guid() As Guid
        Get
            Return _Guid
        End Get
    End Property

    Public ReadOnly Property Self() As PropertyWrapper
        Get
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' The two parts are concatenated before the blank test, so one non-blank part is enough. For
    ''' example, Category Geo with PropertyName Nothing is valid, and its FullName is "Geo.".
    ''' </summary>
    Public Function IsValid() As Boolean
        Return (Not String.IsNullOrWhiteSpace(Category & PropertyName))
    End Function

    ''' <summary>
    ''' The format is FullName:Id:Guid, such as Geo.Volume:42: followed by the Guid text. TypeName
    ''' is left out here, and the = operator checks it separately.
    ''' </summary>
    Public Function GetSignature() As String
        Return String.Format("{0}:{1}:{2}", FullName, Id, Guid)
    End Function

#Region "Serialization"
#Region "Xml"
    Public Const XML_PW_ROOT As String = "PropertyWrapper"
    Public Const XML_PW_CAT As String = "Category"
    Public Const XML_PW_PROP As String = "PropertyName"
    Public Const XML_PW_TYPE As String = "PropertyType"
    Public Const XML_PW_ID As String = "PropertyId"
    Public Const XML_PW_GUID As String = "PropertyGuid"
    Public Overrides ReadOnly Property XML_ROOT() As String
        Get
            Return XML_PW_ROOT
        End Get
    End Property

    Protected Overrides Function GetXmlNamedElement(ByVal xmlDoc As XmlDocumentEx, ByVal rootName As String) As System.Xml.XmlElement
        Dim Root = xmlDoc.CreateElement(rootName)
        Root.SetAttribute(XML_PW_CAT, Category)
        Root.SetAttribute(XML_PW_PROP, PropertyName)
        Root.SetAttribute(XML_PW_TYPE, TypeName)
        Root.SetAttribute(XML_PW_ID, Id.ToString)
        Root.SetAttribute(XML_PW_GUID, Guid.ToString)
        Return Root
    End Function

    ''' <summary>
    ''' Fields are assigned directly because the properties are read-only. Missing attributes leave
    ''' the current values, and malformed PropertyId or PropertyGuid text makes Long.Parse or
    ''' Guid.Parse throw.
    ''' </summary>
    Protected Overrides Sub LoadXmlElementData(ByVal Elt As System.Xml.XmlElement)
        For Each attr As Xml.XmlAttribute In Elt.Attributes
            Select Case attr.Name
                Case XML_PW_CAT
                    _Category = attr.Value
                Case XML_PW_PROP
                    _PropertyName = attr.Value
                Case XML_PW_TYPE
                    _TypeName = attr.Value
                Case XML_PW_ID
                    _Id = Long.Parse(attr.Value)
                Case XML_PW_GUID
                    _Guid = Guid.Parse(attr.Value)
            End Select
        Next
    End Sub
#End Region
#End Region
End Class
End Namespace
