' Pairs a source column name with a model property and a junction word, and turns given values
' into row filter expressions over that column. A condition counts as usable only once IsComplete
' holds; ToString checks this, while GetSignature does not. In XML the condition becomes an
' element with the junction and source name as attributes and the model property as a nested
' PropertyWrapper element. Loading goes back through the property setters, so an invalid junction
' makes the load fail.
Namespace DalbeTra.Api
''' <summary>
''' An item of an ID Match column condition
''' </summary>
Public Class IDMatchCondition : Inherits XmlSerializable
    ''' <summary>
    ''' The condition is matched if ANY of the value is equal to the elemnent value
    ''' </summary>
    Public Const JUNCTION_OR As String = "OR"
    ''' <summary>
    ''' The condition is matched if ALL the values are equal to the element value
    ''' </summary>
    Public Const JUNCTION_AND As String = "AND"

    Public Shared Function Junctions() As String()
        Return {JUNCTION_OR, JUNCTION_AND}
    End Function
    ''' <summary>
    ''' New conditions, and any loaded element without a Junction attribute, keep OR.
    ''' </summary>
    Private _Junction As String = JUNCTION_OR
    Public Property Junction() As String
        Get
            Return _Junction
        End Get
        Set(ByVal value As String)
            ' Only the exact strings OR and AND pass, since Contains compares case-sensitively.
            ' Values such as "or" or Nothing throw InvalidCastException, whether set in code or
            ' read from XML.
            If Not Junctions().Contains(value) Then Throw New InvalidCastException("Junction must be one of {" & Join(Junctions(), ",") & "}; Value " & value & " is not valid.")
            SetProperty(_Junction, value, XML_IDC_JUNCTION)
        End Set
    End Property

    Private _SourcePropertyName As String
    Public Property SourcePropertyName() As String
        Get
            Return _SourcePropertyName
        End Get
        Set(ByVal value As String)
            SetProperty(_SourcePropertyName, value, XML_IDC_SOURCE_PROPERTY_NAME)
        End Set
    End Property

    ''' <summary>
    ''' Replaces the source name with its JSON-escaped form, going through SetUnlockedProperty
    ''' rather than the public setter.
    ''' </summary>
    Friend Sub MakeSharingSafe()
        SetUnlockedProperty(_SourcePropertyName, StringExtensions.EscapeJsonValue(SourcePropertyName), XML_IDC_SOURCE_PROPERTY_NAME)
    End Sub
    Private _ModelProperty As New PropertyWrapper
    Public Property ModelProperty() As PropertyWrapper
        Get
            Return _ModelProperty
        End Get
        Set(ByVal value As PropertyWrapper)
            SetProperty(_ModelProperty, value, NameOf(ModelProperty))
        End Set
    End Property

    ''' <summary>
    ''' The output has the shape " column='value' ", with a space at each end. The column and the
    ''' value each go through their own escape helper.
    ''' </summary>
    Public Function RowFilter(ByVal OnValue As String) As String
        Return String.Format(" {0}='{1}' ", StringExtensions.EscapeFilterColumn(SourcePropertyName), StringExtensions.EscapeFilterValue(OnValue))
    End Function

    Public Function RowFilter(ByVal OnValues() As String) As String
        ' A single value falls back to the equality form, so {"A1"} gives the same text as
        ' RowFilter("A1").
        If OnValues.Count = 1 Then
            Return RowFilter(OnValues(0))
        End If
        ' Each value is escaped and the results are joined with ',' inside one quoted list. For
        ' example, {"A","B"} on column Code gives " Code IN ('A','B') " when escaping leaves them
        ' unchanged, and an empty array yields IN ('').
        Dim safeValues = From v As String In OnValues Select StringExtensions.EscapeFilterValue(v)
        Return String.Format( _
                                 " {0} IN ('{1}') ", _
                                 StringExtensions.EscapeFilterColumn(SourcePropertyName), _
                                 String.Join("','", safeValues)
                           )
    End Function

    ''' <summary>
    ''' A condition is incomplete when its source name is blank, its model property is missing, or
    ''' the model property's category and name are both blank.
    ''' </summary>
    Public Function IsComplete() As Boolean
        If String.IsNullOrWhiteSpace(SourcePropertyName) Then Return False
        If ModelProperty Is Nothing Then Return False
        Return ModelProperty.IsValid
    End Function

    Public Overrides Function ToString() As String
        If Not IsComplete() Then Return "<Incomplete>"
        Return String.Format("{0} {1}={2}", Junction, SourcePropertyName, ModelProperty.FullName)
    End Function

    ''' <summary>
    ''' Unlike ToString this checks nothing, and it uses the model property's signature, which adds
    ''' the property's Id and Guid. Two conditions that print alike can therefore still differ here.
    ''' </summary>
    Public Function GetSignature() As String
        Return String.Format("{0} {1}={2}", Junction, SourcePropertyName, ModelProperty.GetSignature)
    End Function

#Region "Serialization"
#Region "Xml"
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Field initializers run before the load, so attributes absent from the element leave the OR
    ''' junction and the empty PropertyWrapper in place.
    ''' </summary>
    Public Sub New(ByVal Element As Xml.XmlElement)
        LoadXmlElement(Element)
    End Sub

    Public Const XML_IDC_ROOT As String = "Condition"
    Public Const XML_IDC_DESCRIPTION As String = "Description"
    Public Const XML_IDC_JUNCTION As String = "Junction"
    Public Const XML_IDC_SOURCE_PROPERTY_NAME As String = "SourcePropertyName"
    Public Overrides ReadOnly Property XML_ROOT() As String
        Get
            Return XML_IDC_ROOT
        End Get
    End Property

    Protected Overrides Function GetXmlNamedElement(ByVal xmlDoc As XmlDocumentEx, ByVal rootName As String) As System.Xml.XmlElement
        ' The Description value is taken from ToString for reading only; LoadXmlElementData never
        ' reads it back.
        Dim Root = xmlDoc.CreateElement(rootName, XML_IDC_DESCRIPTION, ToString)
        Root.SetAttribute(XML_IDC_JUNCTION, Junction)
        Root.SetAttribute(XML_IDC_SOURCE_PROPERTY_NAME, SourcePropertyName)
        Root.AppendChild(ModelProperty.ToXmlDefaultElement(xmlDoc))
        Return Root
    End Function

    ''' <summary>
    ''' A PropertyWrapper child is loaded into the existing ModelProperty object rather than a new
    ''' one.
    ''' </summary>
    Protected Overrides Sub LoadXmlElementData(ByVal Elt As System.Xml.XmlElement)
        For Each node As Xml.XmlNode In Elt.ChildNodes
            Select Case node.Name
                Case "PropertyWrapper"
                    ModelProperty.LoadXmlElement(node)
            End Select
        Next
        For Each attr As Xml.XmlAttribute In Elt.Attributes
            Select Case attr.Name
                Case XML_IDC_JUNCTION
                    Junction = attr.Value
                Case XML_IDC_SOURCE_PROPERTY_NAME
                    SourcePropertyName = attr.Value
            End Select
        Next
    End Sub
#End Region
#End Region
End Class
End Namespace
