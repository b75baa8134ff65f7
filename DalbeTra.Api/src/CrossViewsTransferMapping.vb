' Cross-view mapping that also carries an aggregation function and an action for missing mappings,
' both saved in XML as enum names. Validate extends the base column checks with a type check: can
' the aggregation turn the source column's type into the target column's type? The result is kept
' both as a flag and as a ready-built exception that callers can display or throw later.
Imports System.Xml

Namespace DalbeTra.Api

Public Class CrossViewsTransferMapping
    Inherits CrossViewsMapping

    Public Const XML_CVTM_NAME As String = "CrossViewsTransferMapping"

    Private _Aggregation As AggregateFunction
    Public Const XML_CVTM_AGGREGATION As String = "Aggregation"
    Public Property Aggregation As AggregateFunction
        Get
            Return _Aggregation
        End Get
        Set(value As AggregateFunction)
            SetProperty(_Aggregation, value, XML_CVTM_AGGREGATION)
        End Set
    End Property

    Private _MissingResolution As MissingMappingAction
    Public Const XML_CVTM_MISSING_RESOLUTION As String = "MissingResolution"
    Public Property MissingResolution As MissingMappingAction
        Get
            Return _MissingResolution
        End Get
        Set(value As MissingMappingAction)
            SetProperty(_MissingResolution, value, XML_CVTM_MISSING_RESOLUTION)
        End Set
    End Property

    Public Sub New()
    End Sub

    Public Sub New(Elt As XmlElement)
        LoadXmlElement(Elt)
    End Sub

    ''' <summary>
    ''' Base validation runs first and may already throw for a missing column. The type check runs
    ''' only when both columns exist. Otherwise the invalid-aggregation flag and the stored
    ''' exception are cleared, so a missing column never also reports an aggregation error.
    ''' </summary>
    Public Overrides Sub Validate(sourceView As SensDataView, targetview As SensEditDataView, throwEx As Boolean)
        MyBase.Validate(sourceView, targetview, throwEx)

        Dim Source As DataColumn = sourceView.Columns(Me.SourceFieldName)
        Dim Target As DataColumn = targetview.Columns(Me.TargetName)
        If (Source IsNot Nothing) AndAlso (Target IsNot Nothing) AndAlso
           Not Aggregation.CanAggregateBetween(Source.DataType, Target.DataType) Then
            SetInvalidAggregation(True)
            ' The exception is stored even when throwEx is False, so callers can read
            ' AggregationException after a validation that did not throw.
            _AggregationException = New ArgumentException(String.Format("Cannot aggregate '{0}' ({1}) ", SourceFieldName, Source.DataType.Name) & _
                                                          String.Format("as '{0}' into '{1}'({2})", Aggregation.ToString, TargetName, Target.DataType.Name))
            If throwEx Then
                Throw _AggregationException
            End If
        Else
            SetInvalidAggregation(False)
            _AggregationException = Nothing
        End If
    End Sub

    Private _IsInvalidAggregation As Boolean = False
    Public ReadOnly Property IsInvalidAggregation As Boolean
        Get
            Return _IsInvalidAggregation
        End Get
    End Property
    Private Sub SetInvalidAggregation(Valid As Boolean)
        SetUnlockedProperty(_IsInvalidAggregation, Valid, "IsInvalidAggregation")
    End Sub
    Private _AggregationException As ArgumentException
    Public ReadOnly Property AggregationException As ArgumentException
        Get
            Return _AggregationException
        End Get
    End Property

    ''' <summary>
    ''' The target comes first here. For example, target Total, aggregation X and source Amount give
    ''' Total=X(Amount).
    ''' </summary>
    Public Overrides Function ToString() As String
        Return String.Format("{0}={1}({2})", TargetName, Aggregation.ToString, SourceFieldName)
    End Function

    Public Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_CVTM_NAME
        End Get
    End Property

    ''' <summary>
    ''' The base element already holds the source and target attributes; the aggregation and
    ''' missing-mapping action are added as their enum names.
    ''' </summary>
    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
        Dim Elt As XmlElement = MyBase.GetXmlNamedElement(xmlDoc, rootName)
        Elt.SetAttribute(XML_CVTM_AGGREGATION, Aggregation.ToString)
        Elt.SetAttribute(XML_CVTM_MISSING_RESOLUTION, MissingResolution.ToString)
        Return Elt
    End Function

    ''' <summary>
    ''' Base attributes load first, then these two. The aggregation text passes through
    ''' AggregateFunctionExtension.Upgrade before being converted to the enum.
    ''' </summary>
    Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)
        MyBase.LoadXmlElementData(Elt)

        For Each A As XmlAttribute In Elt.Attributes
            Select Case A.Name
                Case XML_CVTM_AGGREGATION
                    Aggregation = ConvertUtils.EnumFromString(Of AggregateFunction)(AggregateFunctionExtension.Upgrade(A.Value))
                Case XML_CVTM_MISSING_RESOLUTION
                    MissingResolution = ConvertUtils.EnumFromString(Of MissingMappingAction)(A.Value)
            End Select
        Next
    End Sub

End Class

End Namespace
