' Maps an argument text mode to its display color through an extension method that can be called
' directly on the mode value.
Imports System.Drawing
Namespace DalbeTra.Api
Public Module ActionableInfoModeExtensions
    ''' <summary>Returns the display color associated with the Mode</summary>
    <Runtime.CompilerServices.Extension()>
    Function ModeColor(Mode As ArgumentTextMode) As Color
        ' A mode not listed here reaches the end with no Return, so the function yields the
        ' default Color value, Color.Empty.
        Select Case Mode
            Case ArgumentTextMode.EyeCatchingTeal : Return Color.Teal
            Case ArgumentTextMode.InnocuousGray : Return SystemColors.ControlDarkDark
            Case ArgumentTextMode.ScaryRed : Return Color.OrangeRed
        End Select
    End Function
End Module
End Namespace
