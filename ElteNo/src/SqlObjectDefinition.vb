''' <summary>
''' One column of a table or view, or one parameter of a stored procedure, of the source's database; or the object
''' itself when ColumnName is empty. The SQL editor, the objects browser and the action assistants list these, as
''' SqlDataSource.GetDatabaseObjectsDefinitions reads them from the server.
''' </summary>
Public Class SqlObjectDefinition

    Public Sub New(Schema As String, ParentName As String, ParentType As SqlObjectDefinitionType, ColumnName As String,
                   Nullable As Boolean, IsIdentity As Boolean, ParentKeyNames As String())
        _Schema = Schema
        _ParentName = ParentName
        _ParentType = ParentType
        _ColumnName = If(ColumnName, "")
        _Nullable = Nullable
        _IsIdentity = IsIdentity
        _ParentKeyNames = ParentKeyNames
    End Sub

    Public ReadOnly Property Schema As String
    Public ReadOnly Property ParentName As String
    Public ReadOnly Property ParentType As SqlObjectDefinitionType
    ''' <summary>The column or parameter name; empty for the object itself.</summary>
    Public ReadOnly Property ColumnName As String
    Public ReadOnly Property Nullable As Boolean
    Public ReadOnly Property IsIdentity As Boolean

    Private ReadOnly _ParentKeyNames As String()

    Public ReadOnly Property IsColumn As Boolean
        Get
            Return ColumnName <> ""
        End Get
    End Property

    ''' <summary>Schema and object name, e.g. dbo.Orders.</summary>
    Public ReadOnly Property ParentFullName As String
        Get
            Return Schema & "." & ParentName
        End Get
    End Property

    ''' <summary>Schema and object name in brackets, e.g. [dbo].[Orders], as written in T-SQL.</summary>
    Public ReadOnly Property ParentFullNameSafe As String
        Get
            Return "[" & Schema & "].[" & ParentName & "]"
        End Get
    End Property

    ''' <summary>The columns of the parent's primary key, empty when it has none.</summary>
    Public Function GetParentKeyNames() As String()
        Return _ParentKeyNames
    End Function

    ''' <summary>The definition of the table, view or procedure that holds this column.</summary>
    Public Function ParentObject() As SqlObjectDefinition
        Return New SqlObjectDefinition(Schema, ParentName, ParentType, "", False, False, _ParentKeyNames)
    End Function

    ''' <summary>
    ''' The name to write in a query. A column is prefixed with its object's name (and that with its schema) when
    ''' asked; an object is prefixed with its schema when asked. Brackets quote each part: [dbo].[Orders].[Id].
    ''' </summary>
    Public Function GetFullName(WithSchema As Boolean, WithParentName As Boolean, Brackets As Boolean) As String
        Dim parts As New List(Of String)
        If WithSchema AndAlso (WithParentName OrElse Not IsColumn) Then parts.Add(Schema)
        If WithParentName OrElse Not IsColumn Then parts.Add(ParentName)
        If IsColumn Then parts.Add(ColumnName)
        If Brackets Then Return String.Join(".", parts.Select(Function(p) "[" & p & "]"))
        Return String.Join(".", parts)
    End Function

    Public Overrides Function ToString() As String
        Return GetFullName(True, True, False)
    End Function
End Class
