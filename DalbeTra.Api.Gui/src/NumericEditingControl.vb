' A NumericUpDown that serves both as a standalone value editor and as a form-field editor. Each
' constructor sets the range and decimals, then loads the starting number through SetValue, which
' leaves the box blank when there is no value. ControlValue reads the box as DBNull, Integer or
' Decimal. Every text change raises the editor's events, and in field mode it also writes the
' value to the field when the text is valid.
Namespace DalbeTra.Api.Gui
''' <summary>
''' Number editor of <see cref="ModifyValueUF"/> and of form fields: an Integer editor gives Integer
''' values, a decimal one Decimal values with the given decimals; an empty box gives DBNull. A
''' field's value follows the number.
''' </summary>
Public Class NumericEditingControl
    Inherits NumericUpDown
    Implements IEditingControl, IFieldEditingControl

    Private ReadOnly _IsInteger As Boolean
    Private ReadOnly _Field As FormFieldBase

    Public Sub New(ByVal Value As Integer?)
        _IsInteger = True
        ' The range is Integer's, so a committed Value always fits the CInt in ControlValue for
        ' this editor.
        Minimum = Integer.MinValue
        Maximum = Integer.MaxValue
        SetValue(If(Value.HasValue, CType(Value.Value, Decimal?), Nothing))
    End Sub

    Public Sub New(ByVal Value As Decimal?, ByVal Decimals As Integer)
        Minimum = Decimal.MinValue
        Maximum = Decimal.MaxValue
        DecimalPlaces = Decimals
        SetValue(Value)
    End Sub

    ''' <summary>
    ''' A field editor; without decimals it gives Integer values.
    ''' </summary>
    Public Sub New(ByVal Field As FormFieldBase, ByVal Decimals As Integer)
        ' For example, 0 decimals gives Integer values, and 2 decimals gives Decimal values shown
        ' with two places.
        _IsInteger = Decimals = 0
        Minimum = Decimal.MinValue
        Maximum = Decimal.MaxValue
        DecimalPlaces = Decimals
        ' A field holding Nothing or DBNull starts blank; any other value is converted to Decimal,
        ' so an Integer 5 shows as 5.
        SetValue(If(IsDBNull(Field.Value) OrElse Field.Value Is Nothing, Nothing, CType(Convert.ToDecimal(Field.Value), Decimal?)))
        ' The field is set last, so the text changes made while loading the starting value do not
        ' write back into it.
        _Field = Field
    End Sub

    Private Sub SetValue(ByVal Value As Decimal?)
        If Value.HasValue Then Me.Value = Value.Value Else Text = ""
    End Sub

    Public ReadOnly Property Control As Control Implements IEditingControl.Control, IFieldEditingControl.Control
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property ControlValue As Object Implements IEditingControl.ControlValue, IFieldEditingControl.ControlValue
        Get
            ' A blank box is reported as DBNull before any parsing, so it is not turned back into
            ' a number.
            If Text.Trim() = "" Then Return DBNull.Value
            ' This parses the typed text into Value, clamped to Minimum..Maximum, so a value still
            ' being typed is included.
            ValidateEditText()
            If _IsInteger Then Return CInt(Value)
            Return Value
        End Get
    End Property

    Public ReadOnly Property ErrorMessage As String Implements IEditingControl.ErrorMessage
        Get
            Dim d As Decimal
            ' Blank text counts as valid, since it gives DBNull; "12a" gives "'12a' is not a
            ' number".
            Return If(Text.Trim() = "" OrElse Decimal.TryParse(Text, d), Nothing, "'" & Text & "' is not a number")
        End Get
    End Property

    Public Sub FocusValue() Implements IEditingControl.FocusValue, IFieldEditingControl.FocusValue
        Focus()
        ' The whole text is selected, so typing replaces it.
        Me.Select(0, Text.Length)
    End Sub

    Public ReadOnly Property IsSelfLabeled As Boolean Implements IFieldEditingControl.IsSelfLabeled
        Get
            ' A dialog that lays out fields puts a name label beside this editor.
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Both interfaces declare a ControlValueChanged, so each gets its own event, and both are
    ''' raised on every change.
    ''' </summary>
    Public Event ControlValueChanged(ByVal sender As Object, ByVal e As EditingControlValueChangedEventArgs) Implements IEditingControl.ControlValueChanged
    Public Event FieldValueChanged(ByVal sender As Object, ByVal e As EditingControlValueChangedEventArgs) Implements IFieldEditingControl.ControlValueChanged
    Public Event DataErrorChanged(ByVal sender As Object, ByVal e As EditingControlDataErrorEventArgs) Implements IEditingControl.DataErrorChanged

    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        MyBase.OnTextChanged(e)
        ' Only blank or parseable text reaches the field, so a half-typed "-" or "1e" leaves the
        ' field's value unchanged.
        If _Field IsNot Nothing AndAlso ErrorMessage Is Nothing Then _Field.Value = ControlValue
        RaiseEvent ControlValueChanged(Me, New EditingControlValueChangedEventArgs())
        RaiseEvent FieldValueChanged(Me, New EditingControlValueChangedEventArgs())
        ' This is raised on every change, with Nothing when the text is valid, so listeners clear
        ' an error as well as set one.
        RaiseEvent DataErrorChanged(Me, New EditingControlDataErrorEventArgs(ErrorMessage))
    End Sub

End Class
End Namespace
