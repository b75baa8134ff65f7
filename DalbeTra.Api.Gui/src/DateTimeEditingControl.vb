Namespace DalbeTra.Api.Gui
''' <summary>
''' Date editor of <see cref="ModifyValueUF"/> and of form fields: unticking its box gives DBNull;
''' with a working calendar, a date that is not worked is reported as a data error. A field's value
''' follows the date.
''' </summary>
Public Class DateTimeEditingControl
    Inherits DateTimePicker
    Implements IEditingControl, IFieldEditingControl

    ''' <summary>
    ''' When Nothing, no worked-day check is made and ErrorMessage is always Nothing.
    ''' </summary>
    Private ReadOnly _Calendar As WorkingCalendar
    ''' <summary>
    ''' Nothing when built by the first constructor; then no field is written on change.
    ''' </summary>
    Private ReadOnly _Field As FormFieldBase

    Public Sub New(ByVal Calendar As WorkingCalendar, ByVal Value As Date?)
        _Calendar = Calendar
        ShowCheckBox = True
        Format = DateTimePickerFormat.Long
        ' Without a value the picker keeps its default date but starts unticked, so ControlValue
        ' is DBNull.
        If Value.HasValue Then Me.Value = Value.Value
        Checked = Value.HasValue
    End Sub

    Public Sub New(ByVal Field As FormFieldBase, ByVal Calendar As WorkingCalendar)
        ' A field value that is not a Date (Nothing, DBNull or another type) starts the picker
        ' unticked; _Field is set only after the chained constructor, so setting the initial date
        ' does not write back to the field.
        Me.New(Calendar, If(TypeOf Field.Value Is Date, CType(Field.Value, Date?), Nothing))
        _Field = Field
    End Sub

    Public ReadOnly Property Control As Control Implements IEditingControl.Control, IFieldEditingControl.Control
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property ControlValue As Object Implements IEditingControl.ControlValue, IFieldEditingControl.ControlValue
        Get
            ' An unticked box gives DBNull rather than Nothing, so an empty date reaches data
            ' consumers as a database null.
            If Not Checked Then Return DBNull.Value
            Return Value
        End Get
    End Property

    Public ReadOnly Property ErrorMessage As String Implements IEditingControl.ErrorMessage
        Get
            ' Nothing means no error: there is no calendar, the box is unticked, or the date is
            ' worked.
            If _Calendar Is Nothing OrElse Not Checked OrElse _Calendar.IsWorkedDate(Value) Then Return Nothing
            Return Value.ToLongDateString() & " is not a worked day"
        End Get
    End Property

    Public Sub FocusValue() Implements IEditingControl.FocusValue, IFieldEditingControl.FocusValue
        Focus()
    End Sub

    Public ReadOnly Property IsSelfLabeled As Boolean Implements IFieldEditingControl.IsSelfLabeled
        Get
            Return False
        End Get
    End Property

    Public Event ControlValueChanged(ByVal sender As Object, ByVal e As EditingControlValueChangedEventArgs) Implements IEditingControl.ControlValueChanged
    ''' <summary>
    ''' Each interface gets its own event; OnValueChanged raises both, so handlers of either
    ''' interface see every change.
    ''' </summary>
    Public Event FieldValueChanged(ByVal sender As Object, ByVal e As EditingControlValueChangedEventArgs) Implements IFieldEditingControl.ControlValueChanged
    Public Event DataErrorChanged(ByVal sender As Object, ByVal e As EditingControlDataErrorEventArgs) Implements IEditingControl.DataErrorChanged

    Protected Overrides Sub OnValueChanged(ByVal eventargs As EventArgs)
        MyBase.OnValueChanged(eventargs)
        ' The field receives the same value as ControlValue, so DBNull when the box is unticked.
        If _Field IsNot Nothing Then _Field.Value = ControlValue
        RaiseEvent ControlValueChanged(Me, New EditingControlValueChangedEventArgs())
        RaiseEvent FieldValueChanged(Me, New EditingControlValueChangedEventArgs())
        ' The error is re-evaluated on every change, and a Nothing message tells listeners that an
        ' earlier error no longer holds.
        RaiseEvent DataErrorChanged(Me, New EditingControlDataErrorEventArgs(ErrorMessage))
    End Sub

End Class
End Namespace
