Namespace DalbeTra.Api

    ''' <summary>
    ''' GetViewTransfers sorts on these values descending, so ViewImport comes first.
    ''' </summary>
    Public Enum TransferDirection
        ViewToViewer = 0
        ViewerToView = 1
        ViewToView = 2
        ViewExport = 3
        ViewImport = 4
    End Enum

End Namespace
