''' <summary>
''' Event data carrying a parent object's definition type, name, column names and display name; the
''' constructor writes each value once into the backing fields of its read-only auto-properties.
''' </summary>
Public Class UseObjectEventArgs
	Inherits EventArgs

	Public Sub New(ByVal ParentType As SqlObjectDefinitionType, ByVal ParentName As String, ByVal ColumnsNames As String(), ByVal DisplayName As String)
		_ParentType = ParentType
		_ParentName = ParentName
		_ColumnsNames = ColumnsNames
		_DisplayName = DisplayName
	End Sub

	Public ReadOnly Property ParentType As SqlObjectDefinitionType
	Public ReadOnly Property ParentName As String
	Public ReadOnly Property ColumnsNames As String()
	Public ReadOnly Property DisplayName As String
End Class
