' Carries the data for a color-filter-applied notification: the filter and whether it was limited
' to the selection, both fixed at construction and exposed read-only.
Namespace DalbeTra.Api
Public Class ColorFilterAppliedEventArgs
    Inherits EventArgs

    Private _ColorFilter As ColorFilter
    Private _SelectionOnly As Boolean

    Public Sub New(filter As ColorFilter, selectionOnly As Boolean)
        _ColorFilter = filter
        _SelectionOnly = selectionOnly
    End Sub

    Public ReadOnly Property ColorFilter As ColorFilter
        Get
            Return _ColorFilter
        End Get
    End Property

    Public ReadOnly Property SelectionOnly As Boolean
        Get
            Return _SelectionOnly
        End Get
    End Property

End Class
End Namespace
