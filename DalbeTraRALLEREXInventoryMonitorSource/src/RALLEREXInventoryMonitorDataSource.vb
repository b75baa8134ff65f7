Imports System.IO
Imports System.Net
Imports System.Xml
Imports DalbeTra.Api

''' <summary>
''' The web export of the RALLEREX inventory monitor: its views read the CSV that the export
''' answers for their filters.
''' </summary>
<SensDataSource("RALLEREX Inventory Monitor", EmbeddedIcon:="RALLEREXInventoryMonitor.png",
                ToolTip:="Inventory actions exported by the RALLEREX inventory monitor.",
                Categories:={DataSourceCategory.Web})>
Public Class RALLEREXInventoryMonitorDataSource
    Inherits SensDataSource

    Public Const XML_IMDS_URL As String = "Url"

    Private _Url As String

    ''' <summary>
    ''' The export's address with its query string begun, ending in "?" or "&amp;": the views
    ''' append their parameters to it as they are.
    ''' </summary>
    Public Property Url As String
        Get
            Return _Url
        End Get
        Set(value As String)
            If SetProperty(_Url, value, XML_IMDS_URL) Then OnPropertyChanged(NameOf(Info))
        End Set
    End Property

    Public Overrides ReadOnly Property Info As String
        Get
            Return "Url: " & Url
        End Get
    End Property

    Public Overrides Function NewView() As SensDataView
        Return New RALLEREXInventoryMonitorDataView(Me)
    End Function

    ''' <summary>
    ''' Sends the request and reads its answer; an error status throws the WebException.
    ''' </summary>
    Public Function GetReader(request As WebRequest) As StreamReader
        Return New StreamReader(request.GetResponse().GetResponseStream())
    End Function

    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
        Dim elt As XmlElement = MyBase.GetXmlNamedElement(xmlDoc, rootName)
        elt.SetAttribute(XML_IMDS_URL, Url)
        Return elt
    End Function

    Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)
        MyBase.LoadXmlElementData(Elt)
        If Elt.HasAttribute(XML_IMDS_URL) Then Url = Elt.GetAttribute(XML_IMDS_URL)
    End Sub

End Class
