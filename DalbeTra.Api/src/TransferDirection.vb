Namespace DalbeTra.Api

    ''' <summary>
    ''' GetViewTransfers sorts on these values descending, so ViewImport comes first. The model
    ''' (viewer) imports from a view and exports into one; the aliases share the values.
    ''' </summary>
    Public Enum TransferDirection
        ViewToViewer = 0
        ViewerToView = 1
        ViewToView = 2
        ViewExport = 3
        ViewImport = 4
        ModelImport = ViewToViewer
        ModelExport = ViewerToView
        CrossViewTransfer = ViewToView
    End Enum

End Namespace
