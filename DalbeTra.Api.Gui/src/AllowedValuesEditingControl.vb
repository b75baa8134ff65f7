Namespace DalbeTra.Api.Gui
''' <summary>
''' Editor of a form field whose values are restricted: a list of its allowed values, open to typing
''' when the field allows other values. The field's value follows the choice.
''' </summary>
Public Class AllowedValuesEditingControl
    Inherits ComboBox
    Implements IFieldEditingControl

    Private ReadOnly _Field As FormFieldBase

    Public Sub New(ByVal Field As FormFieldBase)
        DropDownStyle = If(Field.AllowOtherValues(), ComboBoxStyle.DropDown, ComboBoxStyle.DropDownList)
        DisplayMember = NameOf(FieldAllowedValue.DisplayName)
        Dim values = Field.GetAllowedValues()
        Items.AddRange(values.ToArray())
        Dim current = ConvertUtils.ToStringNullBlank(Field.Value)
        SelectedItem = values.FirstOrDefault(Function(v) ConvertUtils.ToStringNullBlank(v.Value) = current)
        If SelectedItem Is Nothing AndAlso DropDownStyle = ComboBoxStyle.DropDown AndAlso Not IsDBNull(Field.Value) Then Text = Convert.ToString(Field.Value)
        _Field = Field
    End Sub

    Public ReadOnly Property Control As Control Implements IFieldEditingControl.Control
        Get
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' The chosen allowed value, else the typed text, DBNull when blank.
    ''' </summary>
    Public ReadOnly Property ControlValue As Object Implements IFieldEditingControl.ControlValue
        Get
            If TypeOf SelectedItem Is FieldAllowedValue Then Return DirectCast(SelectedItem, FieldAllowedValue).Value
            If String.IsNullOrEmpty(Text) Then Return DBNull.Value
            Return Text
        End Get
    End Property

    Public ReadOnly Property IsSelfLabeled As Boolean Implements IFieldEditingControl.IsSelfLabeled
        Get
            Return False
        End Get
    End Property

    Public Sub FocusValue() Implements IFieldEditingControl.FocusValue
        Focus()
    End Sub

    Public Event ControlValueChanged(ByVal sender As Object, ByVal e As EditingControlValueChangedEventArgs) Implements IFieldEditingControl.ControlValueChanged

    Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
        MyBase.OnSelectedIndexChanged(e)
        SyncField()
    End Sub

    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        MyBase.OnTextChanged(e)
        SyncField()
    End Sub

    Private Sub SyncField()
        If _Field Is Nothing OrElse Object.Equals(_Field.Value, ControlValue) Then Return
        _Field.Value = ControlValue
        RaiseEvent ControlValueChanged(Me, New EditingControlValueChangedEventArgs())
    End Sub

End Class
End Namespace
