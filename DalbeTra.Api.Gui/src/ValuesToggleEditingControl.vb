Namespace DalbeTra.Api.Gui
''' <summary>
''' Editor of a restricted form field shown as one toggle button per allowed value, coloured as the
''' layout's colour filter colours the value. The field's value follows the pressed button.
''' </summary>
Public Class ValuesToggleEditingControl
    Inherits FlowLayoutPanel
    Implements IFieldEditingControl

    ''' <summary>
    ''' Set after the buttons are built. The CheckedChanged handlers read it, but no handler fires
    ''' during the constructor, because each button's Checked is set before its handler is attached.
    ''' </summary>
    Private ReadOnly _Field As FormFieldBase

    Public Sub New(ByVal Field As FormFieldBase, ByVal Layout As SensLayout)
        AutoSize = True
        ' With no layout the filter is Nothing, so the ?. lookup further down leaves every button
        ' in its default colour. The filter is looked up by the name the field gives for its
        ' values source.
        Dim filter = Layout?.GetColumnColorFilter(Field.GetValuesSourceName())
        ' The current value and each allowed value both go through ToStringNullBlank, so a button
        ' starts pressed when the string forms are equal. For example, a field value of 2 presses
        ' the button whose allowed value is "2".
        Dim current = ConvertUtils.ToStringNullBlank(Field.Value)
        For Each v In Field.GetAllowedValues()
            Dim b As New RadioButton With {.Appearance = Appearance.Button, .AutoSize = True, .Text = v.DisplayName, .Tag = v,
                                           .Checked = ConvertUtils.ToStringNullBlank(v.Value) = current}
            ' The colour is matched on the same string form. When several coloured values have
            ' that string, the first one gives the colour.
            Dim color = filter?.ColoredValues.FirstOrDefault(Function(c) c.StringValue = ConvertUtils.ToStringNullBlank(v.Value))
            If color IsNot Nothing Then b.BackColor = color.Color
            ' The handler is attached after the initial Checked is set, so the starting state
            ' raises no ControlValueChanged and writes nothing to the field.
            AddHandler b.CheckedChanged, AddressOf Button_CheckedChanged
            Controls.Add(b)
        Next
        _Field = Field
    End Sub

    Public ReadOnly Property Control As Control Implements IFieldEditingControl.Control
        Get
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' The value of the pressed button, DBNull when none is pressed.
    ''' </summary>
    Public ReadOnly Property ControlValue As Object Implements IFieldEditingControl.ControlValue
        Get
            ' The buttons share this panel as their container, so pressing one normally releases
            ' the others and FirstOrDefault sees at most one pressed.
            Dim pressed = Controls.OfType(Of RadioButton).FirstOrDefault(Function(b) b.Checked)
            Return If(pressed Is Nothing, DBNull.Value, DirectCast(pressed.Tag, FieldAllowedValue).Value)
        End Get
    End Property

    Public ReadOnly Property IsSelfLabeled As Boolean Implements IFieldEditingControl.IsSelfLabeled
        Get
            Return False
        End Get
    End Property

    Public Sub FocusValue() Implements IFieldEditingControl.FocusValue
        ' When no button is pressed, the ?. call does nothing and focus stays where it was.
        Controls.OfType(Of RadioButton).FirstOrDefault(Function(b) b.Checked)?.Focus()
    End Sub

    Public Event ControlValueChanged(ByVal sender As Object, ByVal e As EditingControlValueChangedEventArgs) Implements IFieldEditingControl.ControlValueChanged

    Private Sub Button_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' CheckedChanged fires on the released button as well as on the pressed one. Only the
        ' pressed one goes on, so a switch of value writes the field and raises the event once.
        If Not DirectCast(sender, RadioButton).Checked Then Return
        _Field.Value = ControlValue
        RaiseEvent ControlValueChanged(Me, New EditingControlValueChangedEventArgs())
    End Sub

End Class
End Namespace
