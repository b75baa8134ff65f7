' Cross-view mapping that adds nothing to the base source/target pair except its own XML root
' element name for saving and loading.
Imports System.Xml

Namespace DalbeTra.Api

Public Class CrossViewsIdMapping
    Inherits CrossViewsMapping

    Public Const XML_CVTI_NAME As String = "CrossViewsIdMapping"

    Public Sub New()
    End Sub

    Public Sub New(Elt As XmlElement)
        LoadXmlElement(Elt)
    End Sub

    Public Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_CVTI_NAME
        End Get
    End Property

End Class

End Namespace
