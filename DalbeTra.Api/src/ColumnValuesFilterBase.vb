' Holds a column name and a list of values and turns them into a filter expression that keeps or
' drops rows whose column matches any of the values. The instance RowFilter passes its state to
' the shared RowFilter. That method chooses between an IS NULL test, an equality or inequality,
' and an IN or NOT IN list, adding null handling depending on whether the literal "(Null)" is
' among the values. Subclasses set the include flag and the no-value behaviour through the
' protected fields and extend the XML element.
Namespace DalbeTra.Api
Public Class ColumnValuesFilterBase
	Inherits XmlSerializable

#Region " Xml constants "

	''' <summary> The xml root element for this object. </summary>
	Public Const XML_CVFB_ROOT As String = "ColumnValuesFilter"
	''' <summary> Xml attribute. </summary>
	Public Const XML_CVFB_PROPERTY_NAME As String = "PropertyName"
	''' <summary> Xml sub element. </summary>
	Public Const XML_CVFB_VALUES As String = "Values"

#End Region

#Region " Constructor "

	Public Sub New(ByVal columnName As String)
		_ColumnName = columnName
	End Sub

	Public Sub New(ByVal Elt As System.Xml.XmlElement)
		LoadXmlElement(Elt)
	End Sub

#End Region

#Region " Manage column name "

	Private _ColumnName As String
	Public ReadOnly Property ColumnName() As String
		Get
			Return _ColumnName
		End Get
	End Property

#End Region

#Region " Manage values "

	Private _Values() As String
	Public ReadOnly Property Values() As String()
		Get
			Return _Values
		End Get
	End Property

	Public ReadOnly Property HasValues() As Boolean
		Get
			Return Not _Values.IsNullOrEmpty()
		End Get
	End Property

	Public Sub SetValues(ByVal FilterValues() As String)
		_Values = FilterValues
	End Sub

#End Region

#Region " Manage filter "

	''' <summary>
	''' By default values are included, and an empty list produces no filter at all.
	''' </summary>
	Protected _Include As Boolean = True
	Protected _Behavior As NoValueBehavior = NoValueBehavior.IncludeAll

	Public Function RowFilter() As Object
		Return RowFilter(ColumnName, Values, _Include, _Behavior)
	End Function
	Public Shared Function RowFilter(ByVal ColumnName As String, ByVal Values() As String, ByVal Include As Boolean, ByVal Behavior As NoValueBehavior) As String

		' An empty or Nothing list returns "" (no restriction) under IncludeAll, and "(FALSE)",
		' which matches no rows, under any other behaviour.
		If Values.IsNullOrEmpty Then
			If Behavior = NoValueBehavior.IncludeAll Then
				Return ""
			Else
				Return "(FALSE)"
			End If
		End If

		Dim c As String = StringExtensions.EscapeFilterColumn(ColumnName)
		Dim f As String = ""

		' Check for null values presence
		If Values.Contains("(Null)") Then

			If Values.Count() = 1 Then
				If Include Then
					f &= String.Format("{0} IS NULL", c)
				Else
					f &= String.Format("{0} IS NOT NULL", c)
				End If

			Else

				' Traitement standard (IN / NOT IN)
				Dim listOfValues() As String = Values _
				.Where(Function(s As String) s IsNot Nothing AndAlso s <> "(Null)") _
				.Select(Function(s As String) s.EscapeFilterValue()) _
				.ToArray()

				' Example, including {"(Null)","A","B"}: (c IN('A','B') OR c IS NULL). Excluding
				' the same values gives c NOT IN('A','B') AND c IS NOT NULL, so null rows follow
				' the include flag.
				If listOfValues.Count() > 1 Then
					Dim t As String = String.Join("','", listOfValues)
					If Include Then
						f &= String.Format("({0} IN('{1}') OR {2} IS NULL)", c, t, c)
					Else
						f &= String.Format("{0} NOT IN('{1}') AND {2} IS NOT NULL", c, t, c)
					End If
				Else
					Dim t As String = listOfValues.First()
					If Include Then
						f &= String.Format("({0}='{1}' OR {2} IS NULL)", c, t, c)
					Else
						f &= String.Format("{0}<>'{1}' AND {2} IS NOT NULL", c, t, c)
					End If
				End If

			End If


		Else

			' Traitement standard (IN / NOT IN)
			Dim listOfValues() As String = Values _
			.Select(Function(s As String) s.EscapeFilterValue()) _
			.ToArray()

			' Without "(Null)", an exclusion still keeps null rows, e.g. excluding {"A"} gives
			' (c<>'A' OR c IS NULL), while an inclusion matches only the listed values.
			If listOfValues.Count() > 1 Then
				Dim t As String = String.Join("','", listOfValues)
				If Include Then
					f &= String.Format("{0} IN('{1}')", c, t)
				Else
					f &= String.Format("({0} NOT IN('{1}') OR {2} IS NULL)", c, t, c)
				End If
			Else
				Dim t As String = listOfValues.First()
				If Include Then
					f &= String.Format("{0}='{1}'", c, t)
				Else
					f &= String.Format("({0}<>'{1}' OR {2} IS NULL)", c, t, c)
				End If
			End If

		End If

		Return f
	End Function

#End Region

#Region " ToString "

	Public Overrides Function ToString() As String
		If _Values.IsNullOrEmpty() Then
			Return String.Format("{0}, empty", ColumnName)
		End If
		Return String.Format("{0}, {1} value(s)", ColumnName, _Values.Count)
	End Function

#End Region

#Region " Xml "

	Public Overrides ReadOnly Property XML_ROOT As String
		Get
			Return XML_CVFB_ROOT
		End Get
	End Property
	Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As Xml.XmlElement
		Dim xN = xmlDoc.CreateElement(rootName)
		xN.SetAttribute(XML_CVFB_PROPERTY_NAME, ColumnName)
		Dim xV = xmlDoc.CreateElement(XML_CVFB_VALUES)
		' Each value becomes a child element named v under Values; a Nothing list still writes an
		' empty Values element.
		If Values IsNot Nothing Then
			For Each v As String In Values
				xV.AppendChild(xmlDoc.CreateElement("v", v))
			Next
		End If
		xN.AppendChild(xV)
		Return xN
	End Function
	Protected Overrides Sub LoadXmlElementData(Elt As System.Xml.XmlElement)
		For Each xN As Xml.XmlNode In Elt.ChildNodes
			Select Case xN.Name
				Case XML_CVFB_VALUES
					' Each child's inner text is read whatever the element's name. An empty Values
					' element loads as Nothing, so a saved empty array comes back as Nothing,
					' which HasValues and RowFilter treat the same as empty.
					If xN.HasChildNodes Then
						Dim l As New List(Of String)
						For Each xS As Xml.XmlNode In xN.ChildNodes
							l.Add(xS.InnerText)
						Next
						_Values = l.ToArray
					Else
						_Values = Nothing
					End If
			End Select
		Next
		For Each att As Xml.XmlAttribute In Elt.Attributes
			Select Case att.Name
				Case XML_CVFB_PROPERTY_NAME
					_ColumnName = att.Value
			End Select
		Next

	End Sub

#End Region

End Class
End Namespace
