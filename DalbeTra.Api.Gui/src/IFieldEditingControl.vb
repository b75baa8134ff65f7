Namespace DalbeTra.Api.Gui
Public Interface IFieldEditingControl
    ReadOnly Property Control() As Control
    Sub FocusValue()
    ''' <summary>
    ''' Gets the value currently displayed in the UI.
    ''' </summary>
    ReadOnly Property ControlValue() As Object
    ReadOnly Property IsSelfLabeled As Boolean
    ''' <summary>
    ''' Raised when the value shown in Control changes, as read through ControlValue.
    ''' </summary>
    Event ControlValueChanged(sender As Object, e As EditingControlValueChangedEventArgs)
End Interface
End Namespace
