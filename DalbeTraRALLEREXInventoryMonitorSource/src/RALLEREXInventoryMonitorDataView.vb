' Builds a request URL from this view's settings, downloads delimited inventory text through the
' parent source, and loads it into a DataTable; it also saves and restores those settings as XML.
' RefreshData calls BuildUrl, which appends query parameters to the parent source's Url, then
' hands the request to the parent source's GetReader. The first line becomes column names and each
' later line becomes a row, stopping at the first blank line or end of stream. The Types and
' Projects lists are shared by Info, BuildUrl and the XML methods, where an empty list means no
' filter.
Imports System.ComponentModel
Imports System.IO
Imports System.Net
Imports System.Windows.Forms
Imports System.Xml
Imports DalbeTra.Api
Imports DalbeTra.Api.Gui


Public Class RALLEREXInventoryMonitorDataView
    Inherits SensDataView
    Implements IUserConfigurable

    ''' <summary>
    ''' Splits both the header line and every data line in RefreshData.
    ''' </summary>
    Private _Delimiter As Char = ","

    Public Property Delimiter As Char
        Get
            Return _Delimiter
        End Get
        Set(value As Char)
            SetProperty(_Delimiter, value)
        End Set
    End Property
    Private _InputFormat As String = "csv"

    Public Property InputFormat As String
        Get
            Return _InputFormat
        End Get
        Set(value As String)
            SetProperty(_InputFormat, value)
        End Set
    End Property
    Private _ActionAsColumns As Boolean = True

    Public Property ActionAsColumns As Boolean
        Get
            Return _ActionAsColumns
        End Get
        Set(value As Boolean)
            ' The XML name passed here is the same attribute name that GetXmlNamedElement writes
            ' and LoadXmlElementData reads.
            SetProperty(_ActionAsColumns, value, XML_IMVW_ACTIONS_AS_COLUMNS)
        End Set
    End Property

    Private _IncludeAttributes As Boolean = False

    Public Property IncludeAttributes As Boolean
        Get
            Return _IncludeAttributes
        End Get
        Set(value As Boolean)
            SetProperty(_IncludeAttributes, value, XML_IMVW_INCLUDE_ATTRIBUTES)
        End Set
    End Property

    Private _DownloadFile As Boolean = False

    Public Property DownloadFile As Boolean
        Get
            Return _DownloadFile
        End Get
        Set(value As Boolean)
            ' Delimiter, InputFormat and DownloadFile are not written by GetXmlNamedElement, so
            ' they return to their defaults after a reload.
            SetProperty(_DownloadFile, value)
        End Set
    End Property
    Private _FilterByDate As Boolean = False

    Public Property FilterByDate As Boolean
        Get
            Return _FilterByDate
        End Get
        Set(value As Boolean)
            SetProperty(_FilterByDate, value, XML_IMVW_FILTER_BY_DATE)
        End Set
    End Property
    ''' <summary>
    ''' Computed once when the instance is created: midnight at the start of the previous day,
    ''' because Now.Date drops the time before one day is subtracted.
    ''' </summary>
    Private _DateFilter As Date = DateAdd(DateInterval.Day, -1, Now.Date)

    Public Const XML_IMVW_ACTIONS_AS_COLUMNS As String = "ActionAsColumns"
    Public Const XML_IMVW_INCLUDE_ATTRIBUTES As String = "IncludeAttributes"
    Public Const XML_IMVW_FILTER_BY_DATE As String = "FilterByDate"
    Public Const XML_IMVW_DATE_FILTER As String = "DateFilter"
    Public Const XML_IMVW_TYPES As String = "Types"
    Public Const XML_IMVW_TYPE As String = "Type"
    Public Const XML_IMVW_PROJECTS As String = "Projects"
    Public Const XML_IMVW_PROJECT As String = "Project"

    Public Sub New()

    End Sub

    Public Sub New(ParentSource As RALLEREXInventoryMonitorDataSource)
        MyBase.New(ParentSource)
    End Sub

    ''' <summary>
    ''' Returns the base Parent converted to the specific source type, which BuildUrl and
    ''' RefreshData rely on for Url and GetReader.
    ''' </summary>
    Public ReadOnly Property ParentSource As RALLEREXInventoryMonitorDataSource
        Get
            Return Parent
        End Get
    End Property

    Public Sub SetParent(source As RALLEREXInventoryMonitorDataSource)
        MyBase.SetParent(source)
    End Sub

    Public Overrides ReadOnly Property Info As String
        Get
            Dim projectString As String
            Dim typeString As String

            ' An empty list is shown as "All", matching BuildUrl, which then sends no filter; for
            ' example Projects {3,7} with no types gives "Project: 3,7, Types: All, Attributes:
            ' False".
            If Projects.Count = 0 Then projectString = "All" Else projectString = String.Join(",", Projects)
            If Types.Count = 0 Then typeString = "All" Else typeString = String.Join(",", Types)

            Return String.Format("Project: {0}, Types: {1}, Attributes: {2}", projectString, typeString, IncludeAttributes)
        End Get
    End Property

    Protected Overrides Sub RefreshData(table As DataTable)
        Dim requestUrl = Me.BuildUrl()
        Dim myWebRequest As WebRequest
        myWebRequest = WebRequest.Create(requestUrl)
        Dim header As String()       ' List of field names from the header
        ' The parent source performs the request and supplies the reader, and Using closes it even
        ' when parsing throws.
        Using reader As StreamReader = ParentSource.GetReader(myWebRequest)
            Dim line As String = reader.ReadLine()
            ' Without a header there are no columns to add rows to, so an empty response is
            ' rejected instead of producing an empty table.
            If String.IsNullOrWhiteSpace(line) Then Throw New ArgumentException("The server response was invalid or empty.")
            header = line.Split(New Char() {Delimiter})
            For Each head In header
                TableUtils.AddUnique(table.Columns, head)
            Next
            line = reader.ReadLine()
            ' ReadLine returns Nothing at end of stream, which also ends the loop, so the first
            ' blank line or the end stops reading. Any lines after a blank line are ignored.
            While Not String.IsNullOrWhiteSpace(line)
                ' Each field goes into the column at the same position. If a line has more fields
                ' than there are columns, DataRowCollection.Add throws.
                table.Rows.Add(line.Split(New Char() {Delimiter}))
                line = reader.ReadLine()
            End While
        End Using
    End Sub

    ''' <summary>
    ''' Text is appended directly to ParentSource.Url, so that Url must already end where a query
    ''' parameter can start. With ActionAsColumns True, other flags False, no date filter and
    ''' Projects {3}, the query part is
    ''' "filename=output&amp;format=csv&amp;actionsAsColumns=1&amp;attributes=0&amp;downloadFile=0&amp;actionedSince=&amp;projects[]=3".
    ''' </summary>
    Private Function BuildUrl() As String

        Dim result As String

        result = ParentSource.Url
        result &= "filename=output"
        result &= "&format=" & Me.InputFormat
        result &= "&actionsAsColumns=" & ToInteger(Me.ActionAsColumns)
        result &= "&attributes=" & ToInteger(Me.IncludeAttributes)
        result &= "&downloadFile=" & ToInteger(Me.DownloadFile)
        ' The key is always sent, with an empty value when filtering by date is off.
        result &= "&actionedSince="
        If Me.FilterByDate Then
            ' The invariant culture keeps "/" as the date separator, so the text sent does not
            ' depend on the machine's regional settings.
            result &= Me.DateFilter.ToString("dd/MM/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture)
        End If

        ' Each id is sent as its own repeated "projects[]" key, in list order.
        If Projects.Count > 0 Then
            Dim project As Integer
            For Each project In Me.Projects
                result &= "&projects[]=" & project.ToString()
            Next
        End If
        If Types.Count > 0 Then
            Dim type As Integer
            For Each type In Me.Types
                result &= "&types[]=" & type.ToString()
            Next
        End If

        Return result
    End Function

    ''' <summary>
    ''' Converts flags to 1 or 0 for the query string.
    ''' </summary>
    Private Function ToInteger(value As Boolean) As Integer
        If value Then
            Return 1
        End If
        Return 0
    End Function

    Public Property DateFilter As Date
        Get
            Return _DateFilter
        End Get
        Set(value As Date)
            SetProperty(_DateFilter, value, XML_IMVW_DATE_FILTER)
        End Set
    End Property
    ''' <summary>
    ''' The properties below are read-only, but the lists themselves are changed in place by callers
    ''' and by LoadXmlElementData.
    ''' </summary>
    Private _Types As BindingList(Of Integer) = New BindingList(Of Integer)
    Private _Projects As BindingList(Of Integer) = New BindingList(Of Integer)
    ''' <summary>
    ''' Never changed in this class, so IsConfigured always reports True.
    ''' </summary>
    Private _IsConfigured As Boolean = True

    Public ReadOnly Property Types As BindingList(Of Integer)
        Get
            Return _Types
        End Get
    End Property

    Public ReadOnly Property Projects As BindingList(Of Integer)
        Get
            Return _Projects
        End Get
    End Property


    ''' <summary>
    ''' Each call creates a new control bound to this same view instance.
    ''' </summary>
    Public Function GetConfigurationControl() As UserControl Implements IUserConfigurable.GetConfigurationControl
        Return New RALLEREXInventoryMonitorViewControl(Me)
    End Function

    Public ReadOnly Property IsConfigured As Boolean Implements IUserConfigurable.IsConfigured
        Get
            Return _IsConfigured
        End Get
    End Property

    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
        Dim elt As XmlElement = MyBase.GetXmlNamedElement(xmlDoc, rootName)
        ' Boolean.ToString writes "True" or "False", which Boolean.Parse in LoadXmlElementData
        ' reads back.
        elt.SetAttribute(XML_IMVW_ACTIONS_AS_COLUMNS, Me.ActionAsColumns.ToString)
        elt.SetAttribute(XML_IMVW_INCLUDE_ATTRIBUTES, Me.IncludeAttributes.ToString)
        elt.SetAttribute(XML_IMVW_FILTER_BY_DATE, Me.FilterByDate.ToString())
        ' The date is stored only while filtering is on. If it is off, a reload keeps the default
        ' of the previous day's midnight.
        If Me.FilterByDate Then
            elt.SetAttribute(XML_IMVW_DATE_FILTER, Me.DateFilter.ToString("yyyy/MM/dd HH:mm:ss"))
        End If
        If Types.Count > 0 Then
            ' The container is written only for a non-empty list. When it is absent, the list
            ' stays empty after loading and so means "All".
            Dim typesElt As XmlElement = elt.AppendChild(xmlDoc.CreateElement(XML_IMVW_TYPES))
            For Each t In Me.Types
                typesElt.AppendChild(xmlDoc.CreateElement(XML_IMVW_TYPE, t))
            Next
        End If

        If Projects.Count > 0 Then
            Dim projectsElt As XmlElement = elt.AppendChild(xmlDoc.CreateElement(XML_IMVW_PROJECTS))
            For Each p In Me.Projects
                projectsElt.AppendChild(xmlDoc.CreateElement(XML_IMVW_PROJECT, p))
            Next
        End If
        Return elt
    End Function

    Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)
        ' Clearing first makes a load replace the lists rather than append to values from an
        ' earlier load.
        Types.Clear()
        Projects.Clear()
        MyBase.LoadXmlElementData(Elt)
        For Each setupElt As XmlElement In Elt.ChildNodes
            Select Case setupElt.Name
                Case XML_IMVW_TYPES
                    Dim typeElts = setupElt.GetElementsByTagName(XML_IMVW_TYPE)
                    For Each Typ As XmlElement In typeElts
                        ' Integer.Parse throws on non-numeric text, which stops the load partway
                        ' through.
                        Types.Add(Integer.Parse(Typ.InnerText))
                    Next
                Case XML_IMVW_PROJECTS
                    Dim projectElts = setupElt.GetElementsByTagName(XML_IMVW_PROJECT)
                    For Each proj As XmlElement In projectElts
                        Projects.Add(Integer.Parse(proj.InnerText))
                    Next
            End Select
        Next
        ' Attributes that are not present leave the matching property at its current value, and
        ' unrecognised names are skipped.
        For Each attribute As XmlAttribute In Elt.Attributes
            Select Case attribute.Name
                Case XML_IMVW_ACTIONS_AS_COLUMNS
                    ActionAsColumns = Boolean.Parse(attribute.Value)
                Case XML_IMVW_INCLUDE_ATTRIBUTES
                    IncludeAttributes = Boolean.Parse(attribute.Value)
                Case XML_IMVW_FILTER_BY_DATE
                    FilterByDate = Boolean.Parse(attribute.Value)
                Case XML_IMVW_DATE_FILTER
                    ' Date.Parse uses the current culture to read the "yyyy/MM/dd HH:mm:ss" text
                    ' written by GetXmlNamedElement.
                    DateFilter = Date.Parse(attribute.Value)
            End Select
        Next

    End Sub

End Class
