' Contract for an object exposing a bindable Actionable list and raising property-change
' notifications.
Namespace DalbeTra.Api
Public Interface IActionables
    Inherits System.ComponentModel.INotifyPropertyChanged

    ReadOnly Property Actionables As System.ComponentModel.BindingList(Of Actionable)
End Interface
End Namespace
