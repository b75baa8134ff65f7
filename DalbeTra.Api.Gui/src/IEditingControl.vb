' Contract for a wrapped WinForms editor: exposes the control, its value and error message, and
' events when either changes.
Namespace DalbeTra.Api.Gui
Public Interface IEditingControl

    ReadOnly Property Control() As Control

    ReadOnly Property ControlValue() As Object

    Sub FocusValue()

    ReadOnly Property ErrorMessage() As String

    Event ControlValueChanged(ByVal sender As Object, ByVal e As EditingControlValueChangedEventArgs)

    Event DataErrorChanged(ByVal sender As Object, ByVal e As EditingControlDataErrorEventArgs)

End Interface

End Namespace
