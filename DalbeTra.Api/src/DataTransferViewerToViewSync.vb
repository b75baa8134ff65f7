' Holds the settings for a viewer-to-view sync transfer. These are flags for selection scope,
' display units, record creation and missing-property handling, plus two lists of
' ViewerToViewSyncMapping, one for transfers and one for actions. Saving writes the flags as
' attributes on the base element and each list as a wrapper child holding one element per mapping.
' Loading clears both lists, lets the base class load, rebuilds the lists from the child elements,
' then applies the attributes in document order. CanCreateElement is derived from CreateNewRecords
' and CreateActionName, and GetCreateAction uses that name to pick a create action from a view.
Imports System.ComponentModel
Imports System.Xml
Imports IxleRel.Api
Namespace DalbeTra.Api
Public MustInherit Class DataTransferViewerToViewSync
	Inherits DataTransferViewerToView

#Region "Props / Ctor"

	''' <summary>
	''' The reference never changes; only its contents change. LoadXmlElementData clears and refills
	''' it, and each Add or Clear raises a list-change event on the BindingList.
	''' </summary>
	Public ReadOnly Property TransferMappings As New BindingList(Of ViewerToViewSyncMapping)

	Sub New()
		MyBase.New
	End Sub

	Private _SelectionOnly As Boolean = False
	Private _UseDisplayUnit As Boolean = False
	Private _CreateNewRecords As Boolean = False
	Private _CreateActionName As String
	''' <summary>
	''' This is the only flag that starts True. A loaded document that lacks its attribute leaves it
	''' True, because loading never resets fields.
	''' </summary>
	Private _ExitOnMissingProperty As Boolean = True

	''' <summary>
	''' identify if we need tasking only on selected element or all elements of the model
	''' </summary>
	''' <returns></returns>
	Public Property SelectionOnly As Boolean
		Get
			Return _SelectionOnly
		End Get
		Set(value As Boolean)
			Me.SetProperty(_SelectionOnly, value, XML_PTV_SELECTION_ONLY)
		End Set
	End Property

	''' <summary>
	''' Duration/Quantity/Area/Volume properties may return value in DisplayUnit instead of internalValue.
	''' </summary>
	''' <returns></returns>
	Public Property UseDisplayUnit As Boolean
		Get
			Return _UseDisplayUnit
		End Get
		Set(value As Boolean)
			Me.SetProperty(_UseDisplayUnit, value, XML_PTV_USE_DISPLAY_UNITS)
		End Set
	End Property

	Public Property CreateNewRecords As Boolean
		Get
			Return _CreateNewRecords
		End Get
		Set(value As Boolean)
			' The old derived value is captured first so a change notice for CanCreateElement is
			' raised only when it flips. For example, with CreateActionName "Add", setting this
			' from False to True changes CanCreateElement from False to True and raises the
			' notice.
			Dim oldCanCreate As Boolean = CanCreateElement
			If Me.SetProperty(_CreateNewRecords, value, XML_PTV_CREATE_NEW_RECORDS) AndAlso Not (oldCanCreate = CanCreateElement) Then OnPropertyChanged("CanCreateElement")
		End Set
	End Property
	Public Property CreateActionName As String
		Get
			Return _CreateActionName
		End Get
		Set(value As String)
			' Same pattern as CreateNewRecords. With CreateNewRecords True, renaming "Add" to
			' "Add2" changes the field but leaves CanCreateElement True, so no extra notice is
			' raised.
			Dim oldCanCreate As Boolean = CanCreateElement
			If Me.SetProperty(_CreateActionName, value, XML_PTV_CREATE_ACTION_NAME) AndAlso Not (oldCanCreate = CanCreateElement) Then OnPropertyChanged("CanCreateElement")
		End Set
	End Property
	Public ReadOnly Property CanCreateElement As Boolean
		Get
			' A name that is only whitespace counts as no name, so creation needs both the flag
			' and a real name.
			Return CreateNewRecords AndAlso Not String.IsNullOrWhiteSpace(Me.CreateActionName)
		End Get
	End Property
	Public Property ExitOnMissingProperty As Boolean
		Get
			Return _ExitOnMissingProperty
		End Get
		Set(value As Boolean)
			Me.SetProperty(_ExitOnMissingProperty, value, XML_PVT_EXIT_ON_MISSING)
		End Set
	End Property

	Public ReadOnly Property ActionMappings As New BindingList(Of ViewerToViewSyncMapping)

#End Region

	''' <summary>
	''' Get a create action on a dataview that match a name.
	''' </summary>
	''' <param name="View"></param>
	''' <returns></returns>
	Public Function GetCreateAction(View As SensDataView) As Actionable
		' Returns Nothing in two cases: when the view does not implement IActionables, and when no
		' Create actionable has a name equal to CreateActionName. Callers must handle both.
		If TypeOf View IsNot IActionables Then Return Nothing
		Return (From act In CType(View, IActionables).Actionables
						Where act.ActionType = ActionableType.Create AndAlso act.Name = Me.CreateActionName
						Select act).FirstOrDefault
	End Function

#Region "xml management"

	Private Const XML_PTV_USE_DISPLAY_UNITS As String = "UseDisplayUnit"
	Private Const XML_PTV_CREATE_NEW_RECORDS As String = "CreateNewRecords"
	Private Const XML_PTV_CREATE_ACTION_NAME As String = "CreateActionName"
	Private Const XML_PTV_TRANSFER_MAPPINGS As String = "TransferMappings"
	Private Const XML_PTV_ACTION_MAPPINGS As String = "ActionMappings"
	Private Const XML_PVT_EXIT_ON_MISSING As String = "ExitOnMissingProperty"
	Private Const XML_PTV_SELECTION_ONLY As String = "SelectionOnly"
	''' <summary>
	''' Marks a stored action name that means "do not create". Loading turns it into no name with
	''' creation disabled.
	''' </summary>
	Private Const DEPRECATED_NO_CREATE_NAME As String = "<Ignore New Elements>"

	Protected Overrides Function GetXmlNamedElement(ByVal xmlDoc As XmlDocumentEx, ByVal rootName As String) As XmlElement
		Dim parentElt As XmlElement = MyBase.GetXmlNamedElement(xmlDoc, rootName)
		' Booleans are written with ToString so Boolean.Parse can read them back on load.
		parentElt.SetAttribute(XML_PTV_USE_DISPLAY_UNITS, Me.UseDisplayUnit.ToString)
		parentElt.SetAttribute(XML_PTV_SELECTION_ONLY, Me.SelectionOnly.ToString)
		parentElt.SetAttribute(XML_PTV_CREATE_ACTION_NAME, Me.CreateActionName)
		parentElt.SetAttribute(XML_PTV_CREATE_NEW_RECORDS, Me.CreateNewRecords.ToString)
		parentElt.SetAttribute(XML_PVT_EXIT_ON_MISSING, Me.ExitOnMissingProperty.ToString)
		' Each list gets its own wrapper element, and the child elements keep the list order.
		Dim transferEle As XmlElement = xmlDoc.CreateElement(XML_PTV_TRANSFER_MAPPINGS)
		For Each tperm As ViewerToViewSyncMapping In Me.TransferMappings
			transferEle.AppendChild(tperm.ToXmlDefaultElement(xmlDoc))
		Next
		parentElt.AppendChild(transferEle)
		Dim actionEle As XmlElement = xmlDoc.CreateElement(XML_PTV_ACTION_MAPPINGS)
		For Each tperm As ViewerToViewSyncMapping In Me.ActionMappings
			actionEle.AppendChild(tperm.ToXmlDefaultElement(xmlDoc))
		Next
		parentElt.AppendChild(actionEle)
		Return parentElt

	End Function
	Protected Overrides Sub LoadXmlElementData(ByVal Elt As System.Xml.XmlElement)
		' Both lists are cleared first so that loading twice does not duplicate the mappings.
		Me.ActionMappings.Clear()
		Me.TransferMappings.Clear()

		MyBase.LoadXmlElementData(Elt)
		For Each node As XmlNode In Elt.ChildNodes
			Select Case node.Name
				Case XML_PTV_TRANSFER_MAPPINGS
					' Every child of the wrapper becomes a mapping whatever its element name. Each
					' child node is cast to XmlElement, so the wrapper must contain only elements.
					For Each ele As XmlElement In node.ChildNodes
						Me.TransferMappings.Add(New ViewerToViewSyncMapping(ele))
					Next
				Case XML_PTV_ACTION_MAPPINGS
					For Each ele As XmlElement In node.ChildNodes
						Me.ActionMappings.Add(New ViewerToViewSyncMapping(ele))
					Next
			End Select
		Next
		' Records whether the document carries a CreateNewRecords attribute. The fallback after
		' the loop depends on it.
		Dim hasCrt As Boolean = False
		For Each attr As XmlAttribute In Elt.Attributes
			Select Case attr.Name
				Case XML_PTV_SELECTION_ONLY
					' Boolean.Parse accepts only true or false, ignoring case, and throws
					' FormatException on any other value.
					Me.SelectionOnly = Boolean.Parse(attr.Value)
				Case XML_PTV_USE_DISPLAY_UNITS
					Me.UseDisplayUnit = Boolean.Parse(attr.Value)
				Case XML_PTV_CREATE_ACTION_NAME
					' Attributes are applied in document order. If a CreateNewRecords attribute
					' comes after this sentinel, its value replaces the False set here.
					If Object.Equals(attr.Value, DEPRECATED_NO_CREATE_NAME) Then
						Me.CreateActionName = Nothing
						Me.CreateNewRecords = False
					Else
						Me.CreateActionName = attr.Value
					End If
				Case XML_PTV_CREATE_NEW_RECORDS
					hasCrt = True
					Me.CreateNewRecords = Boolean.Parse(attr.Value)
				Case XML_PVT_EXIT_ON_MISSING
					Me.ExitOnMissingProperty = Boolean.Parse(attr.Value)
			End Select
		Next
		' Handles documents that lack a CreateNewRecords attribute. For example, CreateActionName
		' "Add" alone gives CreateNewRecords True and CanCreateElement True. A sentinel name was
		' cleared above, so in that case creation stays off.
		If Not hasCrt AndAlso Not String.IsNullOrEmpty(Me.CreateActionName) Then Me.CreateNewRecords = True
	End Sub

#End Region

End Class
End Namespace
