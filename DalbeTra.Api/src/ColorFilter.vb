Imports System.ComponentModel
Imports System.Xml

Namespace DalbeTra.Api

    ''' <summary>
    ''' A colour and its display options for one value of a colour filter.
    ''' </summary>
    Public Class ColorValue
        Inherits XmlSerializable

        Public Sub New()
        End Sub

        Public Sub New(value As Object)
            _Value = value
        End Sub

        Public Sub New(value As Object, color As Color, show As Boolean)
            _Value = value
            _Color = color
            _Show = show
        End Sub

        Private _Value As Object
        Public Property Value As Object
            Get
                Return _Value
            End Get
            Set(value As Object)
                If SetProperty(_Value, value) Then OnPropertyChanged(NameOf(StringValue))
            End Set
        End Property

        ''' <summary>
        ''' The value as the cells show it, "(Null)" and "(Blank)" included; values are matched on
        ''' it.
        ''' </summary>
        Public ReadOnly Property StringValue As String
            Get
                Return ConvertUtils.ToStringNullBlank(_Value)
            End Get
        End Property

        Private _Color As Color = Color.Gray
        Public Property Color As Color
            Get
                Return _Color
            End Get
            Set(value As Color)
                SetProperty(_Color, value)
            End Set
        End Property

        Private _Show As Boolean = True
        ''' <summary>
        ''' False hides the items of this value in the viewer.
        ''' </summary>
        Public Property Show As Boolean
            Get
                Return _Show
            End Get
            Set(value As Boolean)
                SetProperty(_Show, value)
            End Set
        End Property

        Private _ShowInKey As Boolean = True
        Public Property ShowInKey As Boolean
            Get
                Return _ShowInKey
            End Get
            Set(value As Boolean)
                SetProperty(_ShowInKey, value)
            End Set
        End Property

        Private _KeyAlias As String
        ''' <summary>
        ''' The text shown in the key instead of the value.
        ''' </summary>
        Public Property KeyAlias As String
            Get
                Return _KeyAlias
            End Get
            Set(value As String)
                SetProperty(_KeyAlias, value)
            End Set
        End Property

        ''' <summary>
        ''' Takes the colour and the visibility of another value.
        ''' </summary>
        Public Sub CopyAppearance(source As ColorValue)
            Color = source.Color
            Show = source.Show
        End Sub

        Public Overrides Function ToString() As String
            Return If(String.IsNullOrEmpty(KeyAlias), StringValue, KeyAlias)
        End Function

        Public Const XML_CV_ROOT As String = "ColorValue"
        Private Const XML_CV_VALUE As String = "Value"
        Private Const XML_CV_COLOR As String = "Color"
        Private Const XML_CV_SHOW As String = "Show"
        Private Const XML_CV_SHOW_IN_KEY As String = "ShowInKey"
        Private Const XML_CV_KEY_ALIAS As String = "KeyAlias"

        Public Overrides ReadOnly Property XML_ROOT As String
            Get
                Return XML_CV_ROOT
            End Get
        End Property

        Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
            Dim elt As XmlElement = xmlDoc.CreateElement(rootName)
            If _Value IsNot Nothing Then elt.SetAttribute(XML_CV_VALUE, StringValue)
            elt.SetAttribute(XML_CV_SHOW, Show.ToString())
            elt.SetAttribute(XML_CV_SHOW_IN_KEY, ShowInKey.ToString())
            If KeyAlias IsNot Nothing Then elt.SetAttribute(XML_CV_KEY_ALIAS, KeyAlias)
            elt.AppendChild(xmlDoc.CreateColorElement(XML_CV_COLOR, Color))
            Return elt
        End Function

        Protected Overrides Sub LoadXmlElementData(elt As XmlElement)
            If elt.HasAttribute(XML_CV_VALUE) Then Value = elt.GetAttribute(XML_CV_VALUE)
            If elt.HasAttribute(XML_CV_SHOW) Then Show = Boolean.Parse(elt.GetAttribute(XML_CV_SHOW))
            If elt.HasAttribute(XML_CV_SHOW_IN_KEY) Then ShowInKey = Boolean.Parse(elt.GetAttribute(XML_CV_SHOW_IN_KEY))
            If elt.HasAttribute(XML_CV_KEY_ALIAS) Then KeyAlias = elt.GetAttribute(XML_CV_KEY_ALIAS)
            Dim colorNode As XmlNode = elt.Item(XML_CV_COLOR)
            If colorNode IsNot Nothing Then Color = XmlDocumentEx.ColorFromNode(colorNode)
        End Sub

    End Class

    ''' <summary>
    ''' Colours the rows of a view, and the viewer items matched to them, by the value of one
    ''' property. Explicit values come first and win over the others; values of the data not in
    ''' the list may get colours of their own; the rest may get one common appearance. With a
    ''' gradient, numeric values between two explicit numeric values get a blended colour.
    ''' </summary>
    Public Class ColorFilter
        Inherits XmlSerializable

        Public Sub New()
        End Sub

        Public Sub New(view As SensDataView, filteredProperty As String)
            _View = view
            _FilteredProperty = filteredProperty
        End Sub

        Public ReadOnly Property ColorFilterId As Guid = Guid.NewGuid()

        Public ReadOnly Property View As SensDataView
            Get
                Return _View
            End Get
        End Property
        Private _View As SensDataView

        ''' <summary>
        ''' Gives the filter the view it colours, e.g. after loading it from XML.
        ''' </summary>
        Public Sub SetView(view As SensDataView)
            SetUnlockedProperty(_View, view, NameOf(Me.View))
        End Sub

        Private _Name As String
        Public Property Name As String
            Get
                Return _Name
            End Get
            Set(value As String)
                SetProperty(_Name, value)
            End Set
        End Property

        Private _FilteredProperty As String
        ''' <summary>
        ''' The column whose values are coloured.
        ''' </summary>
        Public Property FilteredProperty As String
            Get
                Return _FilteredProperty
            End Get
            Set(value As String)
                SetProperty(_FilteredProperty, value)
            End Set
        End Property

        Public ReadOnly Property ColoredValues As New BindingList(Of ColorValue)
        Public ReadOnly Property AppearanceOfTheRest As New ColorValue(Nothing, Color.LightGray, True)
        Public ReadOnly Property AppearanceOfNew As New ColorValue(Nothing, Color.Gray, True)

#Region " Options "

        Private _ApplyAppearanceToTheRest As Boolean
        Public Property ApplyAppearanceToTheRest As Boolean
            Get
                Return _ApplyAppearanceToTheRest
            End Get
            Set(value As Boolean)
                SetProperty(_ApplyAppearanceToTheRest, value)
            End Set
        End Property

        Private _ApplyColorsToNewValues As Boolean
        ''' <summary>
        ''' Colours the values of the data that are not in ColoredValues.
        ''' </summary>
        Public Property ApplyColorsToNewValues As Boolean
            Get
                Return _ApplyColorsToNewValues
            End Get
            Set(value As Boolean)
                SetProperty(_ApplyColorsToNewValues, value)
            End Set
        End Property

        Private _UseRandomColorForNewValues As Boolean
        ''' <summary>
        ''' Each new value gets a colour of its own instead of the appearance of new values.
        ''' </summary>
        Public Property UseRandomColorForNewValues As Boolean
            Get
                Return _UseRandomColorForNewValues
            End Get
            Set(value As Boolean)
                SetProperty(_UseRandomColorForNewValues, value)
            End Set
        End Property

        Private _WithGradient As Boolean
        Public Property WithGradient As Boolean
            Get
                Return _WithGradient
            End Get
            Set(value As Boolean)
                SetProperty(_WithGradient, value)
            End Set
        End Property

        Private _ExtendGradientEnds As Boolean
        ''' <summary>
        ''' Values below the first or above the last gradient value take the end colours.
        ''' </summary>
        Public Property ExtendGradientEnds As Boolean
            Get
                Return _ExtendGradientEnds
            End Get
            Set(value As Boolean)
                SetProperty(_ExtendGradientEnds, value)
            End Set
        End Property

        Private _PaintKeyValuesAsRange As Boolean
        Public Property PaintKeyValuesAsRange As Boolean
            Get
                Return _PaintKeyValuesAsRange
            End Get
            Set(value As Boolean)
                SetProperty(_PaintKeyValuesAsRange, value)
            End Set
        End Property

        Private _MultiMatchResolution As Boolean
        ''' <summary>
        ''' Viewer items matched to several rows take the first value of the list among theirs.
        ''' </summary>
        Public Property MultiMatchResolution As Boolean
            Get
                Return _MultiMatchResolution
            End Get
            Set(value As Boolean)
                SetProperty(_MultiMatchResolution, value)
            End Set
        End Property

        Private _KeyBorders As Boolean = True
        Public Property KeyBorders As Boolean
            Get
                Return _KeyBorders
            End Get
            Set(value As Boolean)
                SetProperty(_KeyBorders, value)
            End Set
        End Property

        Private _KeyLayout As ColorFilterKeyLayout = ColorFilterKeyLayout.Vertical
        Public Property KeyLayout As ColorFilterKeyLayout
            Get
                Return _KeyLayout
            End Get
            Set(value As ColorFilterKeyLayout)
                SetProperty(_KeyLayout, value)
            End Set
        End Property

        Private _KeyPreferredSize As Size
        Public Property KeyPreferredSize As Size
            Get
                Return _KeyPreferredSize
            End Get
            Set(value As Size)
                SetProperty(_KeyPreferredSize, value)
            End Set
        End Property

        Private _KeyPreferredPosition As Point
        Public Property KeyPreferredPosition As Point
            Get
                Return _KeyPreferredPosition
            End Get
            Set(value As Point)
                SetProperty(_KeyPreferredPosition, value)
            End Set
        End Property

#End Region

#Region " Values "

        ''' <summary>
        ''' The distinct texts of the filtered column in the loaded data of the view.
        ''' </summary>
        Private Function DataValues() As List(Of String)
            If _View Is Nothing OrElse Not _View.DataLoaded OrElse String.IsNullOrEmpty(FilteredProperty) Then Return New List(Of String)
            Return _View.AllRecords.Select(Function(r) ConvertUtils.ToStringNullBlank(r(FilteredProperty))).Distinct().ToList()
        End Function

        ''' <summary>
        ''' Makes every value of the data an explicit value; values already listed keep their
        ''' appearance. With colorize, every explicit value then gets a colour (AutoColorize).
        ''' </summary>
        Public Sub UseAllValues(Optional colorize As Boolean = False)
            Dim known As New HashSet(Of String)(ColoredValues.Select(Function(v) v.StringValue))
            For Each v In DataValues().OrderBy(Function(s) s, New SmartStringComparer)
                If known.Add(v) Then ColoredValues.Add(New ColorValue(v))
            Next
            If colorize Then AutoColorize(False)
        End Sub

        ''' <summary>
        ''' Gives each explicit value a colour: a random one, else hues spread over the list.
        ''' </summary>
        Public Sub AutoColorize(random As Boolean)
            Dim count As Integer = ColoredValues.Count
            For i As Integer = 0 To count - 1
                ColoredValues(i).Color = If(random, RandomColor(Guid.NewGuid().GetHashCode()), HueColor(i / Math.Max(1, count)))
            Next
        End Sub

        Private Shared Function RandomColor(seed As Integer) As Color
            Dim rnd As New Random(seed)
            Return Color.FromArgb(255, rnd.Next(256), rnd.Next(256), rnd.Next(256))
        End Function

        Private Shared Function HueColor(hue As Double) As Color
            Dim h As Double = hue * 6
            Dim x As Integer = CInt(255 * (1 - Math.Abs(h Mod 2 - 1)))
            Select Case CInt(Math.Floor(h))
                Case 0 : Return Color.FromArgb(255, x, 0)
                Case 1 : Return Color.FromArgb(x, 255, 0)
                Case 2 : Return Color.FromArgb(0, 255, x)
                Case 3 : Return Color.FromArgb(0, x, 255)
                Case 4 : Return Color.FromArgb(x, 0, 255)
                Case Else : Return Color.FromArgb(255, 0, x)
            End Select
        End Function

        Public Function GetAllColorValues() As List(Of ColorValue)
            Return GetColorValues(ColorQueryOptions.AllValues)
        End Function

        ''' <summary>
        ''' The values of the filter: the explicit ones in their order, the new values of the data
        ''' (sorted with Sorted) and, with SpecialValues, the appearance of the rest last.
        ''' </summary>
        Public Function GetColorValues(Optional options As ColorQueryOptions = ColorQueryOptions.AllValues) As List(Of ColorValue)
            Dim result As New List(Of ColorValue)
            If options.HasFlag(ColorQueryOptions.ExplicitValues) Then result.AddRange(ColoredValues)
            If options.HasFlag(ColorQueryOptions.NewValues) AndAlso ApplyColorsToNewValues Then
                Dim known As New HashSet(Of String)(ColoredValues.Select(Function(v) v.StringValue))
                Dim newValues = DataValues().Where(Function(s) Not known.Contains(s)).
                    Select(Function(s) New ColorValue(s, If(UseRandomColorForNewValues, RandomColor(s.GetHashCode()), AppearanceOfNew.Color), AppearanceOfNew.Show)).ToList()
                If options.HasFlag(ColorQueryOptions.Sorted) Then newValues.Sort(New ColorValueComparer)
                result.AddRange(newValues)
            End If
            If options.HasFlag(ColorQueryOptions.SpecialValues) AndAlso ApplyAppearanceToTheRest Then result.Add(AppearanceOfTheRest)
            If options.HasFlag(ColorQueryOptions.KeyVisibleOnly) Then result.RemoveAll(Function(v) Not v.ShowInKey)
            Return result
        End Function

        ''' <summary>
        ''' The value that colours an item matched to the rows: among the rows' values, the one
        ''' first in values. Without a listed value, a gradient colour when the gradient applies,
        ''' else the appearance of the rest when applied, else defaultValue.
        ''' </summary>
        Public Function GetColorValue(rows As IEnumerable(Of DataRow), values As IList(Of ColorValue), Optional defaultValue As ColorValue = Nothing) As ColorValue
            Dim bestIndex As Integer = Integer.MaxValue
            Dim gradient As ColorValue = Nothing
            If rows IsNot Nothing Then
                For Each row In rows
                    Dim cell As Object = row(FilteredProperty)
                    Dim text As String = ConvertUtils.ToStringNullBlank(cell)
                    Dim index As Integer = IndexOfValue(values, text)
                    If index >= 0 Then
                        bestIndex = Math.Min(bestIndex, index)
                    ElseIf gradient Is Nothing Then
                        gradient = GetGradientValue(cell, values)
                    End If
                Next
            End If
            If bestIndex < Integer.MaxValue Then Return values(bestIndex)
            If gradient IsNot Nothing Then Return gradient
            If ApplyAppearanceToTheRest Then Return AppearanceOfTheRest
            Return defaultValue
        End Function

        Private Function IndexOfValue(values As IList(Of ColorValue), text As String) As Integer
            For i As Integer = 0 To values.Count - 1
                If values(i) IsNot AppearanceOfTheRest AndAlso values(i).StringValue = text Then Return i
            Next
            Return -1
        End Function

        ''' <summary>
        ''' The blended colour of a numeric value between the two nearest numeric values of the
        ''' list; Nothing without a gradient or outside the list's range (unless the ends extend).
        ''' </summary>
        Private Function GetGradientValue(cell As Object, values As IList(Of ColorValue)) As ColorValue
            Dim x As Double
            If Not WithGradient OrElse Not Double.TryParse(ConvertUtils.ToStringNullBlank(cell), x) Then Return Nothing
            Dim stops = values.Where(Function(v) v IsNot AppearanceOfTheRest).
                Select(Function(v)
                           Dim d As Double
                           Return New With {.Value = v, .IsNumber = Double.TryParse(v.StringValue, d), .Number = d}
                       End Function).Where(Function(s) s.IsNumber).OrderBy(Function(s) s.Number).ToList()
            If stops.Count = 0 Then Return Nothing
            Dim color As Color
            If x < stops.First.Number OrElse x > stops.Last.Number Then
                If Not ExtendGradientEnds Then Return Nothing
                color = If(x < stops.First.Number, stops.First.Value.Color, stops.Last.Value.Color)
            Else
                Dim i As Integer = stops.FindLastIndex(Function(s) s.Number <= x)
                Dim a = stops(i), b = stops(Math.Min(i + 1, stops.Count - 1))
                Dim t As Double = If(b.Number = a.Number, 0, (x - a.Number) / (b.Number - a.Number))
                color = Color.FromArgb(Blend(a.Value.Color.A, b.Value.Color.A, t), Blend(a.Value.Color.R, b.Value.Color.R, t),
                                       Blend(a.Value.Color.G, b.Value.Color.G, t), Blend(a.Value.Color.B, b.Value.Color.B, t))
            End If
            Return New ColorValue(cell, color, True)
        End Function

        Private Shared Function Blend(a As Byte, b As Byte, t As Double) As Integer
            Return CInt(Math.Round(a + (CInt(b) - a) * t))
        End Function

        ''' <summary>
        ''' Gives value the appearance of the entry of list with the same text and returns True;
        ''' otherwise gives it the appearance of the rest when that applies and returns False.
        ''' </summary>
        Public Function SetColorFromReferenceList(ByRef value As ColorValue, list As IList(Of ColorValue)) As Boolean
            Dim index As Integer = IndexOfValue(list, value.StringValue)
            If index >= 0 Then
                value = New ColorValue(value.Value, list(index).Color, list(index).Show)
                Return True
            End If
            If ApplyAppearanceToTheRest Then value = New ColorValue(value.Value, AppearanceOfTheRest.Color, AppearanceOfTheRest.Show)
            Return False
        End Function

#End Region

#Region " Xml "

        ''' <summary>
        ''' Writes the filter to a file readable without the project's protection, for sharing.
        ''' </summary>
        Public Sub GenerateShareFile(path As String)
            SaveAsUnsecured(path)
        End Sub

        Public Const XML_CF_ROOT As String = "ColorFilter"
        Private Const XML_CF_ID As String = "ColorFilterId"
        Private Const XML_CF_VALUES As String = "ColoredValues"
        Private Const XML_CF_REST As String = "AppearanceOfTheRest"
        Private Const XML_CF_NEW As String = "AppearanceOfNew"
        Private Const XML_CF_KEY_SIZE As String = "KeyPreferredSize"
        Private Const XML_CF_KEY_POSITION As String = "KeyPreferredPosition"

        Public Overrides ReadOnly Property XML_ROOT As String
            Get
                Return XML_CF_ROOT
            End Get
        End Property

        Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
            Dim elt As XmlElement = xmlDoc.CreateElement(rootName)
            elt.SetAttribute(XML_CF_ID, ColorFilterId.ToString())
            elt.SetAttribute(NameOf(Name), Name)
            elt.SetAttribute(NameOf(FilteredProperty), FilteredProperty)
            For Each flag In {NameOf(ApplyAppearanceToTheRest), NameOf(ApplyColorsToNewValues), NameOf(UseRandomColorForNewValues), NameOf(WithGradient),
                              NameOf(ExtendGradientEnds), NameOf(PaintKeyValuesAsRange), NameOf(MultiMatchResolution), NameOf(KeyBorders)}
                elt.SetAttribute(flag, CallByName(Me, flag, CallType.Get).ToString())
            Next
            elt.SetAttribute(NameOf(KeyLayout), KeyLayout.ToString())
            Dim valuesElt As XmlElement = xmlDoc.CreateElement(XML_CF_VALUES)
            For Each v In ColoredValues
                valuesElt.AppendChild(v.ToXmlDefaultElement(xmlDoc))
            Next
            elt.AppendChild(valuesElt)
            elt.AppendChild(AppearanceOfTheRest.ToXmlNamedElement(xmlDoc, XML_CF_REST))
            elt.AppendChild(AppearanceOfNew.ToXmlNamedElement(xmlDoc, XML_CF_NEW))
            elt.AppendChild(xmlDoc.CreateSizeElement(XML_CF_KEY_SIZE, KeyPreferredSize))
            elt.AppendChild(xmlDoc.CreatePointElement(XML_CF_KEY_POSITION, KeyPreferredPosition))
            Return elt
        End Function

        Protected Overrides Sub LoadXmlElementData(elt As XmlElement)
            For Each attr As XmlAttribute In elt.Attributes
                Select Case attr.Name
                    Case XML_CF_ID : _ColorFilterId = Guid.Parse(attr.Value)
                    Case NameOf(Name) : Name = attr.Value
                    Case NameOf(FilteredProperty) : FilteredProperty = attr.Value
                    Case NameOf(KeyLayout) : KeyLayout = ConvertUtils.EnumFromString(Of ColorFilterKeyLayout)(attr.Value)
                    Case NameOf(ApplyAppearanceToTheRest), NameOf(ApplyColorsToNewValues), NameOf(UseRandomColorForNewValues), NameOf(WithGradient),
                         NameOf(ExtendGradientEnds), NameOf(PaintKeyValuesAsRange), NameOf(MultiMatchResolution), NameOf(KeyBorders)
                        CallByName(Me, attr.Name, CallType.Let, Boolean.Parse(attr.Value))
                End Select
            Next
            ColoredValues.Clear()
            For Each child As XmlNode In elt.ChildNodes
                Select Case child.Name
                    Case XML_CF_VALUES
                        For Each valueElt As XmlElement In child.ChildNodes.OfType(Of XmlElement)
                            Dim v As New ColorValue
                            v.LoadXmlElement(valueElt)
                            ColoredValues.Add(v)
                        Next
                    Case XML_CF_REST : AppearanceOfTheRest.LoadXmlElement(DirectCast(child, XmlElement))
                    Case XML_CF_NEW : AppearanceOfNew.LoadXmlElement(DirectCast(child, XmlElement))
                    Case XML_CF_KEY_SIZE : KeyPreferredSize = XmlDocumentEx.SizeFromNode(child)
                    Case XML_CF_KEY_POSITION : KeyPreferredPosition = XmlDocumentEx.PointFromNode(child)
                End Select
            Next
        End Sub

#End Region

        Public Overrides Function ToString() As String
            Return Name
        End Function

    End Class

End Namespace
