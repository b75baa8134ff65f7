' ColumnValuesFilter keeps the list of cell values picked for a column and whether those values
' are kept or excluded. CustomRowFilterType lists the comparisons that ColumnCustomFilter turns
' into operators.
Namespace DalbeTra.Api.Gui
Public Class ColumnValuesFilter
    Public ReadOnly Property Values As String()
        Get
            Return _Values
        End Get
    End Property
    Private _Values As String()

    Public ReadOnly Property HasValues As Boolean
        Get
            ' A filter with a Nothing or zero-length array reports no values.
            Return (Not _Values Is Nothing AndAlso _Values.Count > 0)
        End Get
    End Property

    Public ReadOnly Property Include As Boolean
        Get
            Return _Include
        End Get
    End Property
    Private _Include As Boolean

    Public Sub SetValues(FilterValues As String(), Included As Boolean)
        _Values = FilterValues
        _Include = Included
    End Sub

End Class

Public Enum CustomRowFilterType
    Equals
    NotEquals
    Contains
    GreaterThan
    GreaterThanOrEqualTo
    LessThan
    LessThanOrEqualTo
End Enum
End Namespace
