' Adds an include/exclude flag to the column value list: the base RowFilter emits IN-style tests
' when the flag is true and NOT IN-style tests when it is false. SetValues either replaces the
' list or merges an exclusion into it. The flag is saved as an Include attribute alongside the
' base data.
Namespace DalbeTra.Api
Public Class ColumnValuesFilter
	Inherits ColumnValuesFilterBase

#Region " Xml constants "

	Public Const XML_CVF_ROOT As String = "ColumnValuesFilter"
	Public Const XML_CVF_INCLUDE As String = "Include"

#End Region

	Public Sub New(ByVal columnName As String)
		MyBase.New(columnName)
	End Sub

	Public Sub New(ByVal Elt As System.Xml.XmlElement)
		MyBase.New(Elt)
	End Sub

	Public ReadOnly Property Include As Boolean
		Get
			Return _Include
		End Get
	End Property

	Public Overloads Sub SetValues(ByVal FilterValues() As String, ByVal Included As Boolean, ByVal Merge As Boolean)
		' Merge applies only when an exclusion is added to existing values: an include list
		' {A,B,C} merged with excluded {B} becomes include {A,C}, while an exclude list {A} merged
		' with {B} becomes exclude {A,B}.
		If Merge AndAlso Not Included AndAlso HasValues Then
			If _Include Then
				SetValues(Values.Except(FilterValues).ToArray)
				Included = True
			Else
				SetValues(Values.Union(FilterValues).ToArray)
			End If
		Else
			SetValues(FilterValues)
		End If
		_Include = Included
	End Sub

	Public Overrides Function ToString() As String
		If Values.IsNullOrEmpty() Then
			Return String.Format("{0}, empty", ColumnName)
		End If
		Return String.Format("{0}, {1} value(s) {2}", ColumnName, Values.Count, IIf(Include, "included", "excluded"))
	End Function

#Region " Xml "

	Public Overrides ReadOnly Property XML_ROOT As String
		Get
			Return XML_CVF_ROOT
		End Get
	End Property
	Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As Xml.XmlElement
		Dim xN = MyBase.GetXmlNamedElement(xmlDoc, rootName)
		xN.SetAttribute(XML_CVF_INCLUDE, Include.ToString)
		Return xN
	End Function
	Protected Overrides Sub LoadXmlElementData(Elt As System.Xml.XmlElement)
		MyBase.LoadXmlElementData(Elt)
		For Each att As Xml.XmlAttribute In Elt.Attributes
			Select Case att.Name
				Case XML_CVF_INCLUDE
					_Include = Boolean.Parse(att.Value)
			End Select
		Next
	End Sub

#End Region

End Class
End Namespace
