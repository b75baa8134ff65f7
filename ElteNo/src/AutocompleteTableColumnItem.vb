Imports FastColoredTextBoxNS

''' <summary>
''' A suggestion of the SQL editor written "Table.Column": it is offered once the table's name and its dot are typed,
''' so the plain list of names is not doubled by every column of every table.
''' </summary>
Public Class AutocompleteTableColumnItem
    Inherits AutocompleteItem

    Public Sub New(Text As String)
        MyBase.New(Text)
    End Sub

    Public Overrides Function Compare(fragmentText As String) As Boolean
        Return fragmentText.Contains(".") AndAlso MyBase.Compare(fragmentText)
    End Function
End Class
