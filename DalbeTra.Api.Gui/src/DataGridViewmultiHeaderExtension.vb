' Stores an alternate header string in a column's Tag and reads it back, using HeaderText when Tag
' is null or empty, so GetHeaders can split that text into separate parts.
Imports System.Windows.Forms

Namespace DalbeTra.Api.Gui
Public Module DataGridViewmultiHeaderExtension

    Public Function GetHeaderTextAlias(c As DataGridViewColumn) As String
        If String.IsNullOrEmpty(c.Tag) Then Return c.HeaderText
        Return c.Tag.ToString()
    End Function

    Public Sub SetHeaderTextAlias(c As DataGridViewColumn, [Alias] As String)
        c.Tag = [Alias]
    End Sub

    Public Function GetHeaders(c As DataGridViewColumn, separator As String) As String()

        ' Empty segments are kept, so with separator "|" the text "A||B" yields three parts: "A",
        ' "", "B".
        Return GetHeaderTextAlias(c).Split(New String() {separator}, StringSplitOptions.None)
    End Function

End Module
End Namespace
