' Describes a field-delimiter character with a display name, drawn from a fixed set of six, and
' looks up entries of that set by name or by character. Two delimiters compare equal when their
' characters match, whatever their names.
Namespace DalbeTra.Api
    Public Class FieldsDelimiter
        Private _Name As String
        Private _Char As Char = ","c

        Public Sub New(DelimiterName As String, Character As Char)
            _Name = DelimiterName
            _Char = Character
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _Name
            End Get
        End Property

        Public ReadOnly Property [Char] As Char
            Get
                Return _Char
            End Get
        End Property

        Public Shared Operator =(del1 As FieldsDelimiter, del2 As FieldsDelimiter)
            ' Compares only characters, so a differently named delimiter using ',' equals Comma;
            ' both operands must be non-Nothing because each one's Char is read.
            Return del1.Char = del2.Char
        End Operator

        Public Shared Operator <>(del1 As FieldsDelimiter, del2 As FieldsDelimiter)
            Return Not (del1 = del2)
        End Operator

        Public Overrides Function Equals(obj As Object) As Boolean
            If obj Is Nothing Then Return False
            If Not TypeOf (obj) Is FieldsDelimiter Then Return False
            Return Me = DirectCast(obj, FieldsDelimiter)
        End Function

        Public Shared Function PossibleDelimiters() As FieldsDelimiter()
            ' Builds a new array of new instances on every call.
            Return {New FieldsDelimiter("Comma", ","c),
                    New FieldsDelimiter("Semicolon", ";"c),
                    New FieldsDelimiter("Tab", vbTab),
                    New FieldsDelimiter("Space", " "c),
                    New FieldsDelimiter("Period", "."c),
                    New FieldsDelimiter("Dash", "-"c)}
        End Function

        Public Shared Function DelimiterByName(DelimiterName As String) As FieldsDelimiter
            ' Returns Nothing when no entry has that exact name, e.g. "Pipe".
            Return (From fd In PossibleDelimiters()
                    Where fd.Name = DelimiterName).Select(Function(fd) fd).FirstOrDefault
        End Function

        Public Shared Function DelimiterByChar(DelimiterChar As String) As FieldsDelimiter
            ' The String argument is compared with each Char, so ";" returns the Semicolon entry
            ' and a character outside the list gives Nothing.
            Return (From fd In PossibleDelimiters()
                    Where fd.Char = DelimiterChar).Select(Function(fd) fd).FirstOrDefault
        End Function
    End Class
End Namespace
