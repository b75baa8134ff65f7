Namespace DalbeTra.Api

    ''' <summary>
    ''' Base class for data-transfers that map data from a view to the viewer
    ''' </summary>
    Public MustInherit Class DataTransferViewToViewer
        Inherits DataTransfer

        Public Sub New()
            MyBase.New(TransferDirection.ViewToViewer)
        End Sub

        Public Sub New(ByVal SourceView As SensDataView)
            MyBase.New(TransferDirection.ViewToViewer, SourceView, Nothing)
        End Sub

    End Class

End Namespace
