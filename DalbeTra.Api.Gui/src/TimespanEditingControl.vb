Namespace DalbeTra.Api.Gui
''' <summary>
''' Editor of a duration form field, typed as [d.]hh:mm[:ss]; the field's value follows each valid
''' entry, and a blank box gives DBNull.
''' </summary>
Public Class TimespanEditingControl
    Inherits TextBox
    Implements IFieldEditingControl

    Private ReadOnly _Field As FormFieldBase

    Public Sub New(ByVal Field As FormFieldBase)
        If TypeOf Field.Value Is TimeSpan Then Text = DirectCast(Field.Value, TimeSpan).ToString(WorkingCalendar.TIME_FORMAT)
        _Field = Field
    End Sub

    Public ReadOnly Property Control As Control Implements IFieldEditingControl.Control
        Get
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' The duration typed, DBNull when blank, Nothing when the text is no duration.
    ''' </summary>
    Public ReadOnly Property ControlValue As Object Implements IFieldEditingControl.ControlValue
        Get
            If Text.Trim() = "" Then Return DBNull.Value
            Dim t As TimeSpan
            If TimeSpan.TryParse(Text, t) Then Return t
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property IsSelfLabeled As Boolean Implements IFieldEditingControl.IsSelfLabeled
        Get
            Return False
        End Get
    End Property

    Public Sub FocusValue() Implements IFieldEditingControl.FocusValue
        Focus()
        SelectAll()
    End Sub

    Public Event ControlValueChanged(ByVal sender As Object, ByVal e As EditingControlValueChangedEventArgs) Implements IFieldEditingControl.ControlValueChanged

    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        MyBase.OnTextChanged(e)
        If _Field Is Nothing OrElse ControlValue Is Nothing Then Return
        _Field.Value = ControlValue
        RaiseEvent ControlValueChanged(Me, New EditingControlValueChangedEventArgs())
    End Sub

End Class
End Namespace
