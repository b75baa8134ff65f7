' Abstract base for transferring a view's data to a timeliner target. It adds a preferred root and
' an optional conditional match between a view property and a timeliner field. Property setters go
' through SetProperty. GetXmlNamedElement writes all four values as attributes on the base
' element, and LoadXmlElementData reads them back after the base data loads.
Imports DalbeTra.Api

Public MustInherit Class DataTransferViewToTimeliner
    Inherits DataTransferViewToViewer

    ''' <summary>
    ''' Quoted placeholder texts; the two conditional names hold these until a real name is set.
    ''' </summary>
    Protected Const DEFAULT_VIEW_PROPERTY = "'<View Property>'"
    Protected Const DEFAULT_VALUE = "'<Value>'"
    Protected Const DEFAULT_PROPERTY_OR_VALUE = "'<Property or Value>'"
    Protected Const DEFAULT_TL_PROPERTY = "'<Timeliner Field>'"

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(SourceView As SensDataView)
        MyBase.New(SourceView)
    End Sub

    ''' <summary>
    ''' Field initialisers run after MyBase.New() and before LoadXmlElement, so attribute values
    ''' from Elt override the placeholder defaults.
    ''' </summary>
    Public Sub New(Elt As Xml.XmlElement)
        MyBase.New()
        LoadXmlElement(Elt)
    End Sub

    Public Const XML_TVT_PREFERRED_ROOT = "PreferredRoot"
    Public Property PreferredRoot As String
        Get
            Return _PreferredRoot
        End Get
        Set(value As String)
            SetProperty(_PreferredRoot, value, XML_TVT_PREFERRED_ROOT)
        End Set
    End Property
    Private _PreferredRoot As String

    Public Const XML_TVT_CONDITION = "ProgressCondition"
    Public Property AdditionalMatchCondition As Boolean
        Get
            Return _AdditionalMatchCondition
        End Get
        Set(value As Boolean)
            SetProperty(_AdditionalMatchCondition, value, NameOf(AdditionalMatchCondition))
        End Set
    End Property
    Private _AdditionalMatchCondition As Boolean = False

    Public Const XML_TVT_CONDITIONAL_DB = "ProgressConditionalPropertyName"
    Public Property ConditionalPropertyName As String
        Get
            Return _ConditionalPropertyName
        End Get
        Set(value As String)
            SetProperty(_ConditionalPropertyName, value, NameOf(ConditionalPropertyName))
        End Set
    End Property
    Private _ConditionalPropertyName As String = DEFAULT_VIEW_PROPERTY

    Public Const XML_TVT_CONDITIONAL_TL = "ProgressConditionalFieldName"
    Public Property ConditionalFieldName As String
        Get
            Return _ConditionalFieldName
        End Get
        Set(value As String)
            SetProperty(_ConditionalFieldName, value, NameOf(ConditionalFieldName))
        End Set
    End Property
    Private _ConditionalFieldName As String = DEFAULT_TL_PROPERTY

    ''' <summary>
    ''' Each subclass supplies its own text for the match condition.
    ''' </summary>
    Protected MustOverride Function GetConditionDescription() As String

    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As Xml.XmlElement
        GetXmlNamedElement = MyBase.GetXmlNamedElement(xmlDoc, rootName)
        GetXmlNamedElement.SetAttribute(XML_TVT_PREFERRED_ROOT, PreferredRoot)
        ' CStr writes "True" or "False", which Boolean.Parse accepts on load, so the flag
        ' round-trips.
        GetXmlNamedElement.SetAttribute(XML_TVT_CONDITION, CStr(AdditionalMatchCondition))
        GetXmlNamedElement.SetAttribute(XML_TVT_CONDITIONAL_DB, ConditionalPropertyName)
        GetXmlNamedElement.SetAttribute(XML_TVT_CONDITIONAL_TL, ConditionalFieldName)
    End Function

    Protected Overrides Sub LoadXmlElementData(Elt As Xml.XmlElement)
        MyBase.LoadXmlElementData(Elt)
        ' Unrecognised attributes are skipped here, and a missing attribute leaves the current
        ' value, such as a placeholder, unchanged.
        For Each attr As Xml.XmlAttribute In Elt.Attributes
            Select Case attr.Name
                Case XML_TVT_PREFERRED_ROOT
                    PreferredRoot = attr.Value
                Case XML_TVT_CONDITION
                    ' Any text other than true or false (ignoring case and surrounding whitespace)
                    ' makes Boolean.Parse throw FormatException, which stops the load partway.
                    AdditionalMatchCondition = Boolean.Parse(attr.Value)
                Case XML_TVT_CONDITIONAL_DB
                    ConditionalPropertyName = attr.Value
                Case XML_TVT_CONDITIONAL_TL
                    ConditionalFieldName = attr.Value
            End Select
        Next
    End Sub
End Class
