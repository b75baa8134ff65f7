' Begin, cancel and end an object edit, and query its state.
Namespace DalbeTra.Api
Public Interface ICancelEdit
    Sub BeginEditObject()
    Sub CancelEditObject()
    Sub EndEditObject()
    Function IsEditingObject() As Boolean
    Function HasPendingObjectEdit() As Boolean
End Interface
End Namespace
