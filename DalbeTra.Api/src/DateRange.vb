Imports System.Xml
Imports DalbeTra.Api.ModelDescription

Namespace DalbeTra.Api
''' <summary>
''' A start date with an optional end and comment that can be saved to XML.
''' </summary>
Public Class DateRange
    Inherits XmlSerializable

    Sub New()

    End Sub
    ''' <summary>
    ''' Only the start is set, so EndDate stays Nothing.
    ''' </summary>
    Sub New(SingleDayDate As DateTime)
        _StartDate = SingleDayDate
    End Sub
    Sub New(From As DateTime, [To] As DateTime)
        _StartDate = From
        _EndDate = [To]
    End Sub
    Sub New(Elt As XmlElement)
        LoadXmlElement(Elt)
    End Sub

    ' Summary
    Public Const XML_DR_ROOT As String = "DateRange"
    Public Const XML_DR_FROM As String = "StartDate"
    Public Const XML_DR_TO As String = "EndDate"
    Public Const XML_DR_COMMENT As String = "Comment"
    ''' <summary>
    ''' Seconds are not written. MMM is a month abbreviation from the current culture, and it is
    ''' read back with DateTime.Parse in the current culture.
    ''' </summary>
    Public Const XML_DR_DATE_STRING_FORMAT As String = "yyyy-MMM-dd HH:mm"

    ' Values
    Private _StartDate As Date = Now.Date ' Different than minimal value to handle null case
    ''' <summary> Minimal value of the range start, time value is ignored </summary>
    Public Property StartDate As Date
        Get
            Return _StartDate
        End Get
        Set(value As Date)
            SetProperty(_StartDate, value, XML_DR_FROM)
        End Set
    End Property
    Private _EndDate As Date?
    ''' <summary> Maximal value of the range end, time value is ignored </summary>
    Public Property EndDate As Date?
        Get
            Return _EndDate
        End Get
        Set(value As Date?)
            SetProperty(_EndDate, value, XML_DR_TO)
        End Set
    End Property
    Private _Comment As String
    ''' <summary> Description of the time range, optional parameter </summary>
    Public Property Comment As String
        Get
            Return _Comment
        End Get
        Set(value As String)
            SetProperty(_Comment, value, XML_DR_COMMENT)
        End Set
    End Property

    ' Methods
    ''' <summary> Returns True if Date time is greater or equal than the starting date and lower or equal to the ending date. Time values are ignored. Return false if Date is Nothing </summary>
    Public Function Contains([Date] As DateTime) As Boolean
        ' Full date and time values are compared. When EndDate is Nothing the lifted comparison is
        ' not True, so only the exact StartDate matches.
        If Me.StartDate = [Date] Then Return True
        If Me.StartDate < [Date] AndAlso Me.EndDate >= [Date] Then Return True
        Return False
    End Function
    ''' <summary> Returns True if Day time is greater or equal than the starting day and lower or equal to the ending day. Time values are ignored. Return false if Date is Nothing </summary>
    Public Function ContainsDay(Day As DateTime) As Boolean
        If Me.StartDate.Date = Day.Date Then Return True
        ' Without EndDate only the start day matches.
        If Me.StartDate.Date < Day AndAlso Me.EndDate IsNot Nothing AndAlso Me.EndDate.Value.Date >= Day.Date Then Return True
        Return False
    End Function

    ' Xml Serialization
    Public Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_DR_ROOT
        End Get
    End Property
    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
        Dim Elt As XmlElement = xmlDoc.CreateElement(rootName)
        Elt.SetAttribute(XML_DR_FROM, StartDate.ToString(XML_DR_DATE_STRING_FORMAT))
        ' Absent attributes are skipped on load, so EndDate and Comment keep their current values.
        If EndDate IsNot Nothing Then Elt.SetAttribute(XML_DR_TO, EndDate.Value.ToString(XML_DR_DATE_STRING_FORMAT))
        If Not String.IsNullOrWhiteSpace(Comment) Then Elt.SetAttribute(XML_DR_COMMENT, Comment)
        Return Elt
    End Function

    Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)
        For Each xmlAttr As XmlAttribute In Elt.Attributes
            Select Case xmlAttr.Name
                Case XML_DR_FROM
                    StartDate = DateTime.Parse(xmlAttr.Value)
                Case XML_DR_TO
                    ' An empty attribute leaves EndDate unchanged.
                    If xmlAttr.Value <> "" Then EndDate = DateTime.Parse(xmlAttr.Value)
                Case XML_DR_COMMENT
                    Comment = xmlAttr.Value
            End Select
        Next
    End Sub

End Class
End Namespace
