Namespace DalbeTra.Api.Gui
''' <summary>
''' Text editor of <see cref="ModifyValueUF"/>, where a mask, when given, restricts what may be
''' typed, and of a form field, whose value follows the text.
''' </summary>
Public Class TextEditingControl
    Inherits MaskedTextBox
    Implements IEditingControl, IFieldEditingControl

    ''' <summary>
    ''' This holds Nothing for the value-and-mask constructor, so text changes are then written to
    ''' no field.
    ''' </summary>
    Private ReadOnly _Field As FormFieldBase

    Public Sub New(ByVal Value As String, ByVal EditMask As String)
        ' A Nothing mask becomes "", meaning no mask. The mask is set before Text so the initial
        ' value goes through it.
        Mask = If(EditMask, "")
        Text = Value
    End Sub

    Public Sub New(ByVal Field As FormFieldBase)
        ' A DBNull field shows as an empty box. Other values become text through Convert.ToString,
        ' and no mask is used here.
        Text = If(IsDBNull(Field.Value), "", Convert.ToString(Field.Value))
        ' _Field is assigned after Text. The OnTextChanged raised by setting Text therefore finds
        ' it Nothing and does not write the loaded value back.
        _Field = Field
    End Sub

    Public ReadOnly Property Control As Control Implements IEditingControl.Control, IFieldEditingControl.Control
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property ControlValue As Object Implements IEditingControl.ControlValue, IFieldEditingControl.ControlValue
        Get
            Return Text
        End Get
    End Property

    Public ReadOnly Property ErrorMessage As String Implements IEditingControl.ErrorMessage
        Get
            ' Nothing means no error. Otherwise the message names the mask so the user sees the
            ' expected format.
            Return If(MaskCompleted, Nothing, "The value does not fill the mask " & Mask)
        End Get
    End Property

    Public Sub FocusValue() Implements IEditingControl.FocusValue, IFieldEditingControl.FocusValue
        Focus()
        ' Selecting all lets the first keystroke replace the whole value.
        SelectAll()
    End Sub

    Public ReadOnly Property IsSelfLabeled As Boolean Implements IFieldEditingControl.IsSelfLabeled
        Get
            Return False
        End Get
    End Property

    Public Event ControlValueChanged(ByVal sender As Object, ByVal e As EditingControlValueChangedEventArgs) Implements IEditingControl.ControlValueChanged
    ''' <summary>
    ''' The events of the two interfaces are separate, and OnTextChanged raises both on every
    ''' change.
    ''' </summary>
    Public Event FieldValueChanged(ByVal sender As Object, ByVal e As EditingControlValueChangedEventArgs) Implements IFieldEditingControl.ControlValueChanged
    Public Event DataErrorChanged(ByVal sender As Object, ByVal e As EditingControlDataErrorEventArgs) Implements IEditingControl.DataErrorChanged

    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        MyBase.OnTextChanged(e)
        ' The field is updated before the events, so handlers already read the new value.
        If _Field IsNot Nothing Then _Field.Value = Text
        RaiseEvent ControlValueChanged(Me, New EditingControlValueChangedEventArgs())
        RaiseEvent FieldValueChanged(Me, New EditingControlValueChangedEventArgs())
        ' Only a masked editor reports data errors. Each change sends the current ErrorMessage,
        ' which is Nothing once the mask is filled.
        If Mask <> "" Then RaiseEvent DataErrorChanged(Me, New EditingControlDataErrorEventArgs(ErrorMessage))
    End Sub

End Class
End Namespace
