' Abstract base for a mapping from a named column in a source data view to a named column in a
' target edit view, saved as two XML attributes. Subclasses supply the XML root name and may add
' attributes and checks. Validate records whether either column is absent in flags that callers
' can read later, and it throws only on request.
Imports System.Xml

Namespace DalbeTra.Api

Public MustInherit Class CrossViewsMapping : Inherits XmlSerializable

    Public Const XML_CVM_SOURCE_FIELD_NAME As String = "SourceFieldName"
    Private _SourceFieldName As String
    Public Property SourceFieldName As String
        Get
            Return _SourceFieldName
        End Get
        Set(value As String)
            SetProperty(_SourceFieldName, value, XML_CVM_SOURCE_FIELD_NAME)
        End Set
    End Property

    Public Const XML_CVM_TARGET_NAME As String = "TargetName"
    Private _TargetName As String
    Public Property TargetName As String
        Get
            Return _TargetName
        End Get
        Set(value As String)
            SetProperty(_TargetName, value, XML_CVM_TARGET_NAME)
        End Set
    End Property

    ''' <summary>
    ''' Both lookups run, and both flags are updated, before any throw. After a throwing call,
    ''' IsMissingSource and IsMissingTarget therefore still reflect the views. When both columns are
    ''' absent, the source is reported first.
    ''' </summary>
    Public Overridable Sub Validate(sourceView As SensDataView, targetview As SensEditDataView, throwEx As Boolean)
        Dim Source As DataColumn = sourceView.Columns(Me.SourceFieldName)
        SetMissingSource(Source Is Nothing)

        Dim Target As DataColumn = targetview.Columns(Me.TargetName)
        SetMissingTarget(Target Is Nothing)

        If throwEx Then
            If _IsMissingSource Then
                Throw New ArgumentException(String.Format("The field '{0}' cannot be found in the source view '{1}'.", SourceFieldName, sourceView.Name))
            End If
            If _IsMissingTarget Then
                Throw New ArgumentException(String.Format("The field '{0}' cannot be found in the target view '{1}'.", TargetName, targetview.Name))
            End If
        End If
    End Sub

    Private _IsMissingSource As Boolean = False
    Public ReadOnly Property IsMissingSource As Boolean
        Get
            Return _IsMissingSource
        End Get
    End Property
    Private Sub SetMissingSource(Missing As Boolean)
        SetUnlockedProperty(_IsMissingSource, Missing, "IsMissingSource")
    End Sub

    Private _IsMissingTarget As Boolean = False
    Public ReadOnly Property IsMissingTarget As Boolean
        Get
            Return _IsMissingTarget
        End Get
    End Property
    Private Sub SetMissingTarget(Missing As Boolean)
        SetUnlockedProperty(_IsMissingTarget, Missing, "IsMissingTarget")
    End Sub

    ''' <summary>
    ''' For example, source Width mapped to target Size reads Width=Size.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return String.Format("{0}={1}", SourceFieldName, TargetName)
    End Function

    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
        Dim Elt As XmlElement = xmlDoc.CreateElement(rootName)
        Elt.SetAttribute(XML_CVM_SOURCE_FIELD_NAME, SourceFieldName)
        Elt.SetAttribute(XML_CVM_TARGET_NAME, TargetName)
        Return Elt
    End Function

    ''' <summary>
    ''' Attributes are matched by name in any order. Unknown ones are ignored, and an absent
    ''' attribute leaves its property unchanged.
    ''' </summary>
    Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)
        For Each A As XmlAttribute In Elt.Attributes
            Select Case A.Name
                Case XML_CVM_SOURCE_FIELD_NAME
                    SourceFieldName = A.Value
                Case XML_CVM_TARGET_NAME
                    TargetName = A.Value
            End Select
        Next
    End Sub

End Class

End Namespace
