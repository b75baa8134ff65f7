Namespace DalbeTra.Api

    ''' <summary>
    ''' Implemented by views that report changes to their data.
    ''' </summary>
    Public Interface INotifyDataChanges

        Event DataChanged(sender As Object, e As DataChangedEventArgs)

        '/// Data has changed since last refresh
        ReadOnly Property HasDataChanges As Boolean

    End Interface
End Namespace
