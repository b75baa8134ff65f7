Imports System.Runtime.CompilerServices
Imports System.Text.RegularExpressions
Imports Microsoft.Data.SqlClient

''' <summary>
''' Helpers of the SQL Server source: parameter types, literal escaping, opening connections, names of parameters.
''' </summary>
Public Module SqlExtensions

    Private ReadOnly DbTypes As New Dictionary(Of Type, SqlDbType) From {
        {GetType(String), SqlDbType.NVarChar}, {GetType(Boolean), SqlDbType.Bit}, {GetType(Byte), SqlDbType.TinyInt},
        {GetType(Short), SqlDbType.SmallInt}, {GetType(Integer), SqlDbType.Int}, {GetType(Long), SqlDbType.BigInt},
        {GetType(Decimal), SqlDbType.Decimal}, {GetType(Single), SqlDbType.Real}, {GetType(Double), SqlDbType.Float},
        {GetType(Date), SqlDbType.DateTime}, {GetType(DateTimeOffset), SqlDbType.DateTimeOffset}, {GetType(TimeSpan), SqlDbType.Time},
        {GetType(Guid), SqlDbType.UniqueIdentifier}, {GetType(Byte()), SqlDbType.VarBinary}}

    ''' <summary>The SQL type of a parameter holding values of this .NET type; Variant for any other.</summary>
    <Extension>
    Public Function ToDbType(type As Type) As SqlDbType
        Dim result As SqlDbType
        If type IsNot Nothing AndAlso DbTypes.TryGetValue(type, result) Then Return result
        Return SqlDbType.Variant
    End Function

    ''' <summary>The text to write between single quotes in T-SQL: each quote doubled, e.g. O'Brien gives O''Brien.</summary>
    <Extension>
    Public Function ToSafeSQLValue(value As String) As String
        Return value?.Replace("'", "''")
    End Function

    ''' <summary>Opens the connection unless it is open; a failure tells which server and database it tried.</summary>
    <Extension>
    Public Sub OpenVerbose(connection As SqlConnection)
        If connection.State = ConnectionState.Open Then Return
        Try
            connection.Open()
        Catch ex As Exception
            Throw New Exception(String.Format("The connection to database '{0}' on server '{1}' failed: {2}", connection.Database, connection.DataSource, ex.Message), ex)
        End Try
    End Sub

    ''' <summary>The text with each character that is no letter nor digit replaced, e.g. "Order Date" gives "OrderDate".</summary>
    <Extension>
    Public Function ToAlphanumeric(text As String, replacement As String) As String
        Return Regex.Replace(text, "[^\p{L}\p{N}]", replacement)
    End Function

    ''' <summary>True when the text holds the value.</summary>
    <Extension>
    Public Function Search(text As String, value As String, comparison As StringComparison) As Boolean
        Return text.IndexOf(value, comparison) >= 0
    End Function
End Module
