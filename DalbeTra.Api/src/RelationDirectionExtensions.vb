' Converts relation directions to and from their arrow symbols.
Namespace DalbeTra.Api

Public Module RelationDirectionExtensions

	''' <summary>
	''' Lists each direction with its arrow, in Both, LeftToRight, RightToLeft order, using the same
	''' strings as Symbol.
	''' </summary>
	Public Function RelationDirectionSymbols() As List(Of KeyValuePair(Of RelationDirection, String))
		Return New List(Of KeyValuePair(Of RelationDirection, String)) _
					({New KeyValuePair(Of RelationDirection, String)(RelationDirection.Both, "<-->"),
					  New KeyValuePair(Of RelationDirection, String)(RelationDirection.LeftToRight, "-->"),
					  New KeyValuePair(Of RelationDirection, String)(RelationDirection.RightToLeft, "<--")
					 })
	End Function

	<Runtime.CompilerServices.Extension>
	Public Function Symbol(Direction As RelationDirection) As String
		Select Case Direction
			Case RelationDirection.Both : Return "<-->"
			Case RelationDirection.LeftToRight : Return "-->"
			Case RelationDirection.RightToLeft : Return "<--"
			' Values outside the three named directions give Nothing rather than an error.
			Case Else : Return Nothing
		End Select
	End Function
	<Runtime.CompilerServices.Extension>
	Public Function ToRelationDirection(Symbol As String) As RelationDirection
		Select Case Symbol
			Case "-->" : Return RelationDirection.LeftToRight
			Case "<--" : Return RelationDirection.RightToLeft
			Case "<-->" : Return RelationDirection.Both
			' Matching is exact, so " -->" with a leading space throws. For the three members this
			' undoes Symbol, e.g. "-->" gives back LeftToRight.
			Case Else : Throw New ArgumentException(String.Format("Symbol '{0}' is not a valid {1} representation.", Symbol, NameOf(RelationDirection)))
		End Select
	End Function
End Module

End Namespace
