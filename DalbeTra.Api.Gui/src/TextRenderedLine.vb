' Simulates word wrapping so that each line TextRenderer would draw in a rectangle can be located.
' FromFormattedText splits the text into alternating word and space tokens and adds them one at a
' time to the current line. When a token would make the measured block taller than one line, the
' current line is emitted as an immutable TextRenderedLine. Each line records its start index in
' the source string, its pixel top and its unused width. Two shared helpers return font-size-based
' pixel corrections.
Imports System.Drawing
Imports System.Windows.Forms

Namespace DalbeTra.Api.Gui
    Public Class TextRenderedLine

        Public Sub New(Text As String, startIndex As Integer, top As Integer, height As Double, hBlank As Double)
            _Text = Text
            _StartIndex = startIndex
            ' Inclusive end, so an empty Text gives EndIndex = StartIndex - 1.
            _EndIndex = startIndex + Text.Length - 1
            _Top = top
            _Height = height
            _HBlank = hBlank
        End Sub

        Public ReadOnly Property Text As String
        Public ReadOnly Property StartIndex As Integer
        Public ReadOnly Property EndIndex As Integer
        Public ReadOnly Property Top As Integer
        Public ReadOnly Property Height As Double
        Public ReadOnly Property HBlank As Double

        Public Overrides Function ToString() As String
            ' For example, "[@20:5 to 9] 'hello'".
            Return String.Format("[@{0}:{1} to {2}] '{3}'", Top, StartIndex, EndIndex, Text)
        End Function

        Public Shared Function FromFormattedText(Text As String, bounds As Rectangle, font As Font, g As Graphics, flags As TextFormatFlags) As TextRenderedLine()
            Dim w0 = Text.Split(" ")
            Dim words As New List(Of String)
            For i = 0 To w0.Count - 1
                words.Add(w0(i))
                ' Re-inserting a single space between the pieces means the tokens rebuild the text
                ' exactly, so the summed lengths in geo_start stay valid indices into it.
                If i <> w0.Count - 1 Then words.Add(" ")
            Next

            Dim rendered As New List(Of TextRenderedLine)

            ' The height of one line, used both as the wrap test unit and as the line pitch for
            ' Top.
            Dim h = TextRenderer.MeasureText(g, "H", font, bounds.Size, flags).Height

            Dim toCalc = ""
            Dim geo_start = 0
            Dim fitSize As Size
            For Each word In words
                Dim my = toCalc & word
                Dim s As Size = TextRenderer.MeasureText(g, my, font, bounds.Size, flags)
                ' Integer division: a height of at least 2*h means the candidate wrapped, so the
                ' previous text is closed as a line. HBlank is the width left over from its last
                ' fitting measurement. For example, with h = 15 and "ab cd" measuring 30, the line
                ' "ab " is emitted at Top 0 with StartIndex 0 and EndIndex 2.
                If s.Height \ h > 1 Then
                    rendered.Add(New TextRenderedLine(toCalc, geo_start, rendered.Count * h, h, bounds.Width - fitSize.Width))
                    geo_start += toCalc.Length
                    toCalc = word
                    fitSize = TextRenderer.MeasureText(g, word, font, bounds.Size, flags)
                Else
                    fitSize = s
                    toCalc += word
                End If
            Next

            ' Emits the last, unwrapped line.
            If Not String.IsNullOrEmpty(toCalc) Then rendered.Add(New TextRenderedLine(toCalc, geo_start, rendered.Count * h, h, bounds.Width - fitSize.Width))

            Return rendered.ToArray
        End Function

        Public Shared Function GetLengthOffset(font As Font) As Double
            ' Linear in point size; for a 10 pt font, 0.6924 * 10 + 0.3271 = 7.2511.
            Return 0.6924 * font.Size + 0.3271
        End Function

        ''' <summary>
        ''' Return the number of pixels the text would be cut by due to AutoEllipsis from TextRenderer version of the
        ''' given font size.
        ''' Compute : Graphics.Measure(text) - TextRenderer.Measure(Text + "...") = 0.36 * fontSize + 3.954
        ''' Indeed: Graphics.Measure(string) also takes into account "over-hangs", the pixels the first and last glyphs stick out before and after their positions.
        ''' </summary>
        Public Shared Function GetExtraLengthTruncate(font As Font) As Double
            ' For a 10 pt font, 0.36 * 10 + 3.954 = 7.554 pixels.
            Return 0.36 * font.Size + 3.954
        End Function
    End Class
End Namespace
