' Exposes a viewer's bindable transfer list and the transfer types it offers.
Namespace DalbeTra.Api
Public Interface ITransferViewer
    ReadOnly Property Transfers As System.ComponentModel.BindingList(Of DataTransfer)
    ReadOnly Property TransferTypes As TypeDefinition()
End Interface
End Namespace
