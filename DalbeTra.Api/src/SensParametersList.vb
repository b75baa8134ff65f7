' Keeps a sortable binding list of SensParameter items and re-raises two of each member's
' notifications as list-level events. Inserting or replacing an item subscribes the list to its
' EvaluatingExpression and PropertyChanged events, and removal, replacement and clear unsubscribe.
' Expression requests are forwarded with the item's own args object, so a list subscriber's
' Evaluated and Result land in that same object. Property changes are forwarded only for Value, as
' ParameterValueChanged carrying the item's SystemName.
Imports System.ComponentModel

Namespace DalbeTra.Api
Public Class SensParametersList
    Inherits SortBindingList(Of SensParameter)

    Public Sub New()
    End Sub

    Protected Overrides Sub InsertItem(index As Integer, item As SensParameter)
        MonitorItem(item)
        MyBase.InsertItem(index, item)
    End Sub

    Protected Overrides Sub SetItem(index As Integer, item As SensParameter)
        ' The outgoing item is detached before the incoming one is attached.
        ReleaseItem(Items(index))
        MonitorItem(item)
        MyBase.SetItem(index, item)
    End Sub

    Protected Overrides Sub RemoveItem(index As Integer)
        Dim item As SensParameter = Items(index)
        MyBase.RemoveItem(index)
        ' The same instance can sit in several slots but holds one subscription, so it is detached
        ' only when no copy remains.
        If Not Items.Contains(item) Then ReleaseItem(item)
    End Sub

    Protected Overrides Sub ClearItems()
        For Each item As SensParameter In Items
            ReleaseItem(item)
        Next
        MyBase.ClearItems()
    End Sub

    Private Sub MonitorItem(item As SensParameter)
        ' Detaching first keeps one subscription per item, so adding an item twice does not raise
        ' its events twice.
        ReleaseItem(item)
        AddHandler item.EvaluatingExpression, AddressOf OnItemEvaluatingExpression
        AddHandler item.PropertyChanged, AddressOf OnParameterPropertyChanged
    End Sub

    Private Sub ReleaseItem(item As SensParameter)
        RemoveHandler item.EvaluatingExpression, AddressOf OnItemEvaluatingExpression
        RemoveHandler item.PropertyChanged, AddressOf OnParameterPropertyChanged
    End Sub

    Private Sub OnItemEvaluatingExpression(sender As Object, e As EvaluatingParameterExpressionEventArgs)
        Dim param As SensParameter = DirectCast(sender, SensParameter)
        ' A handler can still fire for an item no longer listed, and such a stale subscription is
        ' dropped here instead of forwarded.
        If Items.Contains(param) Then
            OnEvaluatingExpression(e)
        Else
            ReleaseItem(param)
        End If
    End Sub

    Public Event EvaluatingExpression(sender As Object, e As EvaluatingParameterExpressionEventArgs)

    Protected Overridable Sub OnEvaluatingExpression(e As EvaluatingParameterExpressionEventArgs)
        RaiseEvent EvaluatingExpression(Me, e)
    End Sub

    Private Sub OnParameterPropertyChanged(sender As Object, e As PropertyChangedEventArgs)
        Dim param As SensParameter = DirectCast(sender, SensParameter)
        ' Only the exact property name Value triggers the list event, and other property changes
        ' are ignored.
        If e.PropertyName = "Value" Then OnParameterValueChanged(New ParameterValueChangedEventArgs(param.SystemName))
    End Sub

    Public Event ParameterValueChanged(sender As Object, e As ParameterValueChangedEventArgs)

    Protected Overridable Sub OnParameterValueChanged(e As ParameterValueChangedEventArgs)
        RaiseEvent ParameterValueChanged(Me, e)
    End Sub

    End Class

End Namespace
