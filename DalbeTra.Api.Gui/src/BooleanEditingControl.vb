Namespace DalbeTra.Api.Gui
''' <summary>
''' Editor of a Yes/No form field: a check box named after the field, or a Yes/No switch button; a
''' field that allows null has a third, undetermined state. The field's value follows the box.
''' </summary>
Public Class BooleanEditingControl
    Inherits CheckBox
    Implements IFieldEditingControl

    Private ReadOnly _Field As FormFieldBase
    Private ReadOnly _IsSwitch As Boolean

    Public Sub New(ByVal Field As FormFieldBase, ByVal UseSwitch As Boolean)
        _IsSwitch = UseSwitch
        AutoSize = True
        ThreeState = Field.AllowNull()
        If UseSwitch Then Appearance = Appearance.Button Else Text = Field.SafeName
        CheckState = If(IsDBNull(Field.Value) OrElse Field.Value Is Nothing, If(ThreeState, CheckState.Indeterminate, CheckState.Unchecked),
                        If(Convert.ToBoolean(Field.Value), CheckState.Checked, CheckState.Unchecked))
        SyncSwitchText()
        _Field = Field
    End Sub

    Private Sub SyncSwitchText()
        If _IsSwitch Then Text = If(CheckState = CheckState.Indeterminate, "-", If(Checked, "Yes", "No"))
    End Sub

    Public ReadOnly Property Control As Control Implements IFieldEditingControl.Control
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property ControlValue As Object Implements IFieldEditingControl.ControlValue
        Get
            If CheckState = CheckState.Indeterminate Then Return DBNull.Value
            Return Checked
        End Get
    End Property

    ''' <summary>
    ''' The check box shows the field's name; the switch does not.
    ''' </summary>
    Public ReadOnly Property IsSelfLabeled As Boolean Implements IFieldEditingControl.IsSelfLabeled
        Get
            Return Not _IsSwitch
        End Get
    End Property

    Public Sub FocusValue() Implements IFieldEditingControl.FocusValue
        Focus()
    End Sub

    Public Event ControlValueChanged(ByVal sender As Object, ByVal e As EditingControlValueChangedEventArgs) Implements IFieldEditingControl.ControlValueChanged

    Protected Overrides Sub OnCheckStateChanged(ByVal e As EventArgs)
        MyBase.OnCheckStateChanged(e)
        SyncSwitchText()
        If _Field Is Nothing Then Return
        _Field.Value = ControlValue
        RaiseEvent ControlValueChanged(Me, New EditingControlValueChangedEventArgs())
    End Sub

End Class
End Namespace
