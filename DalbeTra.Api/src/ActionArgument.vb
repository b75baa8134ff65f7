Imports System.Xml
Namespace DalbeTra.Api
''' <summary>
''' An argument of an Actionable's dialog, saved to XML as attributes on top of the FormFieldBase
''' data. Missing attributes keep the field defaults: Text, Required, shown, Null default mode.
''' </summary>
Public Class ActionArgument
    Inherits FormFieldBase
#Region "(De)Serialization"
    Public Const XML_AAR_ROOT As String = "ActionArgument"
    Public Const XML_AAR_TYPE As String = "SensType"
    Public Const XML_AAR_EDITMODE As String = "EditMode"
    Public Const XML_AAR_SHOW As String = "Show"
    Public Const XML_AAR_DEFAULT_MODE As String = "DefaultMode"
    Public Const XML_AAR_DEFAULT_VALUE As String = "DefaultValueSource"
    'Sets the XMLRoot name for this instance
    Public Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_AAR_ROOT
        End Get
    End Property
    'Serializes the considered instance to an XMLElement owned by the considered XMLDoc
    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As System.Xml.XmlElement
        Dim output As XmlElement = MyBase.GetXmlNamedElement(xmlDoc, rootName)
        ' Enums and Show are written with ToString, so EnumFromString and Boolean.Parse can read
        ' them back by name and as "True"/"False".
        output.SetAttribute(XML_AAR_TYPE, SensType.ToString())
        output.SetAttribute(XML_AAR_EDITMODE, EditMode.ToString())
        output.SetAttribute(XML_AAR_SHOW, Show.ToString())
        output.SetAttribute(XML_AAR_DEFAULT_MODE, DefaultMode.ToString())
        output.SetAttribute(XML_AAR_DEFAULT_VALUE, DefaultValueSource)
        Return output
    End Function
    Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)
        MyBase.LoadXmlElementData(Elt)
        ' Attributes go through the property setters in document order. Unknown names are ignored,
        ' so extra attributes do not break loading.
        For Each attr As XmlAttribute In Elt.Attributes
            Select Case attr.Name
                Case XML_AAR_TYPE, "Type"
                    'Cope with older files that reference the framework Type instead of a SensType
                    SensType = DalbeTraDataTypeExtensions.DalbeTraDataTypeFromString(attr.Value)
                Case XML_AAR_EDITMODE
                    EditMode = ConvertUtils.EnumFromString(Of ActionArgumentEditMode)(attr.Value)
                Case XML_AAR_SHOW
                    ' Boolean.Parse throws on any text other than True or False, which aborts the
                    ' load.
                    Show = Boolean.Parse(attr.Value)
                Case XML_AAR_DEFAULT_MODE
                    DefaultMode = ConvertUtils.EnumFromString(Of ActionArgumentDefaultMode)(attr.Value)
                Case XML_AAR_DEFAULT_VALUE
                    DefaultValueSource = attr.Value
            End Select
        Next
    End Sub
#End Region ' (De)Serialization

#Region "Constructors"
    Public Sub New()
    End Sub
    Public Sub New(name As String)
        MyBase.New(name)
    End Sub
    ''' <summary>
    ''' Starts from the field defaults, then overwrites only the attributes present in Elt.
    ''' </summary>
    Public Sub New(Elt As XmlElement)
        LoadXmlElement(Elt)
    End Sub
    Public Sub New(name As String, type As System.Type, edit As ActionArgumentEditMode, defMode As ActionArgumentDefaultMode, defaultSource As String, displayName As String)
        MyBase.New(name, displayName, type)
        ' Fields are set directly, so the property setters and their change notifications do not
        ' run. The base constructor already received the framework type.
        _SensType = DalbeTraDataTypeExtensions.DalbeTraType(type)
        _EditMode = edit
        _DefaultMode = defMode
        _DefaultValueSource = defaultSource
    End Sub
#End Region ' Constructors


#Region "Properties"
    ''' <summary>The Actionable that contains this argument</summary>
    Public ReadOnly Property Parent As Actionable
    ''' <summary>
    ''' Sets the parent that imports this template.
    ''' Set to null to dispose parent.
    ''' </summary>
    ''' <param name="Source">Set to null to release oldParent</param>
    ''' <remarks>Called by child class to initialize</remarks>
    Public Sub SetParent(source As Actionable)
        ' Captured before the set, because OnParentActionableChanged must receive the previous
        ' parent.
        Dim oldParent As Actionable = Me.Parent
        ' The hook runs only when the parent actually changes, so setting the same parent again
        ' does not notify.
        If SetUnlockedProperty(_Parent, source, NameOf(Parent)) Then
            OnParentActionableChanged(oldParent)
        End If
    End Sub
    ''' <summary>
    ''' Override this to be notified when Parent has been set  not set anymore.
    ''' </summary>
    Protected Overridable Sub OnParentActionableChanged(oldParent As Actionable)
    End Sub
    Public Overrides ReadOnly Property ValuesEditingContext As IValuesEditingContext
        Get
            Return Parent
        End Get
    End Property
    Private _SensType As DalbeTraDataType = DalbeTraDataType.Text
    ''' <summary>The type of the value contained in this input argument</summary>
    Public Property SensType As DalbeTraDataType
        Get
            Return _SensType
        End Get
        Set(value As DalbeTraDataType)
            ' Keeps the base data type in step with SensType, and only when SensType really
            ' changed.
            If SetProperty(_SensType, value, XML_AAR_TYPE) Then
                SetDataType(FrameworkType(_SensType))
            End If
        End Set
    End Property
    Private _EditMode As ActionArgumentEditMode = ActionArgumentEditMode.Required
    ''' <summary>Defines how the argument can be edited / what to do if null</summary>
    Public Property EditMode As ActionArgumentEditMode
        Get
            Return _EditMode
        End Get
        Set(value As ActionArgumentEditMode)
            SetProperty(_EditMode, value, XML_AAR_EDITMODE)
        End Set
    End Property
    Private _Show As Boolean = True
    ''' <summary>If set to false, this argument should not be displayed in the action dialog (but the default value will still be assigned)</summary>
    Public Property Show As Boolean
        Get
            Return _Show
        End Get
        Set(value As Boolean)
            SetProperty(_Show, value, XML_AAR_SHOW)
        End Set
    End Property
    Private _DefaultMode As ActionArgumentDefaultMode = ActionArgumentDefaultMode.Null
    ''' <summary>If value is RowValue, then the value is obtained by appending row_number to DefaultValueSource.</summary>
    Public Property DefaultMode As ActionArgumentDefaultMode
        Get
            Return _DefaultMode
        End Get
        Set(value As ActionArgumentDefaultMode)
            SetProperty(_DefaultMode, value, XML_AAR_DEFAULT_MODE)
        End Set
    End Property
    Private _DefaultValueSource As String
    ''' <summary>
    ''' In most cases, the default value used for the argument is the value found in the specified column, of the current line.
    ''' The value extracted from this column will be <see cref="Actionable.ColumnGroup"/> + 
    ''' This is only used if the ColumnGroup matches. This allows to define action on multiple objects (e.g. SegmentsV2), and to have an action line matching one of the corresponding line in the view.)
    ''' </summary>
    Public Property DefaultValueSource As String
        Get
            Return _DefaultValueSource
        End Get
        Set(value As String)
            SetProperty(_DefaultValueSource, value, XML_AAR_DEFAULT_VALUE)
        End Set
    End Property
    ''' <summary>Returns DefaultValueSource with dynamic parameters being resolved</summary>
    Public Function GetResolvedDefaultValueSource() As String
        ' Without a parent chain there is nothing to resolve parameters with, so the raw source is
        ' returned.
        If Parent Is Nothing OrElse Parent.Parent Is Nothing Then Return DefaultValueSource
        Return Parent.Parent.ResolveParams(DefaultValueSource, Nothing)
    End Function
    ''' <summary>Returns the GetResolvedDefaultValueSource of the Parent's line that matches the ColumnGroup, if any.</summary>
    ''' <returns></returns>
    Public Overrides Function GetValuesSourceName() As String
        ' Only RowValue mode names a values source. Every other mode yields Nothing, which the
        ' restriction and null checks below then pass on.
        Return If(DefaultMode = ActionArgumentDefaultMode.RowValue, GetResolvedDefaultValueSource(), Nothing)
    End Function
    ''' <summary>Return true if the DefaultMode is RowValue and the Parent knows an allowed set for the values source.</summary>
    Public Overrides Function HasValueRestrictions() As Boolean
        Return DefaultMode = ActionArgumentDefaultMode.RowValue AndAlso Parent?.HasValueRestrictions(GetValuesSourceName())
    End Function
    ''' <summary>Returns all acceptable values for the argument</summary>
    ''' <returns>(can be nothing if free entry is possible)</returns>
    Public Overrides Function GetAllowedValues() As List(Of FieldAllowedValue)
        Return If(HasValueRestrictions(), Parent?.GetAllowedValues(GetValuesSourceName()), Nothing)
    End Function
    ''' <summary>Returns true if a Nothing is accepted</summary>
    Public Overrides Function [AllowNull]() As Boolean
        Return Parent?.Parent?.AsEditView().AllowNull(GetValuesSourceName())
    End Function
    ''' <summary>If restrictions exist and false is returned, it means that the AllowedValue are the only values that may be used. This allows to control how to input information for scripted or input actions.</summary>
    Public Overrides Function AllowOtherValues() As Boolean
        Return Parent?.Parent?.AsEditView().AllowOtherValues(GetValuesSourceName())
    End Function
#End Region ' Properties


    Public Overrides Function ToString() As String
        Return MyBase.ToString()
    End Function
End Class
Public Module ActionArgumentEditModeExtensions
    <Runtime.CompilerServices.Extension()>
    Public Function IsMandatory(editmode As ActionArgumentEditMode) As Boolean
        Select Case editmode
            ' Locked counts as mandatory but is not editable. Reference is neither mandatory nor
            ' editable.
            Case ActionArgumentEditMode.Required, ActionArgumentEditMode.Locked : Return True
            Case ActionArgumentEditMode.Optional, ActionArgumentEditMode.Reference : Return False
            ' Values outside the four known modes throw instead of defaulting.
            Case Else : Throw New ArgumentException("Edit mode not supported: " & editmode.ToString)
        End Select
    End Function
    <Runtime.CompilerServices.Extension()>
    Public Function Editable(editmode As ActionArgumentEditMode) As Boolean
        Select Case editmode
            Case ActionArgumentEditMode.Required, ActionArgumentEditMode.Optional : Return True
            Case ActionArgumentEditMode.Locked, ActionArgumentEditMode.Reference : Return False
            Case Else : Throw New ArgumentException("Edit mode not supported: " & editmode.ToString)
        End Select
    End Function
End Module
''' <summary>This class is overided to avoir the need to serialize / deserialize all items in a list</summary>
Public Class ActionArgumentsList
    Inherits SortBindingList(Of ActionArgument)
    Public Sub New(owner As Actionable)
        Me.Parent = owner
    End Sub
    ''' <summary>The Actionable that contains this list</summary>
    Public ReadOnly Parent As Actionable
    Protected Overrides Sub InsertItem(index As Integer, item As ActionArgument)
        ' An argument belongs to one list at a time. Without this removal, the old list's handler
        ' would keep forcing its own owner back as parent.
        If item.Parent IsNot Nothing AndAlso item.Parent.Arguments.Contains(item) Then
            item.Parent.Arguments.Remove(item)
        End If
        MonitorItem(item)
        MyBase.InsertItem(index, item)
    End Sub
    Protected Overrides Sub SetItem(index As Integer, item As ActionArgument)
        ' The replaced item is released first so it no longer points to this owner.
        ReleaseItem(Items(index))
        MonitorItem(item)
        MyBase.SetItem(index, item)
    End Sub
    Protected Overrides Sub RemoveItem(index As Integer)
        ReleaseItem(Items(index))
        MyBase.RemoveItem(index)
    End Sub
    Protected Overrides Sub ClearItems()
        ' Every item is released before the base clear, so none keeps this owner as parent.
        For Each item As ActionArgument In Items
            ReleaseItem(item)
        Next
        MyBase.ClearItems()
    End Sub
    Private Sub MonitorItem(item As ActionArgument)
        ' Releasing first stops the handler from being attached twice when an item is monitored
        ' again.
        ReleaseItem(item)
        ' The parent is set before the handler is attached, so this change is not handled by
        ' OnItemParentChanged.
        item.SetParent(Parent)
        AddHandler item.PropertyChanged, AddressOf OnItemParentChanged
    End Sub
    Private Sub ReleaseItem(item As ActionArgument)
        ' The handler is removed before the parent is cleared. In the other order,
        ' OnItemParentChanged would set the parent straight back.
        RemoveHandler item.PropertyChanged, AddressOf OnItemParentChanged
        item.SetParent(Nothing)
    End Sub
    Private Sub OnItemParentChanged(sender As Object, e As ComponentModel.PropertyChangedEventArgs)
        If e.PropertyName <> NameOf(ActionArgument.Parent) Then Return
        Dim itm As ActionArgument = sender
        ' While an item is in this list, any other parent assigned to it is reverted to the list's
        ' owner.
        If Not Object.Equals(itm.Parent, Parent) Then
            itm.SetParent(Parent)
        End If
    End Sub
End Class
End Namespace
