Imports System.Text

Namespace DalbeTra.Api

    ''' <summary>
    ''' Conversions shared by the views, layouts and project files.
    ''' </summary>
    Public Module ConvertUtils

        Public Const NULL_TEXT As String = "(Null)"
        Public Const BLANK_TEXT As String = "(Blank)"

        ''' <summary>
        ''' Reads an enum member from its name, ignoring case and surrounding spaces. Flags may be
        ''' listed with commas. A name or number that is not a member throws ArgumentException.
        ''' </summary>
        Public Function EnumFromString(Of T As Structure)(value As String) As T
            Dim result As T
            Dim text As String = If(value, "").Trim()
            If text <> "" AndAlso [Enum].TryParse(Of T)(text, True, result) Then
                ' TryParse also takes any number, so a number must be a declared value.
                If Not (Char.IsDigit(text(0)) OrElse text(0) = "-"c) OrElse [Enum].IsDefined(GetType(T), result) Then Return result
            End If
            Throw New ArgumentException(String.Format("'{0}' is not a valid {1}; expected one of: {2}.",
                                                      value, GetType(T).Name, String.Join(", ", [Enum].GetNames(GetType(T)))))
        End Function

        ''' <summary>
        ''' Text of a cell value as shown to users: DBNull gives "(Null)", Nothing or an empty
        ''' string gives "(Blank)", and so does a string of spaces when spacesAsBlank is set.
        ''' </summary>
        Public Function ToStringNullBlank(value As Object, Optional spacesAsBlank As Boolean = False) As String
            If IsDBNull(value) Then Return NULL_TEXT
            Dim text As String = If(value Is Nothing, "", value.ToString())
            If text = "" OrElse (spacesAsBlank AndAlso text.Trim() = "") Then Return BLANK_TEXT
            Return text
        End Function

        ''' <summary>
        ''' True for Nothing and DBNull.
        ''' </summary>
        Public Function IsNullOrDBNull(value As Object) As Boolean
            Return value Is Nothing OrElse IsDBNull(value)
        End Function

        ''' <summary>
        ''' The value converted to T, or defaultValue when it is Nothing, DBNull or not convertible.
        ''' </summary>
        Public Function ValueOrDefault(Of T)(value As Object, defaultValue As T) As T
            If value Is Nothing OrElse IsDBNull(value) Then Return defaultValue
            If TypeOf value Is T Then Return DirectCast(value, T)
            Try
                Return DirectCast(Convert.ChangeType(value, GetType(T), Globalization.CultureInfo.CurrentCulture), T)
            Catch ex As Exception When TypeOf ex Is InvalidCastException OrElse TypeOf ex Is FormatException OrElse TypeOf ex Is OverflowException
                Return defaultValue
            End Try
        End Function

        ''' <summary>
        ''' A date in UTC. An unspecified date is taken as local time when assumeLocal is set, else
        ''' as already in UTC.
        ''' </summary>
        Public Function ToUtc(value As Date, assumeLocal As Boolean) As Date
            Select Case value.Kind
                Case DateTimeKind.Utc : Return value
                Case DateTimeKind.Local : Return value.ToUniversalTime()
                Case Else
                    If assumeLocal Then Return DateTime.SpecifyKind(value, DateTimeKind.Local).ToUniversalTime()
                    Return DateTime.SpecifyKind(value, DateTimeKind.Utc)
            End Select
        End Function

#Region "Encodings"

        ''' <summary>
        ''' Display names of the encodings of this machine, sorted.
        ''' </summary>
        Public Function EncodingNames() As String()
            Return Encoding.GetEncodings().Select(Function(e) e.GetEncoding().EncodingName).Distinct().OrderBy(Function(n) n).ToArray()
        End Function

        Private Function FindEncoding(name As String) As Encoding
            Dim info = Encoding.GetEncodings().FirstOrDefault(Function(e) String.Equals(e.GetEncoding().EncodingName, name, StringComparison.OrdinalIgnoreCase) OrElse
                                                                         String.Equals(e.Name, name, StringComparison.OrdinalIgnoreCase))
            If info Is Nothing Then Throw New ArgumentException(String.Format("Encoding '{0}' is not available.", name))
            Return info.GetEncoding()
        End Function

        ''' <summary>
        ''' True for the Unicode encodings, which can start with a byte order mark.
        ''' </summary>
        Public Function EncodingSupportsBOM(name As String) As Boolean
            Return FindEncoding(name).GetPreamble().Length > 0
        End Function

        ''' <summary>
        ''' The named encoding, writing a byte order mark only when includeBOM is set.
        ''' </summary>
        Public Function GetEncoding(name As String, includeBOM As Boolean) As Encoding
            Dim enc As Encoding = FindEncoding(name)
            Select Case enc.CodePage
                Case 65001 : Return New UTF8Encoding(includeBOM)
                Case 1200 : Return New UnicodeEncoding(False, includeBOM)
                Case 1201 : Return New UnicodeEncoding(True, includeBOM)
                Case 12000 : Return New UTF32Encoding(False, includeBOM)
                Case 12001 : Return New UTF32Encoding(True, includeBOM)
                Case Else : Return enc
            End Select
        End Function

#End Region

    End Module

End Namespace
