' Holds the display settings for one grid column (visibility, link or image mode, editors, format,
' width, alignment, colouring) and saves them to and loads them from one XML element. A style can
' be linked to a parent style through SetParentStyle. While it is linked and OverrideParentStyle
' is False, every styling getter returns the parent's value and every setter writes into the
' parent, so all styles linked to that parent change together. While inheriting, the child
' re-raises the parent's PropertyChanged events, and __CheckInheritedPropertiesChanged announces
' values that change when inheritance starts or stops. Serialization always stores the style's own
' backing fields, never the inherited values.
Imports System.Drawing
Imports System.Xml

Namespace DalbeTra.Api
Public Class ColumnStyle : Inherits XmlSerializable
  Public Const FORMAT_DEFAULT_NUMBER As String = "0.00"
  Public Const FORMAT_DEFAULT_DATETIME As String = "dd/MM/yy HH:mm"

  Private _Name As String

  ''' <summary>
  ''' Because this field is declared WithEvents, assigning it detaches OnParentStylePropertyChanged
  ''' from the old parent and attaches it to the new one. As a result, only the current parent's
  ''' events are heard.
  ''' </summary>
  Private WithEvents _ParentStyle As ColumnStyle

  ''' <summary>
  ''' When True, the getters use this style's own fields even if a parent is set, and parent events
  ''' are ignored.
  ''' </summary>
  Private _OverrideParentStyle As Boolean = False

  ''' <summary>
  ''' Own values are used only when not inheriting. While inheriting they are left untouched, and
  ''' they come back into effect when the parent is cleared or OverrideParentStyle becomes True.
  ''' </summary>
  Private _IsHyperlink As Boolean = False
  Private _LinkDisplayText As String = "Link(s)"
  Private _IsImage As Boolean = False
  Private _UseToggleEditor As Boolean = False
  Private _UseSwitchEditor As Boolean = False
  Protected _Show As Boolean = True
  Private _WrapText As Boolean = False
  Private _BoldFont As Boolean = False
  Protected _StringFormat As String
  Private _AutoSizeMode As DataGridViewAutoSizeColumnMode = DataGridViewAutoSizeColumnMode.NotSet
  Private _PreferredWidth As Integer = -1
  Protected _CellAlignment As DataGridViewContentAlignment = DataGridViewContentAlignment.NotSet

  Private _BackColor As Color = Color.Empty
  Private _ColorFilterName As String = Nothing
  Private _ApplyFilterToColumnValues As Boolean = False
  Private _HideTextWhenColored As Boolean = False
  Private _ColorLayout As CellColorLayout = CellColorLayout.Background

  ''' <summary>
  ''' These strings name the XML attributes and also serve as the property names passed to
  ''' OnPropertyChanged. Renaming one therefore changes both the stored attribute and the
  ''' change-notification key.
  ''' </summary>
  Public Const XML_CS_ROOT As String = "Style"
  Public Const XML_CS_NAME As String = "Name"
  Public Const XML_cs_SHOW As String = "Show"
  Public Const XML_cs_IS_HYPERLINK As String = "IsHyperlink"
  Public Const XML_cs_LINK_DISPLAY_TEXT As String = "LinkDisplayText"
  Public Const XML_cs_IS_IMAGE As String = "IsImage"
  Public Const XML_cs_WRAP_TEXT As String = "WrapText"
  Public Const XML_cs_USE_TOGGLE_EDITOR As String = "UseToggleEditor"
  Public Const XML_cs_USE_SWITCH_EDITOR As String = "UseSwitchEditor"
  Public Const XML_cs_PREFERRED_WIDTH As String = "PreferredWidth"
  Public Const XML_cs_STRING_FORMAT As String = "StringFormat"
  Public Const XML_cs_CELL_ALIGNMENT As String = "CellAlignment"
  Public Const XML_cs_AUTO_SIZE_MODE As String = "AutoSizeMode"
  Public Const XML_cs_BOLDFONT As String = "BoldFont"
  Public Const XML_cs_BACKCOLOR As String = "BackColor"
  Public Const XML_cs_COLOR_FILTER_NAME As String = "ColorFilterName"
  Public Const XML_cs_APPLY_FILTER_COLUMN_VALUES As String = "ApplyFilterToColumnValues"
  Public Const XML_cs_HIDE_TEXT_WHEN_COLORED As String = "HideTextWhenColored"
  Public Const XML_cs_COLOR_LAYOUT As String = "ColorLayout"

  Public Const XML_CS_OVERRIDE_PARENT_STYLE As String = "OverrideParentStyle"

  ''' <summary>
  ''' Leaves every field at its initializer value, with Name as Nothing and no parent.
  ''' </summary>
  Public Sub New()

  End Sub

  Public Sub New(ByVal Name As String)
    _Name = Name
  End Sub

  Public Sub New(ByVal Name As String, ByVal Visible As Boolean)
    _Name = Name
    _Show = Visible
  End Sub

  ''' <summary>
  ''' Field initializers have already run, so any attribute missing from Elt keeps its default.
  ''' </summary>
  Public Sub New(ByVal Elt As XmlElement)
    LoadXmlElement(Elt)
  End Sub

  Public Overrides Function ToString() As String
    ' For example, a name of "A" + CRLF + "B" that is hidden and has a parent with override on
    ' gives "A B: Hide; Overridden". Without a parent it gives "A B: Hide".
    Return String.Format("{0}: {1}{2}", SafeName, IIf(Show, XML_cs_SHOW, "Hide"), IIf(ParentStyle Is Nothing, "", IIf(OverrideParentStyle, "; Overridden", "; Inherited")))
  End Function

  Public Property Name() As String
    Get
      Return _Name
    End Get
    Set(ByVal value As String)
      ' SafeName is derived from Name, so it gets its own notification, but only when SetProperty
      ' reports a change.
      If SetProperty(_Name, value, XML_CS_NAME) Then
        OnPropertyChanged("SafeName")
      End If
    End Set
  End Property

  Public ReadOnly Property SafeName() As String
    Get
      ' Only CR-LF pairs become spaces; a lone LF or CR stays in the result.
      Return Replace(Name, vbCrLf, " ")
    End Get
  End Property

  Friend Sub MakeSharingSafe()
    ' Rewrites the stored name through EscapeJsonValue, going through SetUnlockedProperty with the
    ' Name key rather than through the Name setter.
    SetUnlockedProperty(_Name, Name.EscapeJsonValue, XML_CS_NAME)
  End Sub

  Public ReadOnly Property ParentStyle As ColumnStyle
    Get
      Return _ParentStyle
    End Get
  End Property

  Friend Sub SetParentStyle(ByVal Style As ColumnStyle)
    ' Inherited values only change if this style was inheriting, so the check is skipped when the
    ' parent did not actually change or when override is on.
    If SetUnlockedProperty(_ParentStyle, Style, NameOf(ParentStyle)) AndAlso Not OverrideParentStyle Then __CheckInheritedPropertiesChanged()
  End Sub

  Public Property OverrideParentStyle() As Boolean
    Get
      Return _OverrideParentStyle
    End Get
    Set(ByVal value As Boolean)
      ' Toggling override only switches between own and parent values when a parent exists.
      ' Without a parent, the effective values stay the same and nothing extra is raised.
      If SetProperty(_OverrideParentStyle, value, XML_CS_OVERRIDE_PARENT_STYLE) AndAlso ParentStyle IsNot Nothing Then
        __CheckInheritedPropertiesChanged()
      End If
    End Set
  End Property

  ''' <summary>
  ''' Raises change notifications for properties whose effective value may have moved because
  ''' inheritance was switched on or off.
  ''' </summary>
  Private Sub __CheckInheritedPropertiesChanged()
    ' This branch is reached only from SetParentStyle(Nothing). The old parent is gone and cannot
    ' be compared, so every styling property is announced as the values fall back to the own
    ' fields.
    If ParentStyle Is Nothing Then
      If Not OverrideParentStyle Then
        OnPropertyChanged(XML_cs_IS_HYPERLINK)
        OnPropertyChanged(XML_cs_LINK_DISPLAY_TEXT)
        OnPropertyChanged(XML_cs_IS_IMAGE)
        OnPropertyChanged(XML_cs_USE_TOGGLE_EDITOR)
        OnPropertyChanged(XML_cs_USE_SWITCH_EDITOR)
        OnPropertyChanged(XML_cs_SHOW)
        OnPropertyChanged(XML_cs_WRAP_TEXT)
        OnPropertyChanged(XML_cs_BOLDFONT)
        OnPropertyChanged(XML_cs_STRING_FORMAT)
        OnPropertyChanged(XML_cs_AUTO_SIZE_MODE)
        OnPropertyChanged(XML_cs_PREFERRED_WIDTH)
        OnPropertyChanged(XML_cs_CELL_ALIGNMENT)
        OnPropertyChanged(XML_cs_BACKCOLOR)
        OnPropertyChanged(XML_cs_COLOR_FILTER_NAME)
        OnPropertyChanged(XML_cs_APPLY_FILTER_COLUMN_VALUES)
        OnPropertyChanged(XML_cs_HIDE_TEXT_WHEN_COLORED)
        OnPropertyChanged(XML_cs_COLOR_LAYOUT)
      End If
    Else
      ' Effective values change only where the own field and the parent's value differ. For
      ' example, with _Show = True and parent Show = False, switching override on moves Show from
      ' False to True and raises it. With BoldFont False on both, nothing is raised for it. The
      ' parent's getters may themselves resolve through its own parent.
      If _IsHyperlink <> ParentStyle.IsHyperlink Then OnPropertyChanged(XML_cs_IS_HYPERLINK)
      If Not Equals(_LinkDisplayText, ParentStyle.LinkDisplayText) Then OnPropertyChanged(XML_cs_LINK_DISPLAY_TEXT)
      If _IsImage <> ParentStyle.IsImage Then OnPropertyChanged(XML_cs_IS_IMAGE)
      If _UseToggleEditor <> ParentStyle.UseToggleEditor Then OnPropertyChanged(XML_cs_USE_TOGGLE_EDITOR)
      If _UseSwitchEditor <> ParentStyle.UseSwitchEditor Then OnPropertyChanged(XML_cs_USE_SWITCH_EDITOR)
      If _Show <> ParentStyle.Show Then OnPropertyChanged(XML_cs_SHOW)
      If _WrapText <> ParentStyle.WrapText Then OnPropertyChanged(XML_cs_WRAP_TEXT)
      If _BoldFont <> ParentStyle.BoldFont Then OnPropertyChanged(XML_cs_BOLDFONT)
      If Not Equals(_StringFormat, ParentStyle.StringFormat) Then OnPropertyChanged(XML_cs_STRING_FORMAT)
      If _AutoSizeMode <> ParentStyle.AutoSizeMode Then OnPropertyChanged(XML_cs_AUTO_SIZE_MODE)
      If _PreferredWidth <> ParentStyle.PreferredWidth Then OnPropertyChanged(XML_cs_PREFERRED_WIDTH)
      If _CellAlignment <> ParentStyle.CellAlignment Then OnPropertyChanged(XML_cs_CELL_ALIGNMENT)
      If _BackColor <> ParentStyle.BackColor Then OnPropertyChanged(XML_cs_BACKCOLOR)
      If Not Equals(_ColorFilterName, ParentStyle.ColorFilterName) Then OnPropertyChanged(XML_cs_COLOR_FILTER_NAME)
      If _ApplyFilterToColumnValues <> ParentStyle.ApplyFilterToColumnValues Then OnPropertyChanged(XML_cs_APPLY_FILTER_COLUMN_VALUES)
      If _HideTextWhenColored <> ParentStyle.HideTextWhenColored Then OnPropertyChanged(XML_cs_HIDE_TEXT_WHEN_COLORED)
      If _ColorLayout <> ParentStyle.ColorLayout Then OnPropertyChanged(XML_cs_COLOR_LAYOUT)
    End If
  End Sub

  ''' <summary>
  ''' The parent's property name is forwarded unchanged; this works because both sides use the same
  ''' constants as names. Parent changes are dropped while overriding or unlinked.
  ''' </summary>
  Private Sub OnParentStylePropertyChanged(ByVal sender As Object, ByVal e As ComponentModel.PropertyChangedEventArgs) Handles _ParentStyle.PropertyChanged
    If IsInheriting() Then
      OnPropertyChanged(e.PropertyName)
    End If
  End Sub

  ''' <summary>
  ''' True only when a parent is set and override is off; every styling getter and setter branches
  ''' on this.
  ''' </summary>
  Public Function IsInheriting() As Boolean
    Return Not OverrideParentStyle AndAlso ParentStyle IsNot Nothing
  End Function

  ''' <summary>
  ''' Every styling property from here on follows this pattern: read from the parent while
  ''' inheriting, otherwise from the own field.
  ''' </summary>
  Public Property IsHyperlink() As Boolean
    Get
      If IsInheriting() Then
        Return ParentStyle.IsHyperlink
      Else
        Return _IsHyperlink
      End If
    End Get
    Set(ByVal value As Boolean)
      If IsInheriting() Then
        ' While inheriting, the assignment goes into the shared parent and leaves _IsHyperlink
        ' alone. The parent's event then comes back through OnParentStylePropertyChanged, and
        ' every style linked to that parent sees the new value.
        ParentStyle.IsHyperlink = value
      Else
        SetUnlockedProperty(_IsHyperlink, value, XML_cs_IS_HYPERLINK)
      End If
    End Set
  End Property

  Public Property LinkDisplayText() As String
    Get
      If IsInheriting() Then
        Return ParentStyle.LinkDisplayText
      Else
        Return _LinkDisplayText
      End If
    End Get
    Set(ByVal value As String)
      If IsInheriting() Then
        ParentStyle.LinkDisplayText = value
      Else
        SetUnlockedProperty(_LinkDisplayText, value, XML_cs_LINK_DISPLAY_TEXT)
      End If
    End Set
  End Property

  Public Property IsImage() As Boolean
    Get
      If IsInheriting() Then
        Return ParentStyle.IsImage
      Else
        Return _IsImage
      End If
    End Get
    Set(ByVal value As Boolean)
      If IsInheriting() Then
        ParentStyle.IsImage = value
      Else
        SetUnlockedProperty(_IsImage, value, XML_cs_IS_IMAGE)
      End If
    End Set
  End Property

  Public Property UseToggleEditor() As Boolean
    Get
      If IsInheriting() Then
        Return ParentStyle.UseToggleEditor
      Else
        Return _UseToggleEditor
      End If
    End Get
    Set(ByVal value As Boolean)
      If IsInheriting() Then
        ParentStyle.UseToggleEditor = value
      Else
        SetProperty(_UseToggleEditor, value, XML_cs_USE_TOGGLE_EDITOR)
      End If
    End Set
  End Property

  Public Property UseSwitchEditor() As Boolean
    Get
      If IsInheriting() Then
        Return ParentStyle.UseSwitchEditor
      Else
        Return _UseSwitchEditor
      End If
    End Get
    Set(ByVal value As Boolean)
      If IsInheriting() Then
        ParentStyle.UseSwitchEditor = value
      Else
        SetProperty(_UseSwitchEditor, value, XML_cs_USE_SWITCH_EDITOR)
      End If
    End Set
  End Property

  Public Property Show() As Boolean
    Get
      If IsInheriting() Then
        Return ParentStyle.Show
      Else
        Return _Show
      End If
    End Get
    Set(ByVal value As Boolean)
      If IsInheriting() Then
        ParentStyle.Show = value
      Else
        SetUnlockedProperty(_Show, value, XML_cs_SHOW)
      End If
    End Set
  End Property

  Public Property WrapText() As Boolean
    Get
      If IsInheriting() Then
        Return ParentStyle.WrapText
      Else
        Return _WrapText
      End If
    End Get
    Set(ByVal value As Boolean)
      If IsInheriting() Then
        ParentStyle.WrapText = value
      Else
        SetUnlockedProperty(_WrapText, value, XML_cs_WRAP_TEXT)
      End If
    End Set
  End Property

  Public Property BoldFont() As Boolean
    Get
      If IsInheriting() Then
        Return ParentStyle.BoldFont
      Else
        Return _BoldFont
      End If
    End Get
    Set(ByVal value As Boolean)
      If IsInheriting() Then
        ParentStyle.BoldFont = value
      Else
        SetProperty(_BoldFont, value, XML_cs_BOLDFONT)
      End If
    End Set
  End Property

  Public Property StringFormat() As String
    Get
      If IsInheriting() Then
        Return ParentStyle.StringFormat
      Else
        Return _StringFormat
      End If
    End Get
    Set(ByVal value As String)
      If IsInheriting() Then
        ParentStyle.StringFormat = value
      Else
        SetProperty(_StringFormat, value, XML_cs_STRING_FORMAT)
      End If
    End Set
  End Property

  Public Property AutoSizeMode() As DataGridViewAutoSizeColumnMode
    Get
      If IsInheriting() Then
        Return ParentStyle.AutoSizeMode
      Else
        Return _AutoSizeMode
      End If
    End Get
    Set(ByVal value As DataGridViewAutoSizeColumnMode)
      If IsInheriting() Then
        ParentStyle.AutoSizeMode = value
      Else
        SetProperty(_AutoSizeMode, value, XML_cs_AUTO_SIZE_MODE)
      End If
    End Set
  End Property

  Public Property PreferredWidth() As Integer
    Get
      If IsInheriting() Then
        Return ParentStyle.PreferredWidth
      Else
        Return _PreferredWidth
      End If
    End Get
    Set(ByVal value As Integer)
      If IsInheriting() Then
        ParentStyle.PreferredWidth = value
      Else
        SetProperty(_PreferredWidth, value, XML_cs_PREFERRED_WIDTH)
      End If
    End Set
  End Property

  Public Property CellAlignment() As DataGridViewContentAlignment
    Get
      If IsInheriting() Then
        Return ParentStyle.CellAlignment
      Else
        Return _CellAlignment
      End If
    End Get
    Set(ByVal value As DataGridViewContentAlignment)
      If IsInheriting() Then
        ParentStyle.CellAlignment = value
      Else
        SetProperty(_CellAlignment, value, XML_cs_CELL_ALIGNMENT)
      End If
    End Set
  End Property

  Public Property BackColor() As Color
    Get
      If IsInheriting() Then
        Return ParentStyle.BackColor
      Else
        Return _BackColor
      End If
    End Get
    Set(ByVal value As Color)
      If IsInheriting() Then
        ParentStyle.BackColor = value
      Else
        SetProperty(_BackColor, value, XML_cs_BACKCOLOR)
      End If
    End Set
  End Property

  Public Property ColorFilterName() As String
    Get
      If IsInheriting() Then
        Return ParentStyle.ColorFilterName
      Else
        Return _ColorFilterName
      End If
    End Get
    Set(ByVal value As String)
      If IsInheriting() Then
        ParentStyle.ColorFilterName = value
      Else
        SetUnlockedProperty(_ColorFilterName, value, XML_cs_COLOR_FILTER_NAME)
      End If
    End Set
  End Property

  Public Property ApplyFilterToColumnValues() As Boolean
    Get
      If IsInheriting() Then
        Return ParentStyle.ApplyFilterToColumnValues
      Else
        Return _ApplyFilterToColumnValues
      End If
    End Get
    Set(ByVal value As Boolean)
      If IsInheriting() Then
        ParentStyle.ApplyFilterToColumnValues = value
      Else
        SetProperty(_ApplyFilterToColumnValues, value, XML_cs_APPLY_FILTER_COLUMN_VALUES)
      End If
    End Set
  End Property

  Public Property HideTextWhenColored() As Boolean
    Get
      If IsInheriting() Then
        Return ParentStyle.HideTextWhenColored
      Else
        Return _HideTextWhenColored
      End If
    End Get
    Set(ByVal value As Boolean)
      If IsInheriting() Then
        ParentStyle.HideTextWhenColored = value
      Else
        SetProperty(_HideTextWhenColored, value, XML_cs_HIDE_TEXT_WHEN_COLORED)
      End If
    End Set
  End Property

  Public Property ColorLayout() As CellColorLayout
    Get
      If IsInheriting() Then
        Return ParentStyle.ColorLayout
      Else
        Return _ColorLayout
      End If
    End Get
    Set(value As CellColorLayout)
      If IsInheriting() Then
        ParentStyle.ColorLayout = value
      Else
        SetUnlockedProperty(_ColorLayout, value, XML_cs_COLOR_LAYOUT)
      End If
    End Set
  End Property

#Region " Xml serialization "

  ''' <summary>
  ''' The name of the element produced for this style.
  ''' </summary>
  Public Overrides ReadOnly Property XML_ROOT() As String
    Get
      Return XML_CS_ROOT
    End Get
  End Property

  ''' <summary>
  ''' Writes the own fields, not the effective values, so a style that is currently inheriting still
  ''' saves its own settings. The parent link itself is not written.
  ''' </summary>
  Protected Overrides Function GetXmlNamedElement(ByVal xmlDoc As XmlDocumentEx, ByVal rootName As String) As XmlElement
    Dim Elt As XmlElement = xmlDoc.CreateElement(rootName)

    Elt.SetAttribute(XML_CS_NAME, Name)

    Elt.SetAttribute(XML_CS_OVERRIDE_PARENT_STYLE, OverrideParentStyle.ToString)

    ' Uses _Show, not Show, so the value is the own one even while inheriting.
    Elt.SetAttribute(XML_cs_SHOW, _Show.ToString)
    Elt.SetAttribute(XML_cs_IS_HYPERLINK, _IsHyperlink.ToString)
    Elt.SetAttribute(XML_cs_LINK_DISPLAY_TEXT, _LinkDisplayText)
    Elt.SetAttribute(XML_cs_IS_IMAGE, _IsImage.ToString)
    Elt.SetAttribute(XML_cs_WRAP_TEXT, _WrapText.ToString)
    Elt.SetAttribute(XML_cs_USE_TOGGLE_EDITOR, _UseToggleEditor.ToString)
    Elt.SetAttribute(XML_cs_USE_SWITCH_EDITOR, _UseSwitchEditor.ToString)
    ' -1 is the field's initial value and is saved and parsed back as a plain integer like any
    ' other width.
    Elt.SetAttribute(XML_cs_PREFERRED_WIDTH, CStr(_PreferredWidth))
    Elt.SetAttribute(XML_cs_STRING_FORMAT, _StringFormat)
    ' Enums are written by member name via ToString and read back through
    ' ConvertUtils.EnumFromString.
    Elt.SetAttribute(XML_cs_CELL_ALIGNMENT, _CellAlignment.ToString)
    Elt.SetAttribute(XML_cs_AUTO_SIZE_MODE, _AutoSizeMode.ToString)
    Elt.SetAttribute(XML_cs_BOLDFONT, _BoldFont.ToString)
    Elt.SetAttribute(XML_cs_COLOR_FILTER_NAME, _ColorFilterName)
    Elt.SetAttribute(XML_cs_APPLY_FILTER_COLUMN_VALUES, _ApplyFilterToColumnValues.ToString)
    Elt.SetAttribute(XML_cs_HIDE_TEXT_WHEN_COLORED, _HideTextWhenColored.ToString)
    Elt.SetAttribute(XML_cs_COLOR_LAYOUT, _ColorLayout.ToString)

    ' BackColor is stored as a child element, and only when it is set. On load, a missing element
    ' leaves _BackColor as Color.Empty, so empty round-trips.
    If Not _BackColor.IsEmpty Then
      Elt.AppendChild(xmlDoc.CreateColorElement(XML_cs_BACKCOLOR, _BackColor))
    End If

    Return Elt
  End Function

  ''' <summary>
  ''' Assigns fields directly, so no change notifications are raised and inheritance checks are not
  ''' run while loading.
  ''' </summary>
  Protected Overrides Sub LoadXmlElementData(ByVal elt As XmlElement)
    ' Only the BackColor child element is read; any other child nodes are ignored.
    For Each n As XmlNode In elt.ChildNodes
      Select Case n.Name
        Case XML_cs_BACKCOLOR
          _BackColor = XmlDocumentEx.ColorFromNode(n)
      End Select
    Next

    ' Attributes with unknown names are skipped. Boolean.Parse accepts "True" or "False" in any
    ' case and throws FormatException otherwise, and Integer.Parse throws on non-numeric width
    ' text.
    For Each A As XmlAttribute In elt.Attributes
      Select Case A.Name
        Case XML_CS_NAME : _Name = A.Value

        ' Set through the field rather than the property, so loading never triggers
        ' __CheckInheritedPropertiesChanged.
        Case XML_CS_OVERRIDE_PARENT_STYLE : _OverrideParentStyle = Boolean.Parse(A.Value)

        Case XML_cs_SHOW : _Show = Boolean.Parse(A.Value)
        Case XML_cs_IS_HYPERLINK : _IsHyperlink = Boolean.Parse(A.Value)
        Case XML_cs_LINK_DISPLAY_TEXT : _LinkDisplayText = A.Value
        Case XML_cs_IS_IMAGE : _IsImage = Boolean.Parse(A.Value)
        Case XML_cs_WRAP_TEXT : _WrapText = Boolean.Parse(A.Value)
        Case XML_cs_USE_TOGGLE_EDITOR : _UseToggleEditor = Boolean.Parse(A.Value)
        Case XML_cs_USE_SWITCH_EDITOR : _UseSwitchEditor = Boolean.Parse(A.Value)
        Case XML_cs_PREFERRED_WIDTH : _PreferredWidth = Integer.Parse(A.Value)
        Case XML_cs_STRING_FORMAT : _StringFormat = A.Value
        Case XML_cs_CELL_ALIGNMENT : _CellAlignment = ConvertUtils.EnumFromString(Of DataGridViewContentAlignment)(A.Value)
        Case XML_cs_AUTO_SIZE_MODE : _AutoSizeMode = ConvertUtils.EnumFromString(Of DataGridViewAutoSizeColumnMode)(A.Value)
        Case XML_cs_BOLDFONT : _BoldFont = Boolean.Parse(A.Value)
        Case XML_cs_COLOR_FILTER_NAME : _ColorFilterName = A.Value
        Case XML_cs_APPLY_FILTER_COLUMN_VALUES : _ApplyFilterToColumnValues = Boolean.Parse(A.Value)
        Case XML_cs_HIDE_TEXT_WHEN_COLORED : _HideTextWhenColored = Boolean.Parse(A.Value)
        Case XML_cs_COLOR_LAYOUT : _ColorLayout = ConvertUtils.EnumFromString(Of CellColorLayout)(A.Value)
      End Select
    Next
  End Sub


#End Region

End Class
End Namespace
