' Sorts ColorValue items by their StringValue through SmartStringComparer, in the direction set by
' Asc. Equality and hashing use Value instead, so a Compare result of zero does not imply that
' Equals is true.
Namespace DalbeTra.Api
Public Class ColorValueComparer
    Inherits Comparer(Of ColorValue)
    Implements IEqualityComparer(Of ColorValue)
    ''' <summary>True=v1,v2,..vN False=vN,vN-1...v1</summary>
    Property Asc As Boolean = True

    ''' <summary>
    ''' A new SmartStringComparer is built on each call, so a change to Asc takes effect on the next
    ''' comparison.
    ''' </summary>
    Public Overrides Function Compare(ByVal x As ColorValue, ByVal y As ColorValue) As Integer
        Dim cp As New SmartStringComparer With {.Asc = Me.Asc}
        Return cp.Compare(x.StringValue, y.StringValue)
    End Function

    Public Overloads Function Equals(ByVal x As ColorValue, ByVal y As ColorValue) As Boolean Implements IEqualityComparer(Of ColorValue).Equals
        ' Two Nothing references count as equal, while one Nothing against a real item does not.
        If x Is Nothing Then
            If y Is Nothing Then
                Return True
            Else
                Return False
            End If
        End If

        If y Is Nothing Then
            Return False
        End If

        Return Object.Equals(x.Value, y.Value)
    End Function

    Public Overloads Function GetHashCode(ByVal obj As ColorValue) As Integer Implements IEqualityComparer(Of ColorValue).GetHashCode
        Return obj.Value.GetHashCode
    End Function
End Class
End Namespace
