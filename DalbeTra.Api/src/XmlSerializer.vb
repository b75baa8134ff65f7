Imports System.IO, System.Xml, System.Reflection, Newtonsoft.Json
Imports Microsoft.VisualBasic.ApplicationServices
Namespace DalbeTra.Api
Public Class XmlSerializableInfo

    ''' <summary>
    ''' Set to True only when the constructor runs to its end; a missing attribute leaves its field
    ''' Nothing but does not clear this flag.
    ''' </summary>
    Private _CanDeserialize As Boolean = False
    Private _SerializedTypeName As String
    Private _AssemblyName As String
    Private _AssemblyVersion As String
    Private _DalbeTraVersion As String

    Public Sub New(Doc As XmlDocument)

        ' The root is taken as the document element, which skips any XML declaration, comment or
        ' processing instruction before or after it.
        Dim RootNode As XmlElement = Doc.DocumentElement
        ' Attribute lookup uses the exact name, so an attribute written with different casing is
        ' not found and its field stays Nothing.
        Dim attr As XmlAttribute = RootNode.Attributes.GetNamedItem(XmlSerializer.XML_SRZ_ASSEMBLY)
        If attr IsNot Nothing Then _AssemblyName = attr.Value

        attr = RootNode.Attributes.GetNamedItem(XmlSerializer.XML_SRZ_VERSION)
        If attr IsNot Nothing Then _AssemblyVersion = attr.Value

        attr = RootNode.Attributes.GetNamedItem(XmlSerializer.XML_SRZ_TYPE)
        If attr IsNot Nothing Then _SerializedTypeName = attr.Value
        attr = RootNode.Attributes.GetNamedItem(XmlSerializer.XML_SRZ_DALBETRA_VERSION)
        If attr IsNot Nothing Then _DalbeTraVersion = attr.Value

        _CanDeserialize = True
    End Sub

    Public ReadOnly Property CanDeserialize As Boolean
        Get
            Return _CanDeserialize
        End Get
    End Property

    Public ReadOnly Property SerializedTypeName As String
        Get
            Return _SerializedTypeName
        End Get
    End Property

    Public ReadOnly Property AssemblyName As String
        Get
            Return _AssemblyName
        End Get
    End Property

    Public ReadOnly Property AssemblyVersion As String
        Get
            Return _AssemblyVersion
        End Get
    End Property

    Public ReadOnly Property DalbeTraVersion As String
        Get
            Return _DalbeTraVersion
        End Get
    End Property

End Class

Public Class XmlSerializer

    Public Const XML_SRZ_ASSEMBLY As String = "Assembly"
    Public Const XML_SRZ_VERSION As String = "Version"
    Public Const XML_SRZ_TYPE As String = "SerializedType"
    Public Const XML_SRZ_DALBETRA_VERSION As String = "DalbeTraVersion"

    Private _LoadedFileName As String
    Private _Document As XmlDocumentEx
    Private _Info As XmlSerializableInfo

    ''' <summary>
    ''' Load an xml data file for deserialization
    ''' and read its serialization information
    ''' </summary>
    ''' <param name="FileName">Data file Path</param>
    ''' <remarks></remarks>
    Public Sub New(FileName As String)
        ' Both checks throw IOException before any parsing; the extension test ignores case, so
        ' "data.XML" passes.
        If Not File.Exists(FileName) Then Throw New IO.IOException("File not found: " & FileName)

        If Not Path.GetExtension(FileName).Equals(".xml", StringComparison.InvariantCultureIgnoreCase) Then Throw New IO.IOException("Not a xml extension file")

        _Document = New XmlDocumentEx

        ' The Document property returns the instance just assigned; a malformed file throws here,
        ' so _LoadedFileName is set only after a successful load.
        Document.Load(FileName)

        _LoadedFileName = FileName

        ' Must follow Load, because the header is read from the loaded root element.
        _Info = New XmlSerializableInfo(Document)

    End Sub

    Public ReadOnly Property LoadedFileName As String
        Get
            Return _LoadedFileName
        End Get
    End Property

    Public ReadOnly Property Document As XmlDocumentEx
        Get
            Return _Document
        End Get
    End Property

    Public ReadOnly Property Info As XmlSerializableInfo
        Get
            Return _Info
        End Get
    End Property

    ''' <summary>
    ''' Mark the serialization node with an attribute defining the Assembly and a Type.
    ''' This inforrmation is used by deserializer to select the right module for 
    ''' an object deserialisation 
    ''' </summary>
    ''' <param name="node"></param>
    ''' <param name="type"></param>
    ''' <remarks></remarks>
    Public Shared Sub TagSerializedNode(ByRef node As XmlElement, type As Type)

        Dim asm As Assembly = type.Assembly

        Dim rep As New AssemblyInfo(asm)

        Dim name As AssemblyName = asm.GetName
        node.SetAttribute(XML_SRZ_TYPE, type.FullName)
        node.SetAttribute(XML_SRZ_ASSEMBLY, name.FullName)
        node.SetAttribute(XML_SRZ_VERSION, name.Version.ToString)
        node.SetAttribute(XML_SRZ_DALBETRA_VERSION, AppInfo.VersionName)
        ' This attribute is written, but XmlSerializableInfo does not read it back.
        node.SetAttribute("Copyright", rep.Copyright)

    End Sub

End Class

End Namespace
