Namespace DalbeTra.Api.Gui
''' <summary>
''' Raised by an editing control when the value it shows changes; the value is read through the
''' control's ControlValue.
''' </summary>
Public Class EditingControlValueChangedEventArgs
    Inherits EventArgs
End Class
End Namespace
