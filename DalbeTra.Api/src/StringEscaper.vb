Imports System.Runtime.CompilerServices

Namespace DalbeTra.Api
''' <summary>
''' Collection of methodes to manage escaping of text.
''' </summary>
Public Class StringEscaper

#Region "Properties"

    ''' <summary>
    ''' List of key-value pairs to escape from a string.
    ''' </summary>
    Public ReadOnly Property EscapedSequences As New Dictionary(Of String, String)

#End Region

#Region "Methods"

    ''' <summary>
    ''' Initiate a new instance of <see cref="StringEscaper"/>.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Initiate a new instance of <see cref="StringEscaper"/>.
    ''' </summary>
    Public Sub New(Sequences As IEnumerable(Of KeyValuePair(Of String, String)))
        If Sequences Is Nothing Then
            Exit Sub
        End If
        For Each pair In Sequences
            EscapedSequences.Add(pair.Key, pair.Value)
        Next
    End Sub

    ''' <summary>
    ''' Escape a string from escaped sequences.
    ''' </summary>
    ''' <param name="Text">The text to escape.</param>
    ''' <returns>The escaped text.</returns>
    Public Function Escape(Text As String) As String
        If EscapedSequences.IsNullOrEmpty OrElse Text.IsNullOrEmpty Then
            Return Text
        End If

        For Each pair In EscapedSequences
            Text = Text.Replace(pair.Key, pair.Value)
        Next

        Return Text
    End Function

    ''' <summary>
    ''' Escape a string from escaped sequences.
    ''' </summary>
    ''' <param name="Text">The text to escape.</param>
    ''' <param name="Sequences">The <see cref="KeyValuePair(Of String, String)"/> to escape.</param>
    ''' <returns>The escaped text.</returns>
    Public Shared Function Escape(Text As String, Sequences As IEnumerable(Of KeyValuePair(Of String, String))) As String
        If Sequences.IsNullOrEmpty OrElse Text.IsNullOrEmpty Then
            Return Text
        End If
        Return New StringEscaper(Sequences).Escape(Text)
    End Function

#End Region


End Class

End Namespace
