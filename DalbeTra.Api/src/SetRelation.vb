' Relations tie two members, each naming a view and one of its columns, and listen to both
' members' filter and selection events while active. Activate detaches any earlier handlers,
' checks both members, then subscribes to each. Deactivate unsubscribes from whichever members are
' still valid. The data set keeps its relations and views in private binding lists.
Imports System.ComponentModel

Namespace DalbeTra.Api
    Public Class SensDataSet

        Public Sub New()
            MyBase.New()
        End Sub

        Private _Relations As New BindingList(Of DataRelation)

        Private _Views As New BindingList(Of SensDataView)

    End Class

    Public Class DataRelation
        Public Property Member1 As SetRelationMember

        Public Property Member2 As SetRelationMember

        ''' <summary>
        ''' Each relation gets a fresh identifier when it is constructed.
        ''' </summary>
        Private _RelationId As Guid = Guid.NewGuid
        Public ReadOnly Property RelationId As Guid
            Get
                Return _RelationId
            End Get
        End Property

        ''' <summary>
        ''' Declared as Object, so the If test in Activate converts it at run time, and Nothing
        ''' converts to False.
        ''' </summary>
        Dim _IsActive As Object

        Sub Activate()
            Try
                ' Deactivating first keeps a second Activate call from attaching each handler
                ' twice.
                If _IsActive Then Deactivate()

                ' Throws before any handler is added when either member or its view is missing.
                If Not IsValidMember(Member1) OrElse Not IsValidMember(Member2) Then Throw New Exception("Both members of a relation must be valid for the relation to be activated.")

                MonitorMember(Member1)
                MonitorMember(Member2)
            Finally
                _IsActive = True
            End Try
        End Sub
        Sub Deactivate()
            Try
                ' Validity is checked again because the members and their views are settable after
                ' activation, and removing a handler that was never added does nothing.
                If IsValidMember(Member1) Then ReleaseMember(Member1)
                If IsValidMember(Member2) Then ReleaseMember(Member2)
            Finally
                _IsActive = False

            End Try
        End Sub


        Private Sub OnViewFilterChanged(ByVal sender As Object, e As EventArgs)
            ' The sender is compared by reference to tell which member raised the event.
            If sender Is Member1 Then
                Dim values = Member1.GetFilteredValues()

            ElseIf sender Is Member2 Then

            End If
        End Sub

        Private Sub OnViewSelectionChanged(ByVal sender As Object, e As EventArgs)

        End Sub

        Private Function IsValidMember(m As SetRelationMember) As Boolean
            Return m IsNot Nothing AndAlso m.View IsNot Nothing
        End Function

        Private Sub MonitorMember(m As SetRelationMember)
            ' Both members share the same handlers, which tell them apart by sender.
            AddHandler m.ViewFilterChanged, AddressOf OnViewFilterChanged
            AddHandler m.ViewSelectionChanged, AddressOf OnViewSelectionChanged

        End Sub
        Private Sub ReleaseMember(m As SetRelationMember)
            RemoveHandler m.ViewFilterChanged, AddressOf OnViewFilterChanged
            RemoveHandler m.ViewSelectionChanged, AddressOf OnViewSelectionChanged
        End Sub
    End Class

    Public Class SetRelationMember

        Public Property ViewId As Guid

        Public Property View As SensDataView

        Public Property ViewColumnName As String

        Public Event ViewFilterChanged(ByVal sender As Object, ByVal e As EventArgs)
        Public Event ViewSelectionChanged(ByVal sender As Object, ByVal e As EventArgs)

        Public Function GetFilteredValues() As List(Of Object)

            ' View must be set, or calling it on Nothing throws a NullReferenceException.
            Return View.ColumnDistinctActiveValues(ViewColumnName)
        End Function

    End Class

End Namespace
