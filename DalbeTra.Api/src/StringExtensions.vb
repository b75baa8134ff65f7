Imports System.Runtime.CompilerServices
Imports System.Text

Namespace DalbeTra.Api

    ''' <summary>
    ''' String helpers: escaping for DataView row filters and JSON, and qualified lists.
    ''' </summary>
    Public Module StringExtensions

        ''' <summary>
        ''' A column name for a row filter, in brackets, e.g. "Cost [€]" gives "[Cost [€\]]".
        ''' </summary>
        <Extension>
        Public Function EscapeFilterColumn(columnName As String) As String
            Return "[" & If(columnName, "").Replace("\", "\\").Replace("]", "\]") & "]"
        End Function

        ''' <summary>
        ''' A value for a quoted row filter literal: single quotes are doubled.
        ''' </summary>
        <Extension>
        Public Function EscapeFilterValue(value As String) As String
            Return If(value, "").Replace("'", "''")
        End Function

        ''' <summary>
        ''' A value for the inside of a JSON string literal.
        ''' </summary>
        <Extension>
        Public Function EscapeJsonValue(value As String) As String
            If value Is Nothing Then Return Nothing
            Dim quoted As String = Newtonsoft.Json.JsonConvert.ToString(value)
            Return quoted.Substring(1, quoted.Length - 2)
        End Function

        ''' <summary>
        ''' True when value occurs in text under the given comparison.
        ''' </summary>
        <Extension>
        Public Function Contains(text As String, value As String, comparison As StringComparison) As Boolean
            Return text.IndexOf(value, comparison) >= 0
        End Function

        ''' <summary>
        ''' Replaces the characters from startIndex to endIndex (both included) with newText.
        ''' </summary>
        <Extension>
        Public Function Substitute(text As String, startIndex As Integer, endIndex As Integer, newText As String) As String
            Return text.Substring(0, startIndex) & newText & text.Substring(endIndex + 1)
        End Function

        ''' <summary>
        ''' Joins the values with the separator. A value holding the separator or the qualifier is
        ''' enclosed in qualifiers, with its qualifiers doubled: {"a", "b,c"} gives a,"b,c".
        ''' </summary>
        <Extension>
        Public Function JoinQualify(Of T)(values As IEnumerable(Of T), separator As Char, qualifier As Char) As String
            Return String.Join(separator, values.Select(
                Function(v)
                    Dim s As String = If(v Is Nothing, "", v.ToString())
                    If s.IndexOf(separator) < 0 AndAlso s.IndexOf(qualifier) < 0 Then Return s
                    Return qualifier & s.Replace(qualifier, New String(qualifier, 2)) & qualifier
                End Function))
        End Function

        ''' <summary>
        ''' The words of text, of at least minLength characters, that other holds too (any case),
        ''' in text's order: "Start Date" and "End Date" give {"Date"}.
        ''' </summary>
        <Extension>
        Public Function CommonWords(text As String, other As String, minLength As Integer) As String()
            Dim separators As Char() = {" "c, "_"c, "-"c, "."c, ControlChars.Cr, ControlChars.Lf, ControlChars.Tab}
            Dim otherWords As New HashSet(Of String)(If(other, "").Split(separators, StringSplitOptions.RemoveEmptyEntries), StringComparer.OrdinalIgnoreCase)
            Return If(text, "").Split(separators, StringSplitOptions.RemoveEmptyEntries).
                Where(Function(w) w.Length >= minLength AndAlso otherWords.Contains(w)).
                Distinct(StringComparer.OrdinalIgnoreCase).ToArray()
        End Function

        ''' <summary>
        ''' Reverse of JoinQualify.
        ''' </summary>
        <Extension>
        Public Function SplitQualified(text As String, separator As Char, qualifier As Char) As List(Of String)
            Dim result As New List(Of String)
            If text Is Nothing Then Return result
            Dim current As New StringBuilder
            Dim quoted As Boolean = False
            Dim i As Integer = 0
            While i < text.Length
                Dim c As Char = text(i)
                If quoted Then
                    If c = qualifier Then
                        If i + 1 < text.Length AndAlso text(i + 1) = qualifier Then
                            current.Append(c)
                            i += 1
                        Else
                            quoted = False
                        End If
                    Else
                        current.Append(c)
                    End If
                ElseIf c = qualifier Then
                    quoted = True
                ElseIf c = separator Then
                    result.Add(current.ToString())
                    current.Clear()
                Else
                    current.Append(c)
                End If
                i += 1
            End While
            result.Add(current.ToString())
            Return result
        End Function

    End Module

End Namespace
