' Describes one layout column on top of the shared ColumnStyle settings: its name and optional
' alias, data type, display position, freezing, grouping and action flag. The data type is held
' twice, as a DalbeTraDataType and as a .NET type, and the two setters keep each other in step.
' ResetType and the typed constructors instead write both fields directly and then pick a default
' format and alignment for the type. Changes to Name or the alias raise notifications for the
' display names derived from them. Serialization extends the base element with this class's
' attributes and reads them back after the base data.
Imports System.Runtime.CompilerServices
Namespace DalbeTra.Api
Public Class SensLayoutColumn : Inherits ColumnStyle

#Region "Constructors"
    Public Sub New()
    End Sub
    ''' <summary>
    ''' This is the only constructor that sets IsActionsColumn; otherwise the flag comes only from
    ''' XML.
    ''' </summary>
    Public Sub New(ByVal Name As String, ByVal ColumnAlias As String, ByVal IsAction As Boolean)
        MyBase.New(Name)
        _IsActionsColumn = IsAction
        _ColumnAlias = ColumnAlias
    End Sub

    Public Sub New(ByVal Name As String, ByVal Visible As Boolean)
        MyBase.New(Name, Visible)
    End Sub

    ''' <summary>
    ''' Both type fields are written directly, skipping the setters, and then the default format and
    ''' alignment for that type replace the current ones.
    ''' </summary>
    Public Sub New(ByVal Name As String, ByVal Visible As Boolean, ByVal type As System.Type)
        MyBase.New(Name, Visible)
        _FrameworkType = type
        _Type = DalbeTraType(type)
        SetDefaultTypeFormat()
    End Sub

    Public Sub New(ByVal Name As String, ByVal Visible As Boolean, ByVal type As System.Type, ByVal idx As Integer)
        MyBase.New(Name, Visible)
        _FrameworkType = type
        _Type = DalbeTraType(type)
        SetDefaultTypeFormat()
        _DisplayIndex = idx
    End Sub

    Public Sub New(ByVal Elt As Xml.XmlElement)
        LoadXmlElement(Elt)
    End Sub
#End Region

#Region "Equality"
    Public Overrides Function ToString() As String
        ' For a column named Qty of type Number, hidden, at index 2, with a parent style and
        ' OverrideParentStyle set, this gives "Qty (Number), Hide @2; Overridden". Without a
        ' parent style, the last part is empty.
        Return String.Format("{0} ({1}), {2} @{3}{4}", Name, Type, IIf(Show, XML_cs_SHOW, "Hide"), DisplayIndex, IIf(ParentStyle Is Nothing, "", IIf(OverrideParentStyle, "; Overridden", "; Inherited")))
    End Function
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        If Not TypeOf obj Is SensLayoutColumn Then Return False
        Return Me = CType(obj, SensLayoutColumn)
    End Function
    Public Shared Operator =(ByVal sp1 As SensLayoutColumn, ByVal sp2 As SensLayoutColumn)

        If sp1 Is Nothing OrElse sp2 Is Nothing Then Return False
        ' Only the names are compared, so alias, type and position play no part in equality.
        Return (sp1.Name = sp2.Name)
    End Operator
    Public Shared Operator <>(ByVal sp1 As SensLayoutColumn, ByVal sp2 As SensLayoutColumn)
        Return Not (sp1 = sp2)
    End Operator
#End Region

#Region "Properties"
    Public ReadOnly Property Self() As SensLayoutColumn
        Get
            Return Me
        End Get
    End Property
    ''' <summary>
    ''' After the base notification, a Name change also announces SafeName. It announces DisplayName
    ''' and SafeDisplayName only when no alias is set, because an alias hides the name in both.
    ''' </summary>
    Protected Overrides Sub OnPropertyChanged(<CallerMemberName()> Optional ByVal PropertyName As String = Nothing)
        MyBase.OnPropertyChanged(PropertyName)
        If PropertyName = XML_cs_NAME Then
            If String.IsNullOrEmpty(ColumnAlias) Then
                OnPropertyChanged(NameOf(DisplayName))
                OnPropertyChanged(NameOf(SafeDisplayName))
            End If
            OnPropertyChanged(NameOf(SafeName))
        End If
    End Sub

    Private _ColumnAlias As String
    Public Property ColumnAlias() As String
        Get
            Return _ColumnAlias
        End Get
        Set(ByVal value As String)
            ' The display names are announced only when the setter reports a change.
            If SetUnlockedProperty(_ColumnAlias, value, NameOf(ColumnAlias)) Then
                OnPropertyChanged(NameOf(DisplayName))
                OnPropertyChanged(NameOf(SafeDisplayName))
            End If
        End Set
    End Property
    Public ReadOnly Property DisplayName() As String
        Get
            If String.IsNullOrEmpty(ColumnAlias) Then Return Name
            Return ColumnAlias
        End Get
    End Property
    Public ReadOnly Property SafeDisplayName As String
        Get
            ' Line breaks written as vbNewLine become single spaces, so "Net" & vbNewLine & "Area"
            ' becomes "Net Area"; a lone line feed is left as it is.
            Return Replace(DisplayName, vbNewLine, " ")
        End Get
    End Property
    Private _Type As DalbeTraDataType = DalbeTraDataType.Text
    Public Property Type() As DalbeTraDataType
        Get
            Return _Type
        End Get
        Set(ByVal value As DalbeTraDataType)
            ' Type and FrameworkType each update the other only when their own SetProperty call
            ' returns True, so setting either one brings the other into line through the
            ' DalbeTraType and FrameworkType mappings. Neither setter calls SetDefaultTypeFormat,
            ' so format and alignment stay as they were.
            If SetProperty(_Type, value, XML_LC_TYPE) Then FrameworkType = DalbeTraDataTypeExtensions.FrameworkType(_Type)
        End Set
    End Property

    Private _FrameworkType As System.Type = GetType(String)
    Public Property FrameworkType() As System.Type
        Get
            Return _FrameworkType
        End Get
        Set(ByVal value As System.Type)
            If SetProperty(_FrameworkType, value, NameOf(FrameworkType)) Then Type = DalbeTraType(_FrameworkType)
        End Set
    End Property
    Public Sub ResetType(ByVal refColumn As DataColumn)
        ' Takes the .NET type from the given data column. Only when SetUnlockedProperty reports a
        ' change does it derive the DalbeTraDataType and reapply the default format. Writing the
        ' fields directly avoids the reciprocal setters, and an unchanged type leaves format and
        ' alignment alone.
        If SetUnlockedProperty(_FrameworkType, refColumn.DataType, "ResetType") Then
            SetUnlockedProperty(_Type, DalbeTraType(_FrameworkType), "ResetType")
            SetDefaultTypeFormat()
        End If
    End Sub

    Private _IsActionsColumn As Boolean = False
    Public ReadOnly Property IsActionsColumn() As Boolean
        Get
            Return _IsActionsColumn
        End Get
    End Property

    ''' <summary>
    ''' Stays -1 until a position comes from the constructor, the property or XML.
    ''' </summary>
    Private _DisplayIndex As Integer = -1
    Public Property DisplayIndex() As Integer
        Get
            Return _DisplayIndex
        End Get
        Set(ByVal value As Integer)
            SetUnlockedProperty(_DisplayIndex, value, XML_LC_DISPLAY_INDEX)
        End Set
    End Property

    Private _Frozen As Boolean = False
    Public Property Frozen() As Boolean
        Get
            Return _Frozen
        End Get
        Set(ByVal value As Boolean)
            SetProperty(_Frozen, value, XML_LC_FROZEN)
        End Set
    End Property

    Private _GroupValues As Boolean = False
    Public Property GroupValues() As Boolean
        Get
            Return _GroupValues
        End Get
        Set(ByVal value As Boolean)
            SetProperty(_GroupValues, value, XML_LC_GROUP_VALUES)
        End Set
    End Property

    ''' <summary>
    ''' Starts from the current format and alignment and overrides them by type. Decimal takes
    ''' FORMAT_DEFAULT_NUMBER and right alignment, while the other numeric kinds and Time take right
    ''' alignment only. Date takes the default date format and is centred, and TrueFalse is centred
    ''' only. Any other type, such as Text, writes back the values it started with.
    ''' </summary>
    Private Sub SetDefaultTypeFormat()
        Dim format = StringFormat
        Dim alignment = CellAlignment
        Select Case Type
            Case DalbeTraDataType.Decimal
                format = FORMAT_DEFAULT_NUMBER
                alignment = DataGridViewContentAlignment.MiddleRight
            Case DalbeTraDataType.Number, DalbeTraDataType.WholeNumber, DalbeTraDataType.BigWholeNumber, DalbeTraDataType.Time
                alignment = DataGridViewContentAlignment.MiddleRight
            Case DalbeTraDataType.Date
                format = FORMAT_DEFAULT_DATETIME
                alignment = DataGridViewContentAlignment.MiddleCenter
            Case DalbeTraDataType.TrueFalse
                alignment = DataGridViewContentAlignment.MiddleCenter
        End Select
        SetUnlockedProperty(_StringFormat, format, XML_cs_STRING_FORMAT)
        SetUnlockedProperty(_CellAlignment, alignment, XML_cs_CELL_ALIGNMENT)
    End Sub
#End Region

#Region "Serialization"
#Region "XML"
    Public Const XML_LC_ROOT As String = "Column"
    Public Const XML_LC_ALIAS As String = "Alias"
    Public Const XML_LC_FROZEN As String = "Frozen"
    Public Const XML_LC_DISPLAY_INDEX As String = "DisplayIndex"
    Public Const XML_LC_TYPE As String = "Type"
    Public Const XML_LC_IS_ACTION As String = "IsActionsColumn"
    Public Const XML_LC_GROUP_VALUES As String = "GroupValues"
    Public Overrides ReadOnly Property XML_ROOT() As String
        Get
            Return XML_LC_ROOT
        End Get
    End Property
    Protected Overrides Function GetXmlNamedElement(ByVal xmlDoc As XmlDocumentEx, ByVal rootName As String) As System.Xml.XmlElement
        Dim Root = MyBase.GetXmlNamedElement(xmlDoc, rootName)
        Root.SetAttribute(XML_LC_ALIAS, ColumnAlias)
        ' Frozen and DisplayIndex are passed without ToString and converted implicitly, which
        ' gives text that Boolean.Parse and Integer.Parse read back on load.
        Root.SetAttribute(XML_LC_FROZEN, Frozen)
        Root.SetAttribute(XML_LC_DISPLAY_INDEX, DisplayIndex)
        Root.SetAttribute(XML_LC_TYPE, Type.ToString)
        Root.SetAttribute(XML_LC_IS_ACTION, IsActionsColumn.ToString)
        Root.SetAttribute(XML_LC_GROUP_VALUES, GroupValues.ToString)
        Return Root
    End Function

    Protected Overrides Sub LoadXmlElementData(ByVal elt As System.Xml.XmlElement)
        ' Base attributes load first, then these. Type goes through its setter so FrameworkType
        ' follows, while IsActionsColumn has no setter and is written straight to its field.
        MyBase.LoadXmlElementData(elt)
        For Each attr As Xml.XmlAttribute In elt.Attributes
            Select Case attr.Name
                Case XML_LC_ALIAS
                    ColumnAlias = attr.Value
                Case XML_LC_FROZEN
                    Frozen = Boolean.Parse(attr.Value)
                Case XML_LC_DISPLAY_INDEX
                    DisplayIndex = Integer.Parse(attr.Value)
                Case XML_LC_TYPE
                    Type = DalbeTraDataTypeFromString(attr.Value)
                Case XML_LC_IS_ACTION
                    _IsActionsColumn = Boolean.Parse(attr.Value)
                Case XML_LC_GROUP_VALUES
                    GroupValues = Boolean.Parse(attr.Value)
            End Select
        Next
    End Sub
#End Region
#End Region
End Class
End Namespace
