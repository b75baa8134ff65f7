' Holds view relations in a binding list, calls Deactivate on each relation before it is removed
' or the list is cleared, and can activate or deactivate every relation at once.
Imports System.ComponentModel

Namespace DalbeTra.Api
Public Class RelationsList
    Inherits BindingList(Of SensViewRelation)

#Region "BindingList Overrides"
    Public Sub New()
        MyBase.New
    End Sub


    Protected Overrides Sub RemoveItem(index As Integer)
        Items(index).Deactivate()
        MyBase.RemoveItem(index)
    End Sub

    Protected Overrides Sub ClearItems()
        Deactivate()
        MyBase.ClearItems()
    End Sub
#End Region

    Public Sub Deactivate()
        For Each rel In Items
            rel.Deactivate()
        Next
    End Sub
    Public Sub Activate()
        For Each rel In Items
            rel.Activate()
        Next
    End Sub

End Class
End Namespace
