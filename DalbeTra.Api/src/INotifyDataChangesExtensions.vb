' Adds change-tracking queries to views and boards without requiring every view to support them. A
' view counts as notifying only when it implements INotifyDataChanges. Views that do not implement
' it, and Nothing, always report no changes.
Namespace DalbeTra.Api

    Public Module INotifyDataChangesExtensions

        <Runtime.CompilerServices.Extension()> Public Function NotifyChanges(View As SensDataView) As Boolean
            If View Is Nothing Then Return False
            Return TypeOf View Is INotifyDataChanges
        End Function

        <Runtime.CompilerServices.Extension()> Public Function Notifier(View As SensDataView) As INotifyDataChanges
            If View Is Nothing Then Return Nothing
            If NotifyChanges(View) = False Then Return Nothing
            Return DirectCast(View, INotifyDataChanges)
        End Function

        '/// Data has changed since last refresh
        <Runtime.CompilerServices.Extension()> Public Function HasDataChanges(View As SensDataView) As Boolean
            If View Is Nothing Then Return False
            ' AndAlso stops evaluation for non-notifying views, so Notifier is only dereferenced
            ' when it returns a real instance.
            Return NotifyChanges(View) AndAlso Notifier(View).HasDataChanges
        End Function

        <Runtime.CompilerServices.Extension()> Public Function HasDataChanges(board As SensBoard) As Boolean
            ' Any stops at the first changed view, and an empty view list gives False.
            Return board.GetViews(True).Any(Function(v) HasDataChanges(v))
        End Function

    End Module
End Namespace
