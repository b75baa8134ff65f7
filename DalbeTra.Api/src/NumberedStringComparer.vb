Namespace DalbeTra.Api

    ''' <summary>
    ''' Orders strings with their digit runs compared as numbers: "Level 2" comes before "Level 10".
    ''' </summary>
    Public Class NumberedStringComparer
        Inherits Comparer(Of String)

        Public Property IgnoreCase As Boolean = True

        Public Overrides Function Compare(x As String, y As String) As Integer
            ' Nothing sorts before any string, and two Nothing values are equal.
            If x Is Nothing OrElse y Is Nothing Then Return If(x Is Nothing, If(y Is Nothing, 0, -1), 1)
            Dim cmp As StringComparison = If(IgnoreCase, StringComparison.InvariantCultureIgnoreCase, StringComparison.InvariantCulture)
            Dim i, j As Integer
            While i < x.Length AndAlso j < y.Length
                If Char.IsDigit(x(i)) AndAlso Char.IsDigit(y(j)) Then
                    Dim si As Integer = i, sj As Integer = j
                    While i < x.Length AndAlso Char.IsDigit(x(i)) : i += 1 : End While
                    While j < y.Length AndAlso Char.IsDigit(y(j)) : j += 1 : End While
                    ' Leading zeros are trimmed, so a longer digit run means a larger number. For
                    ' example, "007" against "10" compares "7" (one digit) with "10" (two digits)
                    ' and returns a negative value. Runs of equal length are compared ordinally,
                    ' and "007" ties with "7", so the scan goes on.
                    Dim nx As String = x.Substring(si, i - si).TrimStart("0"c), ny As String = y.Substring(sj, j - sj).TrimStart("0"c)
                    If nx.Length <> ny.Length Then Return nx.Length.CompareTo(ny.Length)
                    Dim r As Integer = String.CompareOrdinal(nx, ny)
                    If r <> 0 Then Return r
                Else
                    ' Non-digit characters are compared one at a time in the invariant culture,
                    ' ignoring case when IgnoreCase is set.
                    Dim r As Integer = String.Compare(x(i).ToString(), y(j).ToString(), cmp)
                    If r <> 0 Then Return r
                    i += 1 : j += 1
                End If
            End While
            ' When one string runs out, the one with characters left sorts after. For example,
            ' "Level 2" comes before "Level 2b" because 0 is less than 1.
            Return (x.Length - i).CompareTo(y.Length - j)
        End Function

    End Class

    ''' <summary>
    ''' Orders strings as numbers when both are numbers, as dates when both are dates, else as
    ''' numbered strings. Asc = False reverses the order.
    ''' </summary>
    Public Class SmartStringComparer
        Inherits Comparer(Of String)

        Public Property Asc As Boolean = True

        Private ReadOnly _Numbered As New NumberedStringComparer

        Public Overrides Function Compare(x As String, y As String) As Integer
            Dim r As Integer
            Dim dx, dy As Double
            Dim tx, ty As Date
            ' Both strings must parse under the current culture. A Nothing string fails TryParse
            ' and so falls through to the numbered comparison.
            If Double.TryParse(x, dx) AndAlso Double.TryParse(y, dy) Then
                r = dx.CompareTo(dy)
            ElseIf Date.TryParse(x, tx) AndAlso Date.TryParse(y, ty) Then
                r = tx.CompareTo(ty)
            Else
                r = _Numbered.Compare(x, y)
            End If
            ' Negating the result reverses every branch at once.
            Return If(Asc, r, -r)
        End Function

    End Class

End Namespace
