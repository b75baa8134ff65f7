Imports System.Xml

Namespace DalbeTra.Api
  ''' <summary>
  ''' Represents data about the export format for Csv files
  ''' </summary>
  Public Class CsvExportColumnFormat
    Inherits XmlSerializable

    ''' <summary>
    ''' Creates a new Instance of CsvExportColumnFormat with empty data
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Creates a new Instance of CsvExportColumnFormat form a xml element
    ''' </summary>
    Public Sub New(Elt As XmlElement)
      LoadXmlElement(Elt)
    End Sub

#Region "Properties"

    Private _ColumnName As String
    Private _Format As String

    ''' <summary>
    ''' Gets or sets the name of the column
    ''' </summary>
    Public Property ColumnName As String
      Get
        Return _ColumnName
      End Get
      Set(value As String)
        SetProperty(_ColumnName, value, XML_CCF_COLUMNNAME)
      End Set
    End Property

    ''' <summary>
    ''' Gets or sets the format of the column
    ''' </summary>
    Public Property Format As String
      Get
        Return _Format
      End Get
      Set(value As String)
        SetProperty(_Format, value, XML_CCF_FORMAT)
      End Set
    End Property

#End Region

#Region "Xml Saving"

    ''' <summary>
    ''' XML and Expor field
    ''' </summary>
    Public Const XML_CCF_ROOT As String = "CsvExportColumnFormat"

    ''' <summary>
    ''' These names are written as attributes on save and matched when loading, so renaming one
    ''' stops previously saved settings from loading that value.
    ''' </summary>
    Public Const XML_CCF_COLUMNNAME As String = "ColumnName"
    Public Const XML_CCF_FORMAT As String = "Format"

    Public Overrides ReadOnly Property XML_ROOT As String
      Get
        Return XML_CCF_ROOT
      End Get
    End Property

    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
      Dim elt As XmlElement = xmlDoc.CreateElement(rootName)

      elt.SetAttribute(XML_CCF_COLUMNNAME, ColumnName)
      elt.SetAttribute(XML_CCF_FORMAT, Format)

      Return elt
    End Function

    Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)
      ' Attributes other than the two below are ignored, and an absent one leaves its property
      ' unchanged, so a new instance keeps Nothing there.
      For Each attr As XmlAttribute In Elt.Attributes
        Select Case attr.Name
          Case XML_CCF_COLUMNNAME
            ' Values are assigned through the properties, so SetProperty also runs for loaded
            ' values.
            ColumnName = attr.Value
          Case XML_CCF_FORMAT
            Format = attr.Value
        End Select
      Next
    End Sub

#End Region

  End Class
End Namespace
