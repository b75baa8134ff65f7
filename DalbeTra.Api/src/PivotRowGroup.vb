' Names one source column used as a pivot row header. It saves that name as a single XML attribute
' and reads it back. Its text form is the column name itself.
Imports System.Xml

Namespace DalbeTra.Api

    Public Class PivotRowGroup
        Inherits XmlSerializable

        Public Sub New()
        End Sub

        Public Sub New(name As String)
            ' Sets the backing field directly, bypassing SetProperty.
            _ColumnName = name
        End Sub

        Public Sub New(elt As XmlElement)
            LoadXmlElement(elt)
        End Sub

        'ColumnName prop ------------------------------------
        Private _ColumnName As String
        Public Property ColumnName As String
            Get
                Return _ColumnName
            End Get
            Set(value As String)
                Me.SetProperty(_ColumnName, value, XML_PVRG_COLUMN_NAME)
            End Set
        End Property

#Region "xml serialization"

        Public Const XML_PVRG_ROOT As String = "PivotRowGroup"
        Public Const XML_PVRG_COLUMN_NAME As String = "ColumnName"

        Public Overrides ReadOnly Property XML_ROOT As String
            Get
                Return XML_PVRG_ROOT
            End Get
        End Property

        Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
            Dim rootElt As XmlElement = xmlDoc.CreateElement(rootName)
            ' A Nothing ColumnName is passed straight to SetAttribute, and no child elements are
            ' ever written.
            rootElt.SetAttribute(XML_PVRG_COLUMN_NAME, ColumnName)
            Return rootElt
        End Function

        Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)
            ' Only the ColumnName attribute is recognised, and any others are ignored. When it is
            ' missing, the current name is kept.
            For Each attr As XmlAttribute In Elt.Attributes
                Select Case attr.Name
                    Case XML_PVRG_COLUMN_NAME
                        ColumnName = attr.Value

                End Select
            Next
        End Sub

#End Region

        Public Overrides Function ToString() As String
            Return ColumnName
        End Function

    End Class

End Namespace
