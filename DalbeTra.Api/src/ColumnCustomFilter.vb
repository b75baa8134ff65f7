' Builds a text filter expression for one column from up to two comparisons, each a comparator
' plus a value, joined by AND or, when Alternative is set, by OR. A comparison counts only if its
' value is non-empty, so the empty-string defaults mean a new instance has no condition. RowFilter
' asks HasCondition1 and HasCondition2 which parts to emit, BuildRowFilter renders each part, and
' the FilterExtensions Operator function supplies the operator text. All six settings are saved as
' attributes of one element and restored through the property setters.
Namespace DalbeTra.Api
Public Class ColumnCustomFilter
	Inherits XmlSerializable

#Region " Xml constants "

	Public Const XML_CCF_ROOT As String = "ColumnCustomFilter"
	Public Const XML_CCF_PROPERTY_NAME As String = "PropertyName"
	Public Const XML_CCF_FILTER_TYPE1 As String = "FilterType1"
	Public Const XML_CCF_FILTER_VALUE1 As String = "FilterValue1"
	Public Const XML_CCF_ALTERNATIVE As String = "Alternative"
	Public Const XML_CCF_FILTER_TYPE2 As String = "FilterType2"
	Public Const XML_CCF_FILTER_VALUE2 As String = "FilterValue2"

#End Region

#Region " Constructor "

	Public Sub New()
	End Sub

	Public Sub New(ByVal Elt As System.Xml.XmlElement)
		LoadXmlElement(Elt)
	End Sub

	Public Sub New(ByVal propertyName As String)
		Me.PropertyName = propertyName
	End Sub

	Public Sub New(ByVal propertyName As String, ByVal filterType1 As CustomRowFilterComparator, ByVal value1 As String)
		Me.PropertyName = propertyName
		Me.FilterType1 = filterType1
		Me.FilterValue1 = value1
	End Sub

	Public Sub New(ByVal propertyName As String, ByVal filterType1 As CustomRowFilterComparator, ByVal value1 As String, ByVal filterType2 As CustomRowFilterComparator, ByVal value2 As String, ByVal alternative As Boolean)
		Me.PropertyName = propertyName
		Me.FilterType1 = filterType1
		Me.FilterValue1 = value1
		Me.FilterType2 = filterType2
		Me.FilterValue2 = value2
		Me.Alternative = alternative
	End Sub

#End Region

#Region " Manage properties "

	''' <summary>
	''' Each setter passes the new value and its XML attribute name to SetUnlockedProperty, so every
	''' write, including those made while loading XML, goes that way.
	''' </summary>
	Private _PropertyName As String
	Public Property PropertyName As String
		Get
			Return _PropertyName
		End Get
		Set(value As String)
			SetUnlockedProperty(_PropertyName, value, XML_CCF_PROPERTY_NAME)
		End Set
	End Property

	Private _FilterType1 As CustomRowFilterComparator
	Public Property FilterType1 As CustomRowFilterComparator
		Get
			Return _FilterType1
		End Get
		Set(value As CustomRowFilterComparator)
			SetUnlockedProperty(_FilterType1, value, XML_CCF_FILTER_TYPE1)
		End Set
	End Property

	Private _FilterValue1 As String = ""
	Public Property FilterValue1 As String
		Get
			Return _FilterValue1
		End Get
		Set(value As String)
			SetUnlockedProperty(_FilterValue1, value, XML_CCF_FILTER_VALUE1)
		End Set
	End Property

	Private _Alternative As Boolean
	Public Property Alternative As Boolean
		Get
			Return _Alternative
		End Get
		Set(value As Boolean)
			SetUnlockedProperty(_Alternative, value, XML_CCF_ALTERNATIVE)
		End Set
	End Property

	Private _FilterType2 As CustomRowFilterComparator
	Public Property FilterType2 As CustomRowFilterComparator
		Get
			Return _FilterType2
		End Get
		Set(value As CustomRowFilterComparator)
			SetUnlockedProperty(_FilterType2, value, XML_CCF_FILTER_TYPE2)
		End Set
	End Property

	Private _FilterValue2 As String = ""
	Public Property FilterValue2 As String
		Get
			Return _FilterValue2
		End Get
		Set(value As String)
			SetUnlockedProperty(_FilterValue2, value, XML_CCF_FILTER_VALUE2)
		End Set
	End Property

#End Region

#Region " Conditions "

	Public Function HasCondition() As Boolean
		Return HasCondition1() OrElse HasCondition2()
	End Function

	Public Function HasCondition1() As Boolean
		' In Visual Basic a Nothing string compares equal to "", so a value set to Nothing also
		' counts as no condition.
		Return Me.FilterValue1 <> ""
	End Function

	Public Function HasCondition2() As Boolean
		Return Me.FilterValue2 <> ""
	End Function

#End Region

#Region " Filter Expression "

	Public Function RowFilter() As String
		Dim s As String = Nothing
		Dim useParentheses As Boolean = False

		' Example: PropertyName Age, GreaterThan "10" and LessThan "20" give Age > '10' AND Age <
		' '20', or (Age > '10' OR Age < '20') with Alternative set, where the column text is
		' whatever EscapeFilterColumn returns.
		If HasCondition1() Then
			s = BuildRowFilter(Me.PropertyName, Me.FilterValue1, Me.FilterType1)
		End If

		' If only the second condition is set, no connector is added and the result is just that
		' part; with neither set the method returns Nothing.
		If HasCondition2() Then
			If HasCondition1() Then
				s &= IIf(Me.Alternative, " OR ", " AND ")
				useParentheses = Me.Alternative
			End If
			s &= BuildRowFilter(PropertyName, FilterValue2, FilterType2)
		End If

		' Only an OR pair is wrapped, which keeps the pair grouped if the expression is later
		' joined to others with AND.
		If useParentheses Then
			s = String.Format("({0})", s)
		End If

		Return s
	End Function

	Private Function BuildRowFilter(propertyName As String, value As String, comparator As CustomRowFilterComparator)
		Dim s As String = Nothing

		' The literal value "(Null)" with Equal or NotEqual becomes an IS NULL or IS NOT NULL test
		' instead of a string comparison; with any other comparator it is compared as ordinary
		' text.
		If value = "(Null)" AndAlso (comparator = CustomRowFilterComparator.Equal OrElse comparator = CustomRowFilterComparator.NotEqual) Then
			If comparator = CustomRowFilterComparator.Equal Then
				s = String.Format("{0} IS NULL", StringExtensions.EscapeFilterColumn(propertyName))
			Else
				s = String.Format("{0} IS NOT NULL", StringExtensions.EscapeFilterColumn(propertyName))
			End If
		ElseIf (comparator = CustomRowFilterComparator.Contain OrElse comparator = CustomRowFilterComparator.NotContain) AndAlso Not String.IsNullOrEmpty(value) AndAlso Not value.Contains("*") Then
			s &= String.Format("{0} {1} '*{2}*'", StringExtensions.EscapeFilterColumn(propertyName), [Operator](comparator), StringExtensions.EscapeFilterValue(value))
		Else
			s &= String.Format("{0} {1} '{2}'", StringExtensions.EscapeFilterColumn(propertyName), [Operator](comparator), StringExtensions.EscapeFilterValue(value))
		End If

		Return s
	End Function

#End Region

#Region " Overrides ToString "

	Public Overrides Function ToString() As String
		Return RowFilter()
	End Function

#End Region

#Region " Xml "

	Public Overrides ReadOnly Property XML_ROOT As String
		Get
			Return XML_CCF_ROOT
		End Get
	End Property
	Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As Xml.XmlElement
		Dim xN = xmlDoc.CreateElement(rootName)
		xN.SetAttribute(XML_CCF_PROPERTY_NAME, PropertyName)
		xN.SetAttribute(XML_CCF_FILTER_TYPE1, FilterType1.ToString)
		xN.SetAttribute(XML_CCF_FILTER_VALUE1, FilterValue1)
		xN.SetAttribute(XML_CCF_ALTERNATIVE, Alternative.ToString)
		xN.SetAttribute(XML_CCF_FILTER_TYPE2, FilterType2.ToString)
		xN.SetAttribute(XML_CCF_FILTER_VALUE2, FilterValue2)
		Return xN
	End Function
	Protected Overrides Sub LoadXmlElementData(Elt As System.Xml.XmlElement)
		For Each att As Xml.XmlAttribute In Elt.Attributes
			Select Case att.Name
				Case XML_CCF_PROPERTY_NAME
					PropertyName = att.Value
				Case XML_CCF_FILTER_TYPE1
					' Unlike the other filter classes, loading goes through the public setters;
					' Boolean.Parse accepts the True/False text that Alternative.ToString writes
					' and throws on anything else.
					FilterType1 = ConvertUtils.EnumFromString(Of CustomRowFilterComparator)(att.Value)
				Case XML_CCF_FILTER_VALUE1
					FilterValue1 = att.Value
				Case XML_CCF_ALTERNATIVE
					Alternative = Boolean.Parse(att.Value)
				Case XML_CCF_FILTER_TYPE2
					FilterType2 = ConvertUtils.EnumFromString(Of CustomRowFilterComparator)(att.Value)
				Case XML_CCF_FILTER_VALUE2
					FilterValue2 = att.Value
			End Select
		Next
	End Sub

#End Region

End Class
End Namespace
