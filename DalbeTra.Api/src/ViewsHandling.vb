' Defines how a view's system parameters are described and passed around. A
' ParametersLoadingEventArgs pairs a SensDataView that is loading with the binding list that
' handlers fill with ViewParameter entries. Each ViewParameter is a name/value pair that writes
' itself as one XML element with Name and Value attributes and reads them back from such an
' element. Its SystemName puts the "##" prefix before the name, and IsParameterName tests any
' string for that prefix. AuthenticationType lists authentication modes with fixed integer values,
' None being -1.
Imports System.ComponentModel
Imports System.Xml

Namespace DalbeTra.Api

    ''' <summary>
    ''' This event is triggered when a new view is loading and so when system parameters should be added to the view
    ''' </summary>
    Public Class ParametersLoadingEventArgs : Inherits EventArgs

        Private ReadOnly _View As SensDataView
        ''' <summary>
        ''' Handlers add to this same list instance, so whoever raised the event sees their
        ''' additions afterwards.
        ''' </summary>
        Private ReadOnly _Parameters As BindingList(Of ViewParameter)

        Public Sub New(ByVal view As SensDataView, ByVal params As BindingList(Of ViewParameter))
            _View = view
            _Parameters = params
        End Sub

        ''' <summary>
        ''' Gives access to the view where system parameters are added
        ''' </summary>
        Public ReadOnly Property View As SensDataView
            Get
                Return _View
            End Get
        End Property

        ''' <summary>
        ''' Gives access to the system parameters list
        ''' </summary>
        Public ReadOnly Property Parameters As BindingList(Of ViewParameter)
            Get
                Return _Parameters
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Representation of a view parameter: name and value.
    ''' </summary>
    Public Class ViewParameter : Inherits XmlSerializable

        Public Const PARAM_PREFIX As String = "##"

#Region "Properties"

        Private _Name As String
        Public Property Name() As String
            Get
                Return _Name
            End Get
            Set(value As String)
                ' SystemName is derived from Name, so a change reported by SetProperty also
                ' notifies listeners of SystemName.
                If SetProperty(_Name, value, XML_VP_NAME) Then OnPropertyChanged("SystemName")
            End Set
        End Property

        Public ReadOnly Property SystemName As String
            Get
                ' A Name of "Speed" gives "##Speed"; a Nothing Name gives just "##".
                Return PARAM_PREFIX & Name
            End Get
        End Property

        Private _Value As String
        Public Property Value() As String
            Get
                Return _Value
            End Get
            Set(value As String)
                SetProperty(_Value, value, XML_VP_VALUE)
            End Set
        End Property

#End Region

        Public Sub New()
        End Sub

        Public Sub New(ByVal Elt As XmlElement)
            Me.LoadXmlElement(Elt)
        End Sub

#Region "Static"

        Public Shared Function IsParameterName(ByVal name As String) As Boolean
            ' Null, empty or blank names return False before StartsWith runs; "##Speed" gives
            ' True, "Speed" gives False.
            Return Not String.IsNullOrWhiteSpace(name) AndAlso name.StartsWith(PARAM_PREFIX)
        End Function

#End Region

#Region "Xml"

        Public Const XML_VP_ROOT As String = "ViewParameter"
        Public Const XML_VP_NAME As String = "Name"
        Public Const XML_VP_VALUE As String = "Value"

        Public Overrides ReadOnly Property XML_ROOT As String
            Get
                Return XML_VP_ROOT
            End Get
        End Property

        ''' <summary>
        ''' The element takes its tag from rootName rather than XML_ROOT, so the caller chooses the
        ''' tag.
        ''' </summary>
        Protected Overrides Function GetXmlNamedElement(ByVal xmlDoc As XmlDocumentEx, ByVal rootName As String) As XmlElement
            Dim vpElt As XmlElement = xmlDoc.CreateElement(rootName)
            vpElt.SetAttribute(XML_VP_NAME, Name)
            vpElt.SetAttribute(XML_VP_VALUE, Value)
            Return vpElt
        End Function

        ''' <summary>
        ''' Attributes are matched by exact name, and any other attribute is ignored; a missing
        ''' attribute leaves its property unchanged. Values pass through the setters, so change
        ''' notifications fire while loading.
        ''' </summary>
        Protected Overrides Sub LoadXmlElementData(ByVal Elt As XmlElement)
            For Each att As XmlAttribute In Elt.Attributes
                Select Case att.Name
                    Case XML_VP_NAME : Name = att.Value
                    Case XML_VP_VALUE : Value = att.Value
                End Select
            Next
        End Sub

#End Region


    End Class

    Public Enum AuthenticationType
        None = -1
        LoginAndPassword = 0
        PasswordOnly = 1
        Custom = 2
    End Enum

End Namespace
