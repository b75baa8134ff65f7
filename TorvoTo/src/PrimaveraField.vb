Imports System.Xml
Imports DalbeTra.Api
Imports TorvoTo.Primavera.WS

''' <summary>
''' Describes one scheduling-server field and saves it as a single XML element whose attributes hold
''' the service, both names, the category and the storage type.
''' </summary>
Public Class PrimaveraField
    Inherits XmlSerializable
    ''' <summary> The WebServiceName of the ObjectId field. </summary>
    Public Const P6WN_OBJECTID As String = "ObjectId"
    ''' <summary> The service to which this field relates (e.g. Activity). </summary>
    Public Property ReferenceService As PrimaveraFieldService
    ''' <summary> The web service variable name e.g. "ClassificationValue" 
    ''' (used to construct network requests, and unique per service). </summary>
    Public Property WebServiceName As String
    ''' <summary> The name of the variable in P6 priovided to users e.g. "BS_GUID" 
    ''' (used in the UI, and supports renaming, but is not to be used in requests). </summary>
    Public Property PrimaveraName As String
    ''' <summary> The Category (grouping) of this field. </summary>
    Public Property Category As String = "Others"
    
    ''' <summary> The Primavera UDF Type determining how this field's values are stored (e.g. as text or as a double). </summary>
    Public Property StorageType As Primavera.WS.UDFType.UDFTypeDataType
        Get
            Return _StorageType
        End Get
        Private Set(ByVal value As Primavera.WS.UDFType.UDFTypeDataType)
            ' Assigning the storage type also derives ValueFieldType and DataType, so the three
            ' stay consistent. Each helper reads only StorageType, so the order of the two calls
            ' does not matter.
            _StorageType = value
            SetValueFieldType()
            SetDataType()
        End Set
    End Property
    Private _StorageType As Primavera.WS.UDFType.UDFTypeDataType
    Private Sub SetValueFieldType()
        Select Case StorageType
            Case UDFType.UDFTypeDataType.None : Return 'deliberately keep any previous ValueFieldType
            Case UDFType.UDFTypeDataType.Code : _ValueFieldType = UDFValue.UDFValueFieldType.CodeValue
            Case UDFType.UDFTypeDataType.Cost : _ValueFieldType = UDFValue.UDFValueFieldType.Cost
            Case UDFType.UDFTypeDataType.Double : _ValueFieldType = UDFValue.UDFValueFieldType.Double
            Case UDFType.UDFTypeDataType.FinishDate : _ValueFieldType = UDFValue.UDFValueFieldType.FinishDate
            Case UDFType.UDFTypeDataType.Indicator : _ValueFieldType = UDFValue.UDFValueFieldType.Indicator
            Case UDFType.UDFTypeDataType.Integer : _ValueFieldType = UDFValue.UDFValueFieldType.Integer
            Case UDFType.UDFTypeDataType.StartDate : _ValueFieldType = UDFValue.UDFValueFieldType.StartDate
            Case UDFType.UDFTypeDataType.Text : _ValueFieldType = UDFValue.UDFValueFieldType.Text
        End Select
    End Sub
    ''' <summary> The Primavera UDF Value type storing this field's values (based on its storage type). </summary>
    Public ReadOnly Property ValueFieldType As UDFValue.UDFValueFieldType
        Get
            Return _ValueFieldType
        End Get
    End Property
    Private _ValueFieldType As UDFValue.UDFValueFieldType

    Public ReadOnly Property ValueFieldName As String
        Get
            ' This is the enum member name of the value type. For example, Code storage gives
            ' "CodeValue" and Cost gives "Cost".
            Return _ValueFieldType.ToString
        End Get
    End Property
    Private _ValueFieldName As String

    ''' <summary> The .NET Type of values that this field represents. </summary>
    Public ReadOnly Property DataType As System.Type
        Get
            Return _DataType
        End Get
    End Property
    Private _DataType As Type

    Private Sub SetDataType()
        Select Case StorageType
            Case UDFType.UDFTypeDataType.None : Return 'deliberately keep any previous DataType
            ' Code values, indicators and text all map to String. DataType alone cannot tell them
            ' apart, but StorageType can.
            Case UDFType.UDFTypeDataType.Code, UDFType.UDFTypeDataType.Indicator, UDFType.UDFTypeDataType.Text : _DataType = GetType(String)
            Case UDFType.UDFTypeDataType.Cost : _DataType = GetType(Decimal)
            Case UDFType.UDFTypeDataType.Double : _DataType = GetType(Double)
            Case UDFType.UDFTypeDataType.FinishDate, UDFType.UDFTypeDataType.StartDate : _DataType = GetType(Date)
            Case UDFType.UDFTypeDataType.Integer : _DataType = GetType(Integer)
        End Select
    End Sub

#Region "Constructors"
    ''' <summary> Constructs a new field with the attributes specified. </summary>
    Public Sub New(ByVal Service As PrimaveraFieldService, ByVal WebName As String)
        MyBase.New
        ReferenceService = Service
        WebServiceName = WebName
    End Sub

    ''' <summary> Constructs a new field with the attributes specified. </summary>
    Public Sub New(ByVal Service As PrimaveraFieldService, ByVal WebName As String, _
                   ByVal StorageDataType As UDFType.UDFTypeDataType)
        MyBase.New
        ReferenceService = Service
        WebServiceName = WebName
        StorageType = StorageDataType ' must be before setting datatype
        SetDataType()
        SetValueFieldType()
    End Sub

    ''' <summary> Constructs a new field from the XML element given. </summary>
    Public Sub New(ByVal Elt As XmlElement)
        MyBase.New
        MyBase.LoadXmlElement(Elt)
    End Sub
#End Region

#Region "P6F XmlSerialisable"
    Public Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_P6F_ROOT
        End Get
    End Property
    ''' <summary>
    ''' These strings are the attribute names in saved files. If one is renamed, files saved earlier
    ''' load without that value.
    ''' </summary>
    Public Const XML_P6F_ROOT As String = "PrimaveraField"
    Public Const XML_P6F_REFERENCE_SERVICE As String = "ReferenceService"
    Public Const XML_P6F_WEB_SERVICE_NAME As String = "WebServiceName"
    Public Const XML_P6F_PRIMAVERA_NAME As String = "PrimaveraName"
    Public Const XML_P6F_CATEGORY As String = "Category"
    Public Const XML_P6F_STORAGETYPE As String = "StorageType"
    Protected Overrides Function GetXmlNamedElement(ByVal xmlDoc As XmlDocumentEx, ByVal rootName As String) As XmlElement
        Dim P6FieldElt As XmlElement = xmlDoc.CreateElement(rootName, "Description", ToString)
        ' Enums are written by member name and parsed back by name on load. Renaming a member of
        ' PrimaveraFieldService or UDFTypeDataType breaks files saved earlier.
        P6FieldElt.SetAttribute(XML_P6F_REFERENCE_SERVICE, ReferenceService.ToString)
        P6FieldElt.SetAttribute(XML_P6F_WEB_SERVICE_NAME, WebServiceName)
        P6FieldElt.SetAttribute(XML_P6F_PRIMAVERA_NAME, PrimaveraName)
        P6FieldElt.SetAttribute(XML_P6F_STORAGETYPE, StorageType.ToString)
        P6FieldElt.SetAttribute(XML_P6F_CATEGORY, Category)
        Return P6FieldElt
    End Function
    Protected Overrides Sub LoadXmlElementData(ByVal Elt As XmlElement)
        For Each att As XmlAttribute In Elt.Attributes
            ' Names must match exactly. Unknown attributes are ignored, and a missing attribute
            ' leaves its property unchanged; for example, Category stays "Others".
            Select Case att.Name
                Case XML_P6F_REFERENCE_SERVICE : ReferenceService = ConvertUtils.EnumFromString(Of PrimaveraFieldService)(att.Value)
                Case XML_P6F_WEB_SERVICE_NAME : WebServiceName = att.Value
                Case XML_P6F_PRIMAVERA_NAME : PrimaveraName = att.Value
                Case XML_P6F_CATEGORY : Category = att.Value
                ' This goes through the property setter, so the loaded field also gets its
                ' ValueFieldType and DataType.
                Case XML_P6F_STORAGETYPE : StorageType = ConvertUtils.EnumFromString(Of UDFType.UDFTypeDataType)(att.Value)
            End Select
        Next
    End Sub

    Public Overrides Function ToString() As String
        ' WebServiceName "ClassificationValue" with PrimaveraName "BS_GUID" gives
        ' "ClassificationValue (BS_GUID)". An empty, Nothing or identical PrimaveraName gives just
        ' "ClassificationValue".
        Return WebServiceName & IIf(PrimaveraName <> "" AndAlso PrimaveraName <> WebServiceName, " (" & PrimaveraName & ")", "")
    End Function
#End Region

End Class
