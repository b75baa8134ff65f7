Imports System.ComponentModel

Namespace DalbeTra.Api.Gui
    ''' <summary>
    ''' Error provider that word-wraps the message before showing it, so a long error appears as
    ''' several short lines instead of one wide tooltip.
    ''' </summary>
    Public Class MultilineErrorProvider
        Inherits ErrorProvider

        ''' <summary>
        ''' Get or set the characters length for breaking the error message in multiple lines.
        ''' </summary>
        <Category("Appearance"), DefaultValue(80)> _
        Public Property LineLength As Integer = 80

        ''' <summary>
        ''' Set the error string displayed for the specified control. This method should not be called if you're using the member of the Error property of DataGridView.
        ''' </summary>
        ''' <param name="control">The System.Windows.Forms.Control to associate the error with.</param>
        ''' <param name="value">The error string to display. , to clear the error.</param>
        ''' <remarks>This method should not be called if you're using the member of the Error property of DataGridView.</remarks>
        Public Overloads Sub SetError(control As Control, value As String)

            If String.IsNullOrEmpty(value) Then
                MyBase.SetError(control, value)
                Return
            End If

            'split the text in words
            Dim tWords = Split(value, " ")
            Dim tline = ""
            Dim terrortext = ""

            For index As Integer = 0 To tWords.Length - 1
                'if the new words doestn't left the limit, add him to the line
                If (tline & tWords(index) & " ").Length < LineLength Then
                    tline = tline & tWords(index) & " "
                Else
                    'if the new words left the limit, split the string
                    If terrortext <> "" Then
                        terrortext = terrortext & vbLf
                    End If
                    terrortext = terrortext & tline
                    ' A word longer than LineLength is never split; it goes on a line of its own.
                    tline = tWords(index) & " "
                End If
            Next

            'add the last line
            If tline <> "" Then
                ' A line feed goes only between lines, never before the first one.
                If terrortext <> "" Then
                    terrortext = terrortext & vbLf
                End If
                terrortext = terrortext & tline
            End If

            'set the error text
            MyBase.SetError(control, terrortext)
        End Sub
    End Class
End Namespace
