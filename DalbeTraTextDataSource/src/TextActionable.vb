Imports DalbeTra.Api

''' <summary>
''' Create and delete actions on a text file view. A new row takes one argument per column of the
''' file; a deletion removes the row the action was loaded from. The view writes the file.
''' </summary>
Public Class TextActionable
    Inherits Actionable

    Private Sub New(parent As TextDataView, name As String, type As ActionableType, description As String)
        MyBase.New(parent, name, True)
        Me.ActionType = type
        Me.Description = description
    End Sub

    Public Overrides Property ActionType As ActionableType
    Public Overrides Property Description As String

    ''' <summary> Gets the action that adds a row, with an optional argument per column of the file. </summary>
    Public Shared Function GetCreateAction(parent As TextDataView) As TextActionable
        Dim act As New TextActionable(parent, "New Record", ActionableType.Create, "Add a row to the file")
        For Each column In FileColumns(parent)
            act.Arguments.Add(New ActionArgument(column.ColumnName, column.DataType, ActionArgumentEditMode.Optional, ActionArgumentDefaultMode.Null, Nothing, Nothing))
        Next
        Return act
    End Function

    ''' <summary> Gets the action that deletes the row it is loaded from. </summary>
    Public Shared Function GetDeleteAction(parent As TextDataView) As TextActionable
        Return New TextActionable(parent, "Delete Record", ActionableType.Delete, "Delete the selected row")
    End Function

    ''' <summary> The columns written to the file, in their order: calculated columns are not stored. </summary>
    Private Shared Function FileColumns(view As TextDataView) As IEnumerable(Of DataColumn)
        Return view.BaseColumns.Where(Function(c) Not view.IsCalculatedColumn(c.ColumnName))
    End Function

    Protected Overrides Sub OnExecuteAction()
        Dim view As TextDataView = DirectCast(Parent, TextDataView)
        Select Case ActionType
            Case ActionableType.Create
                ' Arguments left blank give empty cells.
                view.AddRow(FileColumns(view).Select(Function(c) If(Argument(c.ColumnName)?.Value, DBNull.Value)).ToArray)
            Case ActionableType.Delete
                If _LoadedRow Is Nothing Then Throw New ArgumentException("The delete action was not loaded with a row of the view.")
                view.DeleteRow(_LoadedRow)
        End Select
    End Sub

    Public Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_TXTAC_ROOT
        End Get
    End Property
    Public Const XML_TXTAC_ROOT As String = "TextActionable"

End Class
