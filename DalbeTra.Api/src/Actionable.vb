Imports System.ComponentModel
Imports System.Xml

Namespace DalbeTra.Api
''' <summary>
''' An action that a view offers (IActionables): create, delete or another change of the data at
''' its source. Its arguments are loaded from a row of the view and from their default values,
''' checked, then the plug-in runs it (OnExecuteAction), inside a transaction of the view when asked.
''' </summary>
Public MustInherit Class Actionable
    Inherits XmlSerializable
    Implements IValuesEditingContext

#Region "Construction"
    Public Sub New()
        _Arguments = New ActionArgumentsList(Me)
    End Sub

    Public Sub New(parent As SensDataView)
        Me.New()
        _Parent = parent
    End Sub

    Public Sub New(parent As SensDataView, name As String)
        Me.New(parent)
        _Name = name
    End Sub

    Public Sub New(parent As SensDataView, name As String, isDefault As Boolean)
        Me.New(parent, name)
        _IsDefaultAction = isDefault
    End Sub

    Public Sub New(parent As SensDataView, name As String, isDefault As Boolean, type As ActionableType, description As String, locations As ActionLocations)
        Me.New(parent, name, isDefault)
        _ActionType = type
        _Description = description
        _Locations = locations
    End Sub
#End Region

#Region "Properties"
    Private _Parent As SensDataView
    ''' <summary>The view that offers the action.</summary>
    Public ReadOnly Property Parent As SensDataView
        Get
            Return _Parent
        End Get
    End Property

    ''' <summary>The other actions of the same view.</summary>
    Public ReadOnly Property Siblings As IEnumerable(Of Actionable)
        Get
            If Not Parent.IsActionable Then Return Enumerable.Empty(Of Actionable)
            Return Parent.AsActionable.Actionables.Where(Function(a) a IsNot Me)
        End Get
    End Property

    Private _ActionId As Guid = Guid.NewGuid
    Public ReadOnly Property ActionId As Guid
        Get
            Return _ActionId
        End Get
    End Property

    ''' <summary>Gives the action a new id, as for a copy.</summary>
    Public Sub RegenerateBranchGuids()
        _ActionId = Guid.NewGuid
    End Sub

    Private _Name As String
    Public Property Name As String
        Get
            Return _Name
        End Get
        Set(value As String)
            SetProperty(_Name, value, XML_ACT_NAME)
        End Set
    End Property

    Private _Description As String
    Public Overridable Property Description As String
        Get
            Return _Description
        End Get
        Set(value As String)
            SetProperty(_Description, value, XML_ACT_DESCRIPTION)
        End Set
    End Property

    Private _ActionType As ActionableType = ActionableType.Other
    Public Overridable Property ActionType As ActionableType
        Get
            Return _ActionType
        End Get
        Set(value As ActionableType)
            SetProperty(_ActionType, value, XML_ACT_TYPE)
        End Set
    End Property

    Private _IsDefaultAction As Boolean
    ''' <summary>The action that the program runs itself for its type, such as creating a row.</summary>
    Public Property IsDefaultAction As Boolean
        Get
            Return _IsDefaultAction
        End Get
        Set(value As Boolean)
            SetProperty(_IsDefaultAction, value, XML_ACT_DEFAULT)
        End Set
    End Property

    Private _Locations As ActionLocations = ActionLocations.Toolbar
    Public Property Locations As ActionLocations
        Get
            Return _Locations
        End Get
        Set(value As ActionLocations)
            SetProperty(_Locations, value, XML_ACT_LOCATIONS)
        End Set
    End Property

    Private _ColumnGroup As String
    ''' <summary>The group of grid columns the action shows in, for actions on grid rows.</summary>
    Public Property ColumnGroup As String
        Get
            Return _ColumnGroup
        End Get
        Set(value As String)
            SetProperty(_ColumnGroup, value, XML_ACT_COLUMN_GROUP)
        End Set
    End Property

    Private _AlwaysExecuteInTransaction As Boolean
    ''' <summary>When True, the action runs in a transaction of the view even when none is open.</summary>
    Public Property AlwaysExecuteInTransaction As Boolean
        Get
            Return _AlwaysExecuteInTransaction
        End Get
        Set(value As Boolean)
            SetProperty(_AlwaysExecuteInTransaction, value, XML_ACT_TRANSACTION)
        End Set
    End Property

    Private ReadOnly _Arguments As ActionArgumentsList
    Public ReadOnly Property Arguments As ActionArgumentsList
        Get
            Return _Arguments
        End Get
    End Property

    ''' <summary>The argument of that name; Nothing when there is none.</summary>
    Public Function Argument(argumentName As String) As ActionArgument
        Return Arguments.FirstOrDefault(Function(a) String.Equals(a.Name, argumentName, StringComparison.InvariantCultureIgnoreCase))
    End Function

    Public Overrides Function ToString() As String
        Return Name
    End Function
#End Region

#Region "Arguments loading"
    ''' <summary>The base row the arguments were last loaded from.</summary>
    Protected _LoadedRow As DataRow

    ''' <summary>
    ''' Loads the values of the arguments: row values from the row, others from their default
    ''' (only when resetValues, so values entered by the user are kept otherwise).
    ''' </summary>
    Public Sub LoadArguments(resetValues As Boolean, row As DataRow, idMatch As IDMatch, raiseAssignmentErrors As Boolean)
        _LoadedRow = row
        For Each arg In Arguments
            Try
                If Not raiseAssignmentErrors Then AddHandler arg.AssignmentFailed, AddressOf SuppressAssignmentError
                Select Case arg.DefaultMode
                    Case ActionArgumentDefaultMode.RowValue
                        Dim columnName = arg.GetResolvedDefaultValueSource
                        If row IsNot Nothing AndAlso row.Table.Columns.Contains(columnName) Then
                            arg.Value = row(columnName)
                        ElseIf resetValues Then
                            arg.Value = Nothing
                        End If
                    Case ActionArgumentDefaultMode.Calculate
                        arg.Value = ExpressionEvaluator.Evaluate(arg.DefaultValueSource, Parent?.ParametersStore, False)
                    Case ActionArgumentDefaultMode.ModelViewpoint
                        If idMatch?.Viewer IsNot Nothing Then arg.Value = GetModelViewpoint(arg, idMatch.Viewer)
                    Case ActionArgumentDefaultMode.Value
                        If resetValues Then arg.Value = arg.GetResolvedDefaultValueSource
                    Case Else
                        If resetValues Then arg.Value = Nothing
                End Select
            Finally
                If Not raiseAssignmentErrors Then RemoveHandler arg.AssignmentFailed, AddressOf SuppressAssignmentError
            End Try
        Next
    End Sub

    Private Sub SuppressAssignmentError(sender As Object, e As AssignementFailedEventArgs)
        e.Handled = True
    End Sub

    ''' <summary>The viewpoint attribute named by the argument's default source (its name by default).</summary>
    Public Shared Function GetModelViewpoint(arg As ActionArgument, viewer As DalbeTraViewer) As String
        Dim matchViewer = TryCast(viewer, DalbeTraMatchViewer)
        If matchViewer Is Nothing OrElse Not matchViewer.SupportViewpointMatch Then Throw New ArgumentException("The viewer gives no viewpoint.")
        Dim attribute = If(String.IsNullOrEmpty(arg.DefaultValueSource), ItemAttribute.Name, ConvertUtils.EnumFromString(Of ItemAttribute)(arg.DefaultValueSource))
        Return matchViewer.GetViewpointAttribute(attribute)
    End Function

    ''' <summary>Whether a row of the view is needed to load the arguments.</summary>
    Public ReadOnly Property NeedRowSource As Boolean
        Get
            Return ActionType = ActionableType.Delete OrElse Arguments.Any(Function(a) a.DefaultMode = ActionArgumentDefaultMode.RowValue)
        End Get
    End Property

    ''' <summary>Whether the user must be asked for values: an editable argument is shown.</summary>
    Public ReadOnly Property NeedUserInput As Boolean
        Get
            Return Arguments.Any(Function(a) a.Show AndAlso a.EditMode.Editable)
        End Get
    End Property

    ''' <summary>The mandatory arguments that the user cannot edit and that have no value.</summary>
    Public ReadOnly Property MissingLockedInputs As ActionArgument()
        Get
            Return Arguments.Where(Function(a) a.EditMode.IsMandatory AndAlso Not a.EditMode.Editable AndAlso IsBlank(a.Value)).ToArray
        End Get
    End Property

    Private Shared Function IsBlank(value As Object) As Boolean
        Return value Is Nothing OrElse IsDBNull(value) OrElse (TypeOf value Is String AndAlso String.IsNullOrEmpty(CStr(value)))
    End Function
#End Region

#Region "Execution"
    ''' <summary>
    ''' Checks the arguments, then runs the action; in a transaction of the view when
    ''' AlwaysExecuteInTransaction and none is open, rolled back if the action fails.
    ''' </summary>
    Public Sub ExecuteAction()
        Dim missing = Arguments.Where(Function(a) a.EditMode.IsMandatory AndAlso IsBlank(a.Value)).ToArray
        If missing.Length > 0 Then Throw New ArgumentException("Inputs cannot be null or empty: " & String.Join(", ", missing.Select(Function(a) a.SafeName)))
        For Each a In Arguments
            If a.HasFailedAssignment Then Throw New ArgumentException($"Argument '{a.SafeName}' has an unresolved input error.")
        Next
        Dim ownTransaction = AlwaysExecuteInTransaction AndAlso Parent IsNot Nothing AndAlso Not Parent.IsInTransaction
        If ownTransaction Then Parent.BeginTransaction()
        Try
            OnExecuteAction()
            If ownTransaction Then Parent.CommitTransaction()
        Catch
            If ownTransaction Then Parent.RollbackTransaction()
            Throw
        End Try
    End Sub

    ''' <summary>The work of the action, with its arguments loaded and checked.</summary>
    Protected MustOverride Sub OnExecuteAction()
#End Region

#Region "IValuesEditingContext"
    Public Event ContextChanged(sender As Object, e As EditingContextChangedEventArgs) Implements IValuesEditingContext.ContextChanged

    ''' <summary>The values of the loaded row, which restrict the allowed values of the arguments.</summary>
    Public Function GetContextFilter() As EditingContext Implements IValuesEditingContext.GetContextFilter
        Dim context As New EditingContext
        If _LoadedRow IsNot Nothing Then
            For Each c In TableUtils.UserColumns(_LoadedRow.Table)
                context.Add(c.ColumnName, _LoadedRow(c))
            Next
        End If
        Return context
    End Function

    Public Function GetAllowedValues(fieldName As String) As List(Of FieldAllowedValue) Implements IValuesEditingContext.GetAllowedValues
        If Not Parent.IsEditView Then Return Nothing
        Return Parent.AsEditView.GetAllowedValues(fieldName, GetContextFilter())
    End Function

    Public Function HasValueRestrictions(fieldName As String) As Boolean Implements IValuesEditingContext.HasValueRestrictions
        Return Parent.IsEditView AndAlso Parent.AsEditView.HasValueRestrictions(fieldName)
    End Function
#End Region

#Region "Xml"
    Public Const XML_ACT_ID As String = "ActionId"
    Public Const XML_ACT_NAME As String = "Name"
    Public Const XML_ACT_DESCRIPTION As String = "Description"
    Public Const XML_ACT_TYPE As String = "ActionType"
    Public Const XML_ACT_DEFAULT As String = "IsDefaultAction"
    Public Const XML_ACT_LOCATIONS As String = "Locations"
    Public Const XML_ACT_COLUMN_GROUP As String = "ColumnGroup"
    Public Const XML_ACT_TRANSACTION As String = "AlwaysExecuteInTransaction"
    Public Const XML_ACT_ARGUMENTS As String = "Arguments"

    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
        Dim elt As XmlElement = xmlDoc.CreateElement(rootName)
        elt.SetAttribute(XML_ACT_ID, ActionId.ToString)
        elt.SetAttribute(XML_ACT_NAME, Name)
        elt.SetAttribute(XML_ACT_DESCRIPTION, Description)
        elt.SetAttribute(XML_ACT_TYPE, ActionType.ToString)
        elt.SetAttribute(XML_ACT_DEFAULT, IsDefaultAction.ToString)
        elt.SetAttribute(XML_ACT_LOCATIONS, Locations.ToString)
        elt.SetAttribute(XML_ACT_COLUMN_GROUP, ColumnGroup)
        elt.SetAttribute(XML_ACT_TRANSACTION, AlwaysExecuteInTransaction.ToString)
        Dim argsElt As XmlElement = xmlDoc.CreateElement(XML_ACT_ARGUMENTS)
        For Each a In Arguments
            argsElt.AppendChild(a.ToXmlDefaultElement(xmlDoc))
        Next
        elt.AppendChild(argsElt)
        Return elt
    End Function

    Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)
        For Each attr As XmlAttribute In Elt.Attributes
            Select Case attr.Name
                Case XML_ACT_ID : _ActionId = Guid.Parse(attr.Value)
                Case XML_ACT_NAME : Name = attr.Value
                Case XML_ACT_DESCRIPTION : Description = attr.Value
                Case XML_ACT_TYPE : ActionType = ConvertUtils.EnumFromString(Of ActionableType)(attr.Value)
                Case XML_ACT_DEFAULT : IsDefaultAction = Boolean.Parse(attr.Value)
                Case XML_ACT_LOCATIONS : Locations = ConvertUtils.EnumFromString(Of ActionLocations)(attr.Value)
                Case XML_ACT_COLUMN_GROUP : ColumnGroup = attr.Value
                Case XML_ACT_TRANSACTION : AlwaysExecuteInTransaction = Boolean.Parse(attr.Value)
            End Select
        Next
        For Each child In Elt.ChildNodes.OfType(Of XmlElement)
            If child.Name <> XML_ACT_ARGUMENTS Then Continue For
            Arguments.Clear()
            For Each a In child.ChildNodes.OfType(Of XmlElement)
                Arguments.Add(New ActionArgument(a))
            Next
        Next
    End Sub
#End Region

End Class
End Namespace
