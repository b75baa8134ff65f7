Imports System.Drawing
Imports System.Text
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Reflection

Namespace DalbeTra.Api

    ''' <summary>
    ''' Search util for highlighting texts
    ''' </summary>
    Public Module SearchUtils

        ''' <summary>
        ''' Find all index of search text in text
        ''' </summary>
        ''' <param name="Text">Text to search in</param>
        ''' <param name="SearchText">Text to find</param>
        ''' <returns>List of first character indexes of search text in text</returns>
        ''' <remarks></remarks>
        Public Function IndexesOf(Text As String, SearchText As String) As List(Of CharacterRange)

            Dim ind As New List(Of CharacterRange)
            ' IndexOf of an empty string always finds index 0, so without this return the loop
            ' would never end.
            If String.IsNullOrEmpty(SearchText) Then Return ind
            Dim t As Integer = Text.IndexOf(SearchText, StringComparison.InvariantCultureIgnoreCase)

            Do While t <> -1
                ind.Add(New CharacterRange(t, SearchText.Length))
                ' The search resumes after the whole match, so overlaps are not reported. For
                ' example, "aa" in "aaa" gives only the range at 0.
                t = Text.IndexOf(SearchText, t + SearchText.Length, StringComparison.InvariantCultureIgnoreCase)
            Loop

            Return ind

        End Function

        ''' <summary>
        ''' Return true if the string is double quoted
        ''' </summary>
        ''' <param name="Text">Text to check if quoted</param>
        ''' <returns>if quoted</returns>
        ''' <remarks></remarks>
        Public Function IsQuoted(Text As String) As Boolean
            If String.IsNullOrEmpty(Text) Then Return False
            ' A lone quote both starts and ends with a quote. Treating it as quoted would make
            ' Unquoted ask Mid for a length of -1.
            If Text = Chr(34) Then Return False
            If Text.StartsWith(Chr(34)) AndAlso Text.EndsWith(Chr(34)) Then Return True
            Return False
        End Function

        ''' <summary>
        ''' Unquote a string
        ''' </summary>
        ''' <param name="Text">Text to unquote</param>
        ''' <returns>Unquoted string</returns>
        ''' <remarks></remarks>
        Public Function Unquoted(Text As String) As String
            ' Mid is 1-based. For "ab" with its quotes (length 4), it takes 2 characters from
            ' position 2 and returns ab.
            If IsQuoted(Text) Then Return Mid(Text, 2, Text.Length - 2)
            Return Text
        End Function

    End Module

    ''' <summary>
    ''' Object performing text search syntax resolution
    ''' </summary>
    Public Class TextSearch

        ''' <summary>
        ''' Parsed Search terms
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Groups As New List(Of TextSearchGroup)

        ''' <summary>
        ''' Flags if the search is case sensitive or not
        ''' </summary>
        ''' <remarks></remarks>
        Public Property CaseSensitive As Boolean = False

        ''' <summary>
        ''' Return a value indicating this instance contains no search terms
        ''' </summary>
        Public ReadOnly Property IsEmpty As Boolean
            Get
                If Groups.IsNullOrEmpty Then Return True
                ' True when no group has any term. Parse never adds an empty group, but groups
                ' added directly may be empty.
                Return Not Groups.Any(Function(g) Not g.Terms.IsNullOrEmpty)
            End Get
        End Property

        ''' <summary>
        ''' Create a new empty search instance
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Create a new search with the specified expression
        ''' </summary>
        ''' <param name="Expression"></param>
        Public Sub New(Expression As String)
            ' Parse reads Expression.Length, so a Nothing expression throws here.
            Me.Parse(Expression)
        End Sub

        ''' <summary>
        ''' Parse search tags
        ''' </summary>
        ''' <param name="Expression">Expression to parse</param>
        ''' <remarks></remarks>
        Public Sub Parse(Expression As String)

            'init overall
            Groups.Clear()

            ' Spaces split the expression into groups. =, + and - inside a word start a new term
            ' in the same group. For example, wall-door=L1 gives one group: Contains wall, Not
            ' Contains door, Equals L1.
            Dim inQuote As Boolean = False
            Dim tBuilder As New StringBuilder
            Dim curGroup As New TextSearchGroup
            Dim curTerm As New TextSearchTerm With {.Exact = False, .Negate = False}

            'parse expression
            For i = 0 To Expression.Length - 1
                Dim c As Char = Expression(i)
                Select Case c

                    Case " "

                        If inQuote Then
                            '=> do not escape spaces which are inside quoted values
                            tBuilder.Append(c)
                        Else

                            If tBuilder.Length > 0 Then
                                'push term value
                                curTerm.Value = tBuilder.ToString
                                tBuilder.Clear()
                                curGroup.Terms.Add(curTerm)
                            End If

                            If curGroup.Terms.Count > 0 Then
                                Groups.Add(curGroup)
                            End If

                            'start with ano new group
                            curGroup = New TextSearchGroup()
                            ' A modifier left hanging before a space is dropped here. For example,
                            ' "- a" searches a, not "not a".
                            curTerm = New TextSearchTerm With {.Exact = False, .Negate = False}

                        End If


                    ' When no value is pending, = only marks the next term as Exact and keeps any
                    ' Negate already set. So -=x and =-x both give Not Equals x.
                    Case "="

                        If inQuote Then
                            '=> do not escape equals which are inside quoted values
                            tBuilder.Append(c)
                        Else

                            If tBuilder.Length > 0 Then
                                'push term value
                                curTerm.Value = tBuilder.ToString
                                tBuilder.Clear()
                                curGroup.Terms.Add(curTerm)

                                'start with another term set for the same subject
                                curTerm = New TextSearchTerm With {.Negate = False}
                            End If

                            'set current term as equals
                            curTerm.Exact = True
                        End If

                    Case "+"

                        If inQuote Then
                            '=> do not escape plus which are inside quoted values
                            tBuilder.Append(c)
                        Else
                            If tBuilder.Length > 0 Then
                                'push term value
                                curTerm.Value = tBuilder.ToString
                                tBuilder.Clear()
                                curGroup.Terms.Add(curTerm)

                                'start with ano new term for the same subject
                                curTerm = New TextSearchTerm With {.Exact = False}
                            End If
                            ' A + with no pending value clears a pending -, so -+x gives Contains
                            ' x.
                            curTerm.Negate = False
                        End If

                    Case "-"

                        If inQuote Then
                            '=> do not escape minus which are inside quoted values
                            tBuilder.Append(c)
                        Else
                            If tBuilder.Length > 0 Then
                                'push term value
                                curTerm.Value = tBuilder.ToString
                                tBuilder.Clear()
                                curGroup.Terms.Add(curTerm)

                                'start with ano new term for the same subject
                                curTerm = New TextSearchTerm With {.Exact = False}
                            End If
                            curTerm.Negate = True
                        End If

                    Case Chr(34)

                        ' The closing quote pushes the whole quoted text as one term, keeping any
                        ' =, + or - typed before the opening quote. Empty quotes push nothing.
                        If inQuote Then

                            If tBuilder.Length > 0 Then
                                'push term value
                                curTerm.Value = tBuilder.ToString
                                tBuilder.Clear()
                                curGroup.Terms.Add(curTerm)

                                'start with ano new term for the same subject
                                curTerm = New TextSearchTerm With {.Exact = False, .Negate = False}
                            End If

                            'end of the quote
                            inQuote = False

                        Else

                            'check that the quote will not be canceled later in order to permit 
                            '"   " spaces inside double quotes => one term only
                            If Mid(Expression, i + 2).Contains(Chr(34)) Then

                                ' Text just before an opening quote becomes its own term in the
                                ' same group. For example, ab"c d" gives Contains ab and Contains
                                ' "c d".
                                If tBuilder.Length > 0 Then
                                    'push term value
                                    curTerm.Value = tBuilder.ToString
                                    tBuilder.Clear()
                                    curGroup.Terms.Add(curTerm)

                                    'start with ano new term for the same subject
                                    curTerm = New TextSearchTerm With {.Exact = False, .Negate = False}
                                End If

                                'start of the quote
                                inQuote = True
                            Else
                                'just a normal character
                                tBuilder.Append(c)
                            End If

                        End If


                    Case Else
                        'just a normal character
                        tBuilder.Append(c)

                End Select
            Next

            ' Flushes the last value, because the loop only pushes on a separator.
            If tBuilder.Length > 0 Then
                'push term value
                curTerm.Value = tBuilder.ToString
                tBuilder.Clear()
                curGroup.Terms.Add(curTerm)
            End If

            If curGroup.Terms.Count > 0 Then
                Groups.Add(curGroup)
            End If

        End Sub

        ''' <summary>
        ''' Match the specified text against all terms
        ''' </summary>
        ''' <param name="Text">text to match</param>
        ''' <returns>True if text matches all terms</returns>
        ''' <remarks></remarks>
        Public Function Match(Text As String) As Boolean
            Return Match({Text})
        End Function

        ''' <summary>
        ''' Match the specified strings against all terms
        ''' </summary>
        ''' <param name="TextFragments">strings to match</param>
        ''' <returns>True if one of the value matches all terms</returns>
        ''' <remarks></remarks>
        Public Function Match(TextFragments As String()) As Boolean
            ' Groups are ORed: one matching group is enough. With no groups, nothing matches.
            Return Groups.Any(Function(g) g.Match(TextFragments, Me.CaseSensitive))
        End Function

        ''' <summary>
        ''' Gets all searched texts fragments.
        ''' </summary>
        ''' <returns></returns>
        Public Function GetSearchedValues() As String()
            ' Negated terms are left out because they are not searched-for text. Duplicate values
            ' are kept.
            Return Groups.SelectMany(Function(g) g.Terms, Function(g, t) New With {.g = g, .t = t}).Where(Function(a) Not a.t.Negate).Select(Function(a) a.t.Value).ToArray
        End Function

    End Class

    ''' <summary>
    ''' Object representing a text search group. Each group is separated by space and defines a multi criteria search query "AND"ed.
    ''' </summary>
    Public Class TextSearchGroup

        ''' <summary>
        ''' All terms of this group
        ''' </summary>
        Public ReadOnly Property Terms As New List(Of TextSearchTerm)

        ''' <summary>
        ''' Match a text search term with all string fragments
        ''' </summary>
        ''' <param name="TextFragments">Strings to match</param>
        ''' <param name="CaseSensitive">Flags if the match is case sensitive or not</param>
        ''' <returns>True if string fragments respect all search criteria</returns>
        Public Function Match(TextFragments As IEnumerable(Of String), CaseSensitive As Boolean) As Boolean

            ' A group without terms never matches.
            If Me.Terms.Count = 0 Then Return False
            If TextFragments.IsNullOrEmpty Then Return False

            ' Nothing and empty fragments are ignored. If none remain, even a search made only of
            ' negated terms returns False.
            Dim fragments As IEnumerable(Of String) = TextFragments.Where(Function(f) Not String.IsNullOrEmpty(f))
            If fragments.IsNullOrEmpty Then Return False

            ' Both modes compare with the invariant culture, not ordinally.
            Dim cmp As StringComparison = StringComparison.InvariantCultureIgnoreCase
            If CaseSensitive Then cmp = StringComparison.InvariantCulture

            For Each t As TextSearchTerm In Me.Terms

                If t.Negate Then
                    If t.Exact Then
                        ' A negated term fails the group if any single fragment matches it. A
                        ' positive term needs only one fragment, and different terms may be
                        ' satisfied by different fragments.
                        If fragments.Any(Function(f) f.Equals(t.Value, cmp)) Then Return False
                    Else
                        If fragments.Any(Function(f) f.Contains(t.Value, cmp)) Then Return False
                    End If
                Else
                    If t.Exact Then
                        If Not fragments.Any(Function(f) f.Equals(t.Value, cmp)) Then Return False
                    Else
                        If Not fragments.Any(Function(f) f.Contains(t.Value, cmp)) Then Return False
                    End If
                End If

            Next

            'all terms verified
            Return True

        End Function

        ''' <summary>
        ''' Returns a short string representation of this instance.
        ''' </summary>
        ''' <returns>A string containing a short representation of this instance.</returns>
        Public Overrides Function ToString() As String
            If Terms.IsNullOrEmpty Then Return "Empty"
            If Terms.Count = 1 Then
                Return Terms(0).ToString()
            Else
                ' With three terms this gives, for example, "Contains: wall [+2]".
                Return Terms(0).ToString() & String.Format(" [+{0}]", Terms.Count - 1)
            End If
        End Function

    End Class

    ''' <summary>
    ''' Class representing a specific search term
    ''' </summary>
    Public Class TextSearchTerm

        ''' <summary>
        ''' Gets or sets the searched term value
        ''' </summary>
        Public Property Value As String

        ''' <summary>
        ''' Gets or sets a value indicating that the term must match exactly the searched term
        ''' </summary>
        Public Property Exact As Boolean

        ''' <summary>
        ''' Gets or sets a value indicating that the search returns the complementary of the term
        ''' </summary>
        Public Property Negate As Boolean

        ''' <summary>
        ''' Returns a short string representation of this instance.
        ''' </summary>
        ''' <returns>A string containing a short representation of this term.</returns>
        Public Overrides Function ToString() As String
            Return String.Format("{0}{1}: {2}", IIf(Me.Negate, "Not ", ""), IIf(Me.Exact, "Equals", "Contains"), Me.Value)
        End Function

    End Class

End Namespace
