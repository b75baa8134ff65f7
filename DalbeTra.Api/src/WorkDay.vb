Imports DalbeTra.Api.Timing
Imports System.ComponentModel

Namespace DalbeTra.Api
Public Class WorkDay
    Inherits XmlSerializable

    Public Const XML_WD_ROOT As String = "WorkDay"

    Public Const XML_WD_WORKED As String = "Worked"

    Public Const XML_WD_DAY As String = "Day"

    Private _Day As DayOfWeek

    Private _Worked As Boolean

#Region "Constructors"


    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Assigns the fields directly, so SetProperty is not run while the default week is built.
    ''' </summary>
    Public Sub New(ByVal dow As DayOfWeek, ByVal working As Boolean)
        _Day = dow
        _Worked = working
    End Sub

#End Region

    Public Property Day As DayOfWeek
        Get
            Return _Day
        End Get
        Set(ByVal value As DayOfWeek)
            Me.SetProperty(_Day, value, XML_WD_DAY)
        End Set
    End Property

    Public Property Worked As Boolean
        Get
            Return _Worked
        End Get
        Set(ByVal value As Boolean)
            Me.SetProperty(_Worked, value, XML_WD_WORKED)
        End Set
    End Property

#Region "XML"

    ''' <summary>
    ''' Nom (tag) Racine des objets de cette classe pour les fichiers XML: DalbeTra v2
    ''' </summary>
    Public Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_WD_ROOT
        End Get
    End Property

    ''' <summary>
    ''' Génère un XElement reflétant cet objet.
    ''' </summary>
    ''' <param name="xmlDoc">Common document representation</param>
    ''' <returns>XElement containing the XML infos</returns>
    Protected Overrides Function GetXmlNamedElement(ByVal xmlDoc As XmlDocumentEx, ByVal rootName As String) As System.Xml.XmlElement

        ' The element is always named WorkDay; rootName is not used.
        Dim workDayElt As Xml.XmlElement = xmlDoc.CreateElement(XML_WD_ROOT)

        ' Boolean.ToString writes "True" or "False", which Boolean.Parse reads back.
        workDayElt.SetAttribute(XML_WD_WORKED, Me.Worked.ToString)
        ' The day is written by its enum name, for example "Monday".
        workDayElt.SetAttribute(XML_WD_DAY, Me.Day.ToString)

        Return workDayElt

    End Function

    ''' <summary>
    ''' Remplit les champs de l'objet à partir du fichier.
    ''' </summary>
    ''' <param name="Elt">XElement racine containing the XML infos</param>
    Protected Overrides Sub LoadXmlElementData(ByVal Elt As System.Xml.XmlElement)

        ' Unknown attributes are ignored. A missing attribute leaves the current value unchanged.
        For Each att As Xml.XmlAttribute In Elt.Attributes
            Select Case att.Name
                Case XML_WD_WORKED
                    Me.Worked = Boolean.Parse(att.Value)
                Case XML_WD_DAY
                    Me.Day = ConvertUtils.EnumFromString(Of DayOfWeek)(att.Value)
            End Select
        Next

    End Sub
#End Region


End Class
End Namespace
