''' <summary>
''' Holds an ordered list of model item collections and builds one merged AllItems collection from
''' them only when it is read. Add, Remove and Clear each discard the merged result, so the next
''' read rebuilds it. Item reads straight from the list by position, which is how ModelItemCache
''' entries resolve their items.
''' </summary>
Public Class ModelItemCollectionsCache

    Private _AllItems As New Autodesk.Navisworks.Api.ModelItemCollection

    Private _Collections As New List(Of Autodesk.Navisworks.Api.ModelItemCollection)

    ''' <summary>
    ''' True while _AllItems matches the current list of collections.
    ''' </summary>
    Private _Computed As Boolean = False

    Public ReadOnly Property AllItems As Autodesk.Navisworks.Api.ModelItemCollection
        Get
            If Not _Computed Then
                For Each Collection As Autodesk.Navisworks.Api.ModelItemCollection In _Collections
                    ' An empty collection leaves the count at zero. With collections of 0, 3 and 2
                    ' items, the first two calls use CopyFrom (giving 0, then 3 items) and the
                    ' third uses AddRange (giving 5).
                    If _AllItems.Count = 0 Then
                        _AllItems.CopyFrom(Collection)
                    Else
                        _AllItems.AddRange(Collection)
                    End If
                Next

                _Computed = True
            End If

            Return _AllItems
        End Get
    End Property

    Public Sub Add(ByVal Collection As Autodesk.Navisworks.Api.ModelItemCollection)
        _Collections.Add(Collection)
        ClearComputation()
    End Sub

    Public Sub Remove(ByVal Collection As Autodesk.Navisworks.Api.ModelItemCollection)
        _Collections.Remove(Collection)
        ClearComputation()
    End Sub

    Public Sub Clear()
        _Collections.Clear()
        ClearComputation()
    End Sub

    Public Function Item(ByVal CollectionIndex As Integer, ByVal ItemIndex As Integer) As Object
        Return _Collections(CollectionIndex)(ItemIndex)
    End Function

    Private Sub ClearComputation()
        ' AllItems always returns this same instance, so clearing it also empties any reference a
        ' caller kept from an earlier read.
        _AllItems.Clear()
        _Computed = False
    End Sub
End Class
