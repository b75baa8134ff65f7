' Maps each comparison kind to the operator text used in filter expressions, with Contain and
' NotContain becoming Like and Not Like for wildcard patterns; any other value throws an
' ArgumentException.
Namespace DalbeTra.Api
Public Module FilterExtensions

	Public Function [Operator](type As CustomRowFilterComparator) As String
		Select Case type
			Case CustomRowFilterComparator.Equal
				Return "="
			Case CustomRowFilterComparator.NotEqual
				Return "<>"
			Case CustomRowFilterComparator.GreaterThan
				Return ">"
			Case CustomRowFilterComparator.GreaterThanOrEqual
				Return ">="
			Case CustomRowFilterComparator.LessThan
				Return "<"
			Case CustomRowFilterComparator.LessThanOrEqual
				Return "<="
			Case CustomRowFilterComparator.Contain
				Return "Like"
			Case CustomRowFilterComparator.NotContain
				Return "Not Like"
			Case Else
				Throw New ArgumentException(String.Format("Type '{0}' not recognised.", type.ToString))
		End Select
	End Function

End Module
End Namespace
