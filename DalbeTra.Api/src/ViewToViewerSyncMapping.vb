' Maps a named source value from a view onto a viewer property, with an aggregation that defaults
' to First. It saves as an element with SourceName and Aggregation attributes and an optional
' TargetProperty child. The XmlElement constructor hands the element to the inherited
' LoadXmlElement, which restores these values.
Imports System.Xml
Imports IxleRel.Api
Namespace DalbeTra.Api
Public Class ViewToViewerSyncMapping
	Inherits XmlSerializable

#Region "props/ctor"

	''' <summary>
	''' Created up front because loading writes the TargetProperty child into this existing instance
	''' instead of replacing it. It must therefore not be Nothing when a document with that child is
	''' loaded.
	''' </summary>
	Private _TargetProperty As New PropertyWrapper
	Private _SourceName As String
	Private _Aggregation As AggregateFunction = AggregateFunction.First

	Public Sub New()
	End Sub
	Public Sub New(elt As Xml.XmlElement)
		MyBase.New()
		LoadXmlElement(elt)
	End Sub

	Public Property TargetProperty As PropertyWrapper
		Get
			Return _TargetProperty
		End Get
		Set(value As PropertyWrapper)
			Me.SetProperty(_TargetProperty, value, XML_TVPM_TARGET_PROPERTY)
		End Set
	End Property

	Public Property SourceName As String
		Get
			Return _SourceName
		End Get
		Set(value As String)
			Me.SetProperty(_SourceName, value, XML_TVPM_SOURCE_NAME)
		End Set
	End Property

	Public Property Aggregation As AggregateFunction
		Get
			Return _Aggregation
		End Get
		Set(value As AggregateFunction)
			Me.SetProperty(_Aggregation, value, XML_TVPM_AGGREGATION)
		End Set
	End Property

	Public Overrides Function ToString() As String
		' Lists the source first and then the target, following the direction of the mapping.
		Return String.Format("{0}->{1}", Me.SourceName, Me.TargetProperty.ToString)
	End Function
#End Region

#Region "xml management"

	Public Const XML_TVPM_ROOT As String = "ViewToViewerSyncMapping"
	Public Const XML_TVPM_TARGET_PROPERTY As String = "TargetProperty"
	Public Const XML_TVPM_SOURCE_NAME As String = "SourceName"
	Public Const XML_TVPM_AGGREGATION As String = "Aggregation"

	Public Overrides ReadOnly Property XML_ROOT As String
		Get
			Return XML_TVPM_ROOT
		End Get
	End Property

	Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As Xml.XmlElement
		Dim targetEle As Xml.XmlElement = xmlDoc.CreateElement(rootName)
		targetEle.SetAttribute(XML_TVPM_SOURCE_NAME, Me.SourceName)
		targetEle.SetAttribute(XML_TVPM_AGGREGATION, Me.Aggregation.ToString)
		' A Nothing target writes no child element. Reloading such an element leaves the current
		' wrapper as it was.
		If Me.TargetProperty IsNot Nothing Then
			targetEle.AppendChild(Me.TargetProperty.ToXmlNamedElement(xmlDoc, XML_TVPM_TARGET_PROPERTY))
		End If
		Return targetEle
	End Function

	Protected Overrides Sub LoadXmlElementData(Elt As Xml.XmlElement)
		' Each child node is cast to XmlElement, and only the TargetProperty child is read.
		' Unknown child elements are skipped.
		For Each ele As XmlElement In Elt.ChildNodes
			Select Case ele.Name
				Case XML_TVPM_TARGET_PROPERTY
					Me.TargetProperty.LoadXmlElement(ele)
			End Select
		Next
		For Each attr As XmlAttribute In Elt.Attributes
			Select Case attr.Name
				Case XML_TVPM_SOURCE_NAME
					Me.SourceName = attr.Value
				Case XML_TVPM_AGGREGATION
					' The aggregation is stored by enum name, which is the ToString output written
					' on save.
					Me.Aggregation = ConvertUtils.EnumFromString(Of AggregateFunction)(attr.Value)
			End Select
		Next
	End Sub
#End Region

End Class
End Namespace
