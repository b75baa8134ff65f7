' Picks the editing control for a form field. Value restrictions are checked first, then the
' field's data type. An optional layout column chooses toggle or switch variants, and Precision
' sets the decimals only for Decimal and Double.
Option Strict On
Imports DalbeTra.Api.Gui
Imports DalbeTra.Api

Namespace DalbeTra.Api.Gui
Public Module FieldEditingControlExtensions

    <System.Runtime.CompilerServices.Extension()> _
    Public Function [GetEditingControl](Field As FormFieldBase, Optional Calendar As WorkingCalendar = Nothing, optional Layout as SensLayout = Nothing,Optional Precision As Integer = 3) As IFieldEditingControl
        ' With no Layout, colSTyle is Nothing, and the plain restricted-value and boolean controls
        ' are used.
        Dim colSTyle As SensLayoutColumn = Layout?.GetLayoutColumn(Field.GetValuesSourceName)
        ' Restricted fields return here before their type is considered; for example, a Date field
        ' with allowed values gets AllowedValuesEditingControl.
        If Field.HasValueRestrictions Then
            If Not colSTyle Is Nothing AndAlso colSTyle.UseToggleEditor Then
                Return New Gui.ValuesToggleEditingControl(Field, Layout)
            Else
                Return New Gui.AllowedValuesEditingControl(Field)
            End If
        End If

        'assign predefined values
        Select Case Field.DataType
            Case GetType(Date), GetType(DateTime), GetType(DateTimeOffset)
                Return New Gui.DateTimeEditingControl(Field,Calendar)
            Case GetType(TimeSpan)
                Return New Gui.TimespanEditingControl(Field) 
            ' Select Case takes the first matching case, so Byte fields get a numeric control with
            ' 0 decimals here.
            Case GetType(Byte), GetType(Int16), GetType(Int32), GetType(UInteger)
                Return New Gui.NumericEditingControl(Field,0)
            Case GetType(Decimal), GetType(Double)
                Return New Gui.NumericEditingControl(Field,Precision)
            Case GetType(Boolean), GetType(Byte)
                Dim UseSwitchEdit As boolean = not colSTyle is Nothing AndAlso colSTyle.UseSwitchEditor
                Return new Gui.BooleanEditingControl(Field,UseSwitchEdit)
            Case GetType(byte())
                Return new Gui.ImageEditingControl(Field)
            ' Every type not listed above, such as String, Int64 or Single, falls back to a text
            ' control.
            Case Else
                Return New Gui.TextEditingControl(Field)
        End Select

    End Function

End Module
End Namespace
