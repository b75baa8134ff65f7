' Colours each {…} span orange as the text changes, while StyleParameters is on, as it is by
' default.
Imports FastColoredTextBoxNS

Namespace DalbeTra.Api.Gui
Public Class SyntaxTextBox
    Inherits FastColoredTextBox


    Private _ParameterStyle As New TextStyle(Brushes.Orange, Nothing, FontStyle.Regular)

    Public Sub New()
        StyleParameters = True
    End Sub

    Public Property StyleParameters As Boolean

    Protected Overrides Sub OnTextChanged(e As TextChangedEventArgs)
        MyBase.OnTextChanged(e)
        If Not StyleParameters Then Return
        ' Clearing first removes the colour from text that no longer matches; the lazy .*? keeps
        ' "{a} {b}" as two spans.
        e.ChangedRange.ClearStyle()
        e.ChangedRange.SetStyle(_ParameterStyle, "{(.*?)}")
    End Sub
End Class
End Namespace
