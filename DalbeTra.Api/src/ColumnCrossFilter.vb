' Restricts a target column to the values picked in another view. The constructor records the
' source view's id and name and the source column, and the base class holds the target column name
' and the value list. Behaviour is set to exclude all, so an empty or missing value list makes the
' base RowFilter return the always-false "(FALSE)" instead of no filter. The source fields are
' written as extra attributes on the element the base class builds. On loading, they are read back
' after the base has loaded its own data.
Namespace DalbeTra.Api
Public Class ColumnCrossFilter
	Inherits ColumnValuesFilterBase

#Region " Xml constants "

	Public Const XML_CCF_ROOT As String = "ColumnCrossFilter"
	Public Const XML_CCF_SOURCE_VIEWID As String = "SourceViewId"
	Public Const XML_CCF_SOURCE_VIEWNAME As String = "SourceViewName"
	Public Const XML_CCF_SOURCE_VIEW_COLUMNNAME As String = "SourceColumnName"

#End Region

#Region " Constructor "

	Public Sub New(ByVal sourceView As SensDataView, ByVal SourceColumnName As String, ByVal TargetColumnName As String)
		MyBase.New(TargetColumnName)
		_Behavior = NoValueBehavior.ExcludeAll
		_SourceViewId = sourceView.ViewId
		_SourceViewName = sourceView.Name
		_SourceViewColumnName = SourceColumnName
	End Sub

	Public Sub New(ByVal Elt As System.Xml.XmlElement)
		MyBase.New(Elt)
	End Sub

#End Region

#Region " Manage filter properties "

	Private _SourceViewId As Guid
	Public ReadOnly Property SourceViewId() As Guid
		Get
			Return _SourceViewId
		End Get
	End Property

	Private _SourceViewName As String
	Public ReadOnly Property SourceViewName() As String
		Get
			Return _SourceViewName
		End Get
	End Property

	Private _SourceViewColumnName As String
	Public ReadOnly Property SourceViewColumnName() As String
		Get
			Return _SourceViewColumnName
		End Get
	End Property

#End Region

#Region " Manage values "

	''' <summary>
	''' Forwards to the base SetValues without change, which stores the array reference as given
	''' with no merge or include flag.
	''' </summary>
	Public Overloads Sub SetValues(ByVal filteredValues() As String)
		MyBase.SetValues(filteredValues)
	End Sub

#End Region

#Region " ToString "

	Public Overrides Function ToString() As String
		If Values.IsNullOrEmpty() Then
			Return String.Format("'{0}', empty, from view '{1}'", ColumnName, SourceViewName)
		End If
		Return String.Format("'{0}', {1} value(s), from view '{2}'", ColumnName, Values.Count, SourceViewName)
	End Function

#End Region

#Region " Xml "

	Public Overrides ReadOnly Property XML_ROOT As String
		Get
			Return XML_CCF_ROOT
		End Get
	End Property
	Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As Xml.XmlElement
		Dim xN = MyBase.GetXmlNamedElement(xmlDoc, rootName)
		xN.SetAttribute(XML_CCF_SOURCE_VIEWID, SourceViewId.ToString)
		xN.SetAttribute(XML_CCF_SOURCE_VIEWNAME, SourceViewName)
		xN.SetAttribute(XML_CCF_SOURCE_VIEW_COLUMNNAME, SourceViewColumnName)
		Return xN
	End Function
	Protected Overrides Sub LoadXmlElementData(Elt As System.Xml.XmlElement)
		MyBase.LoadXmlElementData(Elt)
		For Each att As Xml.XmlAttribute In Elt.Attributes
			Select Case att.Name
				Case XML_CCF_SOURCE_VIEWID
					' Guid.Parse throws on text that is not a GUID; an attribute that is absent
					' leaves the field unchanged.
					_SourceViewId = Guid.Parse(att.Value)
				Case XML_CCF_SOURCE_VIEWNAME
					_SourceViewName = att.Value
				Case XML_CCF_SOURCE_VIEW_COLUMNNAME
					_SourceViewColumnName = att.Value
			End Select
		Next
	End Sub

#End Region

End Class
End Namespace
