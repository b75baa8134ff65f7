' Decides which dates and times count as working for a SensDataNode. A seven-entry WorkWeek flags
' each weekday, Holidays holds DateRange exclusions, and StartOfBusiness and CloseOfBusiness bound
' the working hours. IsWorkedDate combines the weekday flag with the holiday ranges, and
' NetWorkDays calls it once per day across a span. GetXmlNamedElement writes the hours as
' attributes and the week and holidays as child elements. LoadXmlElementData reads that same
' layout back into the existing WorkWeek entries by position and rebuilds the holiday list.
Imports DalbeTra.Api.Timing
Imports System.Globalization
Imports System.ComponentModel
Imports DalbeTra.Api.Extensions
Namespace DalbeTra.Api
Public Class WorkingCalendar
    Inherits XmlSerializable

#Region "New Calendar management"

    ''' <summary>
    ''' The TimeSpan "c" format writes 8 hours as 08:00:00. The same format is used both to save and
    ''' to parse the hour attributes.
    ''' </summary>
    Public Const TIME_FORMAT As String = "c"


    Private _Parent As SensDataNode


    Private _WorkWeek As BindingList(Of WorkDay)

    ''' <summary>
    ''' Dates jours feries (non travailles)
    ''' </summary>
    Private _Holidays As New BindingList(Of DateRange)


#Region "Constructor"

    Public Sub New(ByVal node As SensDataNode)
        _Parent = node

        ' The default week marks Monday to Friday as worked and the weekend as not worked. Loading
        ' updates these seven objects in place by index, so their order matches the order of the
        ' WorkDay children that GetXmlNamedElement writes.
        _WorkWeek = New BindingList(Of WorkDay) From {New WorkDay(DayOfWeek.Monday, True), _
                                                      New WorkDay(DayOfWeek.Tuesday, True), _
                                                      New WorkDay(DayOfWeek.Wednesday, True), _
                                                      New WorkDay(DayOfWeek.Thursday, True), _
                                                      New WorkDay(DayOfWeek.Friday, True), _
                                                      New WorkDay(DayOfWeek.Saturday, False), _
                                                      New WorkDay(DayOfWeek.Sunday, False)}
    End Sub

#End Region

#Region "Properties"

    ReadOnly Property Parent As SensDataNode
        Get
            Return _Parent
        End Get
    End Property

    ReadOnly Property WorkWeek As BindingList(Of WorkDay)
        Get
            Return _WorkWeek
        End Get
    End Property

    ReadOnly Property Holidays As BindingList(Of DateRange)
        Get
            Return _Holidays
        End Get
    End Property

    ''' <summary>
    ''' Together with the close default below, this gives an 08:00 to 17:00 business day.
    ''' </summary>
    Private _StartOfBusiness As TimeSpan = TimeSpan.FromHours(8)
    Public Property StartOfBusiness As TimeSpan
        Get
            Return _StartOfBusiness
        End Get
        Set(ByVal value As TimeSpan)
            Me.SetProperty(_StartOfBusiness, value, XML_WC_SOB)
        End Set
    End Property

    Private _CloseOfBusiness As TimeSpan = TimeSpan.FromHours(17)
    Public Property CloseOfBusiness As TimeSpan
        Get
            Return _CloseOfBusiness
        End Get
        Set(ByVal value As TimeSpan)
            Me.SetProperty(_CloseOfBusiness, value, XML_WC_COB)
        End Set
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Counts worked dates from midnight of StartDate up to EndDate, inclusive of EndDate's time.
    ''' For example, Monday 00:00 to Friday 00:00 still counts Friday, which gives 5 in a default
    ''' week with no holidays. If EndDate falls before StartDate's date, the result is 0.
    ''' </summary>
    Public Function NetWorkDays(ByVal StartDate As DateTime, ByVal EndDate As DateTime) As Integer
        Dim workingDate = StartDate.Date
        Dim work = 0

        Do While workingDate <= EndDate
            If IsWorkedDate(workingDate) Then work += 1
            workingDate = workingDate.AddDays(1)
        Loop
        Return work
    End Function


    ''' <summary>
    ''' Cette date est elle travaillée?
    ''' </summary>
    Public Function IsWorkedDate(ByVal [Date] As DateTime) As Boolean
        ' The weekday flag is checked first, so holiday ranges are scanned only for days the work
        ' week marks as worked.
        If Not IsStandardWorkedDay([Date].DayOfWeek) Then Return False

        ' Any holiday range containing the date makes it non-worked. Overlapping ranges are all
        ' counted, but a single match is enough.
        Dim countEvents = Holidays.Where(Function(dr) dr.ContainsDay([Date])).Select(Function(dr) dr).Count

        If countEvents > 0 Then Return False

        Return True
    End Function

    Public Function IsStandardWorkedDay(ByVal Day As DayOfWeek) As Boolean
        ' First throws if WorkWeek has no entry for this day. If entries are duplicated, the
        ' earliest one decides.
        Return WorkWeek.First(Function(wd) wd.Day = Day).Worked
    End Function

    Public Function IsWorkTime(ByVal Time As TimeSpan) As Boolean
        ' Both bounds are inclusive, so with the defaults 17:00 counts as work time and 17:00:01
        ' does not. If the close is set before the start, no time matches.
        Return Time >= _StartOfBusiness AndAlso Time <= _CloseOfBusiness
    End Function

#End Region


#Region "XML"

    Public Const XML_WC_ROOT As String = "WorkingCalendar"


    Public Const XML_WC_WORKWEEK As String = "WorkWeek"
    Public Const XML_WC_HOLIDAYS As String = "Holidays"
    Public Const XML_WC_SOB As String = "StartOfBusiness"
    Public Const XML_WC_COB As String = "CloseOfBusiness"


#Region "NodeCalendar"

    ''' <summary>
    ''' Nom (tag) Racine des objets de cette classe pour les fichiers XML: DalbeTra v2
    ''' </summary>
    Public Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_WC_ROOT
        End Get
    End Property

    ''' <summary>
    ''' Génère un XElement reflétant cet objet.
    ''' </summary>
    ''' <param name="xmlDoc">Common document representation</param>
    ''' <returns>XElement containing the XML infos</returns>
    Protected Overrides Function GetXmlNamedElement(ByVal xmlDoc As XmlDocumentEx, ByVal rootName As String) As System.Xml.XmlElement

        ' The element takes the rootName passed in, not XML_WC_ROOT.
        Dim calendarElt As Xml.XmlElement = xmlDoc.CreateElement(rootName)

        calendarElt.SetAttribute(XML_WC_SOB, Me.StartOfBusiness.ToString(TIME_FORMAT))
        calendarElt.SetAttribute(XML_WC_COB, Me.CloseOfBusiness.ToString(TIME_FORMAT))

        Dim workWeekElt As Xml.XmlElement = xmlDoc.CreateElement(XML_WC_WORKWEEK)

        ' Each WorkDay serialises itself in WorkWeek order, which is the order the loader relies
        ' on.
        For Each workDay In WorkWeek
            workWeekElt.AppendChild(workDay.ToXmlDefaultElement(xmlDoc))
        Next

        calendarElt.AppendChild(workWeekElt)

        Dim holidayElt As Xml.XmlElement = xmlDoc.CreateElement(XML_WC_HOLIDAYS)

        For Each dateRange In Holidays
            holidayElt.AppendChild(dateRange.ToXmlDefaultElement(xmlDoc))
        Next

        calendarElt.AppendChild(holidayElt)

        Return calendarElt


    End Function

    ''' <summary>
    ''' Remplit les champs de l'objet à partir du fichier.
    ''' </summary>
    ''' <param name="Elt">XElement racine containing the XML infos</param>
    Protected Overrides Sub LoadXmlElementData(ByVal Elt As System.Xml.XmlElement)

        ' Holidays are cleared so that loading replaces the list rather than appending to it. The
        ' work week is not cleared; its entries are overwritten one by one.
        Holidays.Clear()

        For Each node As Xml.XmlNode In Elt.ChildNodes
            Select Case node.Name
                Case XML_WC_WORKWEEK
                    ' The i-th child element updates the i-th WorkWeek entry by position, so fewer
                    ' children leave the later entries at their current values. A loaded Day
                    ' attribute can also change which weekday an entry describes.
                    For workday As Integer = 0 To node.ChildNodes.Count - 1 'Hypotheses fausses
                        Dim workDayElt As Xml.XmlElement = CType(node.ChildNodes(workday), Xml.XmlElement)
                        Me.WorkWeek(workday).LoadXmlElement(workDayElt)
                    Next
                Case XML_WC_HOLIDAYS
                    For Each rangeElt As Xml.XmlElement In node.ChildNodes
                        ' Only children named DateRange become holidays; any other element is
                        ' skipped.
                        If rangeElt.Name = "DateRange" Then
                            Holidays.Add(New DateRange(rangeElt))
                        End If
                    Next
            End Select
        Next

        ' The hour attributes are parsed with the same "c" format used when saving, using the
        ' invariant culture so the current locale has no effect.
        For Each att As Xml.XmlAttribute In Elt.Attributes
            Select Case att.Name
                Case XML_WC_SOB
                    Me.StartOfBusiness = TimeSpan.ParseExact(att.Value, TIME_FORMAT, CultureInfo.InvariantCulture)
                Case XML_WC_COB
                    Me.CloseOfBusiness = TimeSpan.ParseExact(att.Value, TIME_FORMAT, CultureInfo.InvariantCulture)
            End Select
        Next

    End Sub

#End Region
#End Region

#End Region

End Class
End Namespace
