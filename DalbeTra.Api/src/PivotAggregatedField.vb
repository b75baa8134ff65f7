' Describes one aggregated value column of a pivot: the source field name, the aggregate function
' and an optional display name, plus the label texts built from them and a round trip through XML
' attributes. The three serialized setters go through SetProperty with their XML attribute name.
' Because Description is built from all three, each of those setters also raises a change for
' Description whenever SetProperty returns True. CachedBasedDataType is set through
' SetUnlockedProperty and is not written to XML. GetPivotedType combines it with the aggregate to
' give the type of the pivoted result.
Imports System.Xml

Namespace DalbeTra.Api
Partial Public Class PivotAggregatedField
    Inherits XmlSerializable

    Private _FieldName As String
    Public Property FieldName() As String
        Get
            Return _FieldName
        End Get
        Set(value As String)
            ' SetProperty is given the XML attribute name, so this property's change name matches
            ' its serialized attribute.
            If SetProperty(_FieldName, value, XML_PVRG_FIELD_NAME) Then OnPropertyChanged("Description")
        End Set
    End Property

    ''' <summary>
    ''' Starts as String and is not read from or written to XML, so an instance loaded from an
    ''' element reports String until this is set.
    ''' </summary>
    Private _CachedBasedDataType As Type = GetType(String)
    Public Property CachedBasedDataType() As Type
        Get
            Return _CachedBasedDataType
        End Get
        Set(value As Type)
            SetUnlockedProperty(_CachedBasedDataType, value, "CachedBasedDataType")
        End Set
    End Property
    Public Function GetPivotedType() As Type
        ' The result type depends on both the source type and the aggregate, so a change to either
        ' can change the pivoted column type.
        Return Aggregation.GetResultType(CachedBasedDataType)
    End Function

    Private _Aggregation As AggregateFunction
    Public Property Aggregation() As AggregateFunction
        Get
            Return _Aggregation
        End Get
        Set(value As AggregateFunction)
            If SetProperty(_Aggregation, value, XML_PVRG_AGGREGATION) Then OnPropertyChanged("Description")
        End Set
    End Property


    Private _DisplayName As String
    Public Property DisplayName As String
        Get
            Return _DisplayName
        End Get
        Set(value As String)
            If SetProperty(_DisplayName, value, XML_PVRG_DISPLAY_NAME) Then OnPropertyChanged("Description")
        End Set
    End Property
    Public ReadOnly Property Description() As String
        Get
            ' Suppose DisplayName is "Total", FieldName is "Amount" and the aggregation prints as
            ' "Sum": the result is "Total [Amount (Sum)]". With DisplayName Nothing or empty, it
            ' is "Amount (Sum)".
            If Not String.IsNullOrEmpty(_DisplayName) Then
                Return String.Format("{0} [{1} ({2})]", DisplayName, FieldName, Aggregation.ToString())
            Else
                Return String.Format("{0} ({1})", FieldName, Aggregation.ToString())
            End If
        End Get
    End Property

    Public ReadOnly Property HeaderName() As String
        Get
            ' Unlike Description, a set display name is used on its own here, without the field
            ' and aggregate.
            If Not String.IsNullOrEmpty(_DisplayName) Then
                Return DisplayName
            Else
                Return String.Format("{0} ({1})", FieldName, Aggregation.ToString())
            End If
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return Description
    End Function

#Region "Xml serialization"
    Public Const XML_PVAF_ROOT As String = "PivotAggregatedField"
    Public Const XML_PVRG_FIELD_NAME As String = "FieldName"
    Public Const XML_PVRG_AGGREGATION As String = "Aggregation"
    Public Const XML_PVRG_DISPLAY_NAME As String = "DisplayName"

    Public Sub New(Elt As XmlElement)
        LoadXmlElement(Elt)
    End Sub
    ''' <summary>
    ''' Assigns the fields directly, so no SetProperty call and no change notification happen during
    ''' construction.
    ''' </summary>
    Public Sub New(name As String, aggregation As AggregateFunction)
        _FieldName = name
        _Aggregation = aggregation
    End Sub

    Public Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_PVAF_ROOT
        End Get
    End Property

    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
        Dim out = xmlDoc.CreateElement(rootName)
        out.SetAttribute(XML_PVRG_FIELD_NAME, FieldName)
        out.SetAttribute(XML_PVRG_AGGREGATION, Aggregation.ToString())
        out.SetAttribute(XML_PVRG_DISPLAY_NAME, DisplayName)
        Return out
    End Function

    Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)

        ' Attributes with other names are skipped. A missing attribute leaves its property at its
        ' current value.
        For Each att As XmlAttribute In Elt.Attributes
            Select Case att.Name
                Case XML_PVRG_FIELD_NAME
                    FieldName = att.Value
                Case XML_PVRG_AGGREGATION
                    ' The stored text is passed through AggregateFunctionExtension.Upgrade before
                    ' EnumFromString parses it into the enum.
                    Aggregation = ConvertUtils.EnumFromString(Of AggregateFunction)(AggregateFunctionExtension.Upgrade(att.Value))
                Case XML_PVRG_DISPLAY_NAME
                    DisplayName = att.Value
            End Select
        Next
    End Sub
#End Region
End Class
End Namespace
