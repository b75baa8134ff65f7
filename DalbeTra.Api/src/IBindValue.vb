Imports DalbeTra.Api

Namespace DalbeTra.Api

    ''' <summary>
    ''' Interface for Form value
    ''' </summary>
    Public Interface IBindValue

#Region " Properties "

        ''' <summary>
        ''' Get/Set fields and controls value 
        ''' </summary>
        Property Value() As Object

        ReadOnly Property BaseValue() As Object

#End Region

#Region " Methods "

        ''' <summary>
        ''' List of allowed values
        ''' </summary>
        Function GetAllowedValues(ByVal Cached As Boolean) As List(Of FieldAllowedValue)

        Function AllowNull() As Boolean

#End Region

    End Interface

    Public Module IBindValueExtensions

        ''' <summary>
        ''' Validation function
        ''' </summary>
        ''' <remarks>valeurs autorisées</remarks>
        Function IsAllowedValue(ByVal bValue As IBindValue, ByVal value As Object) As Boolean

            Dim allowedValues As List(Of FieldAllowedValue)
            allowedValues = bValue.GetAllowedValues(True)

            'no restriction assigned
            If allowedValues Is Nothing OrElse allowedValues.Count = 0 Then
                Return True
            End If

            ' An empty or missing list already returned True, so DBNull passes there whatever
            ' AllowNull says.
            If IsDBNull(value) Then
                Return bValue.AllowNull
            End If

            ' Object.Equals also compares types: a boxed Integer 1 does not match a Long 1. A
            ' Nothing value matches only an allowed value of Nothing.
            Return allowedValues.Any(Function(v) Object.Equals(v.Value, value))

        End Function

    End Module

End Namespace
