Imports System.Runtime.CompilerServices
Imports System.Windows.Forms

Namespace DalbeTra.Api
Public Module ActionableExtensions
    ''' <summary>return true if act contains a non-default action of type t</summary>
    <Extension()> _
    Public Function HasAction(act As IActionables, t As ActionableType) As Boolean
        ' Counts every action of type t, whether or not it is a default action.
        Return act.Actionables.Any(Function(a) a.ActionType = t)
    End Function
    ''' <summary>return true if view is Actionable and contains a non-default action of type t</summary>
    <Extension()> _
    Public Function HasAction(view As SensDataView, t As ActionableType) As Boolean
        If Not view.IsActionable Then Return False
        Return view.AsActionable().HasAction(t)
    End Function
    ''' <summary>return the default action of type t</summary>
    <Extension()> _
    Public Function GetDefaultAction(act As IActionables, t As ActionableType) As Actionable
        ' Returns the first default action of type t in Actionables order, or Nothing when there
        ' is none.
        Return act.Actionables.Where(
            Function(a) a.ActionType = t AndAlso a.IsDefaultAction).
            Select(Function(a) a).FirstOrDefault()
    End Function
    ''' <summary>return the default action of type t</summary>
    <Extension()> _
    Public Function GetDefaultAction(view As SensDataView, t As ActionableType) As Actionable
        If Not view.IsActionable Then Return Nothing
        Return view.AsActionable.Actionables.
            Where(Function(a) a.ActionType = t AndAlso a.IsDefaultAction).
            Select(Function(a) a).FirstOrDefault()
    End Function
    ''' <summary>Returns true if view is an implementation of IActionable</summary>
    <Extension()> _
    Public Function IsActionable(view As SensDataView) As Boolean
        Return TypeOf view Is IActionables
    End Function
    ''' <summary>Returns IActionable version of view, or nothing if the view is not implementing IActionable</summary>
    <Extension()> _
    Public Function AsActionable(view As SensDataView) As IActionables
        If Not view.IsActionable Then Return Nothing
        Return DirectCast(view, IActionables)
    End Function
    ''' <summary>Returns true if name is the column name of a that exists or could be created.</summary>
    ''' <remarks>use view.HasColumn(name) instead when possible</remarks>
    <Extension()>
    Public Function HasExtendedColumn(view As SensDataView, name As String) As Boolean
        ' Only actions with the GridRow location flag count. The name is compared with the action
        ' column name built from the action's ColumnGroup.
        Return view?.HasColumn(name) OrElse (view.IsActionable() AndAlso view.AsActionable()?.Actionables.Any(Function(a) (a.Locations And ActionLocations.GridRow) = ActionLocations.GridRow AndAlso SensLayout.GetActionColumnName(a.ColumnGroup) = name))
    End Function
    ''' <summary>Lists CategoryNames of actions extended after Header and Ext but before IFC Columns.</summary>
    <Extension()>
    Public Function ActionsColumnGroupsNames(view As SensDataView) As String()
        ' Returns Nothing when the view is not actionable. Grid-row actions that share a
        ' ColumnGroup give one name, in the order the names first appear.
        Return view.AsActionable?.Actionables.Where(Function(a) (a.Locations And ActionLocations.GridRow) = ActionLocations.GridRow)?.Select(Function(a) a.ColumnGroup)?.Distinct?.ToArray()
    End Function
End Module
End Namespace
