' Contract for an object raising DataChanged and reporting pending changes as DataChangeType
' flags.
Namespace DalbeTra.Api
Public Interface INotifyDataChanges

    Event DataChanged(ByVal sender As Object, ByVal e As DataChangedEventArgs)

    ReadOnly Property HasDataChanges As Boolean
    ReadOnly Property Changes As DataChangeType

End Interface
End Namespace
