' Contract that supplies an EditingContext filter, raises ContextChanged, and reports per field
' name whether values are restricted and which are allowed.
Imports System.Collections.Generic

Namespace DalbeTra.Api
Public Interface IValuesEditingContext
    Function GetContextFilter() As EditingContext
    Event ContextChanged(ByVal sender As Object, ByVal e As EditingContextChangedEventArgs)
    Function GetAllowedValues(ByVal FieldName As String) As List(Of FieldAllowedValue)
    Function HasValueRestrictions(ByVal FieldName As String) As Boolean
End Interface
End Namespace
