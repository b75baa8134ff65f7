' Extension methods that test for, convert to, and query an ITransferViewer.
Imports System.Runtime.CompilerServices

Namespace DalbeTra.Api
Public Module TransferViewerExtension
    <Extension()> Public Function IsTransferViewer(ByVal viewer As DalbeTraViewer) As Boolean
        Return TypeOf viewer Is ITransferViewer
    End Function

    ''' <summary>
    ''' The implicit conversion fails at run time unless the viewer implements ITransferViewer;
    ''' IsTransferViewer checks this.
    ''' </summary>
    <Extension()> Public Function AsTransferViewer(ByVal viewer As DalbeTraViewer) As ITransferViewer
        Return viewer
    End Function


    <Extension()> Public Function GetViewTransfers(ByVal viewer As ITransferViewer,
                                                   ByVal View As SensDataView, Optional ByVal WithOrphans As Boolean = False) As DataTransfer()
        ' Keeps transfers using View, plus orphans when WithOrphans; ViewImport (4) sorts before
        ' ViewExport (3), ties by name descending.
        Return (From dt In viewer.Transfers
                Where dt.UsesView(View) OrElse (WithOrphans AndAlso dt.IsOrphan)
                Order By dt.Direction Descending, dt.TransferName Descending
                Select dt).ToArray()
    End Function

End Module
End Namespace
