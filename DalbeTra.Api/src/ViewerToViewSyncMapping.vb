' Maps a viewer property (SourceProperty) to a property name on a data view (TargetName).
' MissingResolution records what to do when the view lacks that property. Each mapping saves as an
' element with TargetName and MissingResolution attributes and an optional SourceProperty child,
' and both constructors create the source wrapper before any loading. The OfTarget extension picks
' the mappings that feed one target name.
Imports System.Xml
Imports IxleRel.Api
Namespace DalbeTra.Api
''' <summary>
''' mapping property from a viewer to a dataview
''' if the property doesn't exist in the dataview, specify what to do
''' </summary>
Public Class ViewerToViewSyncMapping
	Inherits XmlSerializable


#Region "props/ctor"

	Private _SourceProperty As PropertyWrapper
	Private _TargetName As String
	''' <summary>
	''' This field has no initializer, so a new mapping starts at the default value of
	''' MissingMappingAction's underlying type until it is set or loaded.
	''' </summary>
	Private _MissingResolution As MissingMappingAction

	Public Sub New()
		_SourceProperty = New PropertyWrapper
	End Sub
	Public Sub New(elt As Xml.XmlElement)
		' The wrapper is created before LoadXmlElement, because loading writes the SourceProperty
		' child into this instance.
		_SourceProperty = New PropertyWrapper
		LoadXmlElement(elt)
	End Sub

	''' <summary>
	''' the source property category
	''' </summary>
	''' <returns></returns>
	Public Property SourceProperty As PropertyWrapper
		Get
			Return _SourceProperty
		End Get
		Set(value As PropertyWrapper)
			SetProperty(_SourceProperty, value, XML_TPVM_SOURCE_PROPERTY)
		End Set
	End Property

	''' <summary>
	''' the properties should be renamed to match the mapping
	''' </summary>
	''' <returns></returns>
	Public Property TargetName As String
		Get
			Return _TargetName
		End Get
		Set(value As String)
			SetProperty(_TargetName, value, XML_TPVM_TARGET_NAME)
		End Set
	End Property

	Public Property MissingResolution As MissingMappingAction
		Get
			Return _MissingResolution
		End Get
		Set(value As MissingMappingAction)
			SetProperty(_MissingResolution, value, XML_TPVM_MISSING_RESOLUTION)
		End Set
	End Property

	Public Overrides Function ToString() As String
		Return String.Format("{0}->{1}", Me.SourceProperty.ToString, Me.TargetName)
	End Function
#End Region

#Region "xml management"

	Public Const XML_TPVM_ROOT As String = "ViewerToViewSyncMapping"
	Public Const XML_TPVM_SOURCE_PROPERTY As String = "SourceProperty"
	Public Const XML_TPVM_TARGET_NAME As String = "TargetName"
	Public Const XML_TPVM_MISSING_RESOLUTION As String = "MissingResolution"

	Public Overrides ReadOnly Property XML_ROOT As String
		Get
			Return XML_TPVM_ROOT
		End Get
	End Property

	Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As Xml.XmlElement
		Dim targetEle As Xml.XmlElement = xmlDoc.CreateElement(rootName)
		targetEle.SetAttribute(XML_TPVM_TARGET_NAME, Me.TargetName)
		targetEle.SetAttribute(XML_TPVM_MISSING_RESOLUTION, Me.MissingResolution.ToString)
		' A Nothing source writes no child element. Reloading such an element keeps the freshly
		' created wrapper from the constructor.
		If Me.SourceProperty IsNot Nothing Then
			targetEle.AppendChild(Me.SourceProperty.ToXmlNamedElement(xmlDoc, XML_TPVM_SOURCE_PROPERTY))
		End If
		Return targetEle
	End Function

	Protected Overrides Sub LoadXmlElementData(Elt As Xml.XmlElement)
		' Each child node is cast to XmlElement. Only the SourceProperty child is read, and any
		' other child element is skipped.
		For Each ele As XmlElement In Elt.ChildNodes
			Select Case ele.Name
				Case XML_TPVM_SOURCE_PROPERTY
					Me.SourceProperty.LoadXmlElement(ele)
			End Select
		Next
		For Each attr As XmlAttribute In Elt.Attributes
			Select Case attr.Name
				Case XML_TPVM_TARGET_NAME
					Me.TargetName = attr.Value
				Case XML_TPVM_MISSING_RESOLUTION
					' The enum is read back from its name, which is the ToString output written on
					' save.
					Me.MissingResolution = ConvertUtils.EnumFromString(Of MissingMappingAction)(attr.Value)
			End Select
		Next
	End Sub
#End Region

End Class

''' <summary>
''' Query helpers over collections of mappings, such as the TransferMappings and ActionMappings
''' lists.
''' </summary>
Public Module ViewerToViewSyncMappingExtension
	<Runtime.CompilerServices.Extension>
	Public Function OfTarget(mappings As IEnumerable(Of ViewerToViewSyncMapping), targetName As String) As List(Of ViewerToViewSyncMapping)
		' Matching uses the invariant culture and ignores case, so "Cost" matches "COST". A
		' Nothing targetName matches only mappings whose TargetName is Nothing. The result is
		' always a new list, and it is empty when nothing matches.
		Return (From m In mappings Where String.Equals(m.TargetName, targetName, StringComparison.InvariantCultureIgnoreCase)).ToList
	End Function


End Module
End Namespace
