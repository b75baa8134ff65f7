' Each ModelItemCache records a collection index and an item index into a shared
' ModelItemCollectionsCache. It looks up the model item only when Item is first read, then keeps
' it. The extension below reads Item on each entry and gathers the results into a new
' ModelItemCollection.
Imports System.Runtime.CompilerServices

Public Class ModelItemCache

    ''' <summary>
    ''' Stays Nothing until Item is first read; after that it holds the resolved item.
    ''' </summary>
    Private _Item As Autodesk.Navisworks.Api.ModelItem

    Public Sub New(ByVal Cache As ModelItemCollectionsCache, ByVal CollectionIndex As Integer, ByVal ItemIndex As Integer)
        Me.Cache = Cache
        Me.CollectionIndex = CollectionIndex
        Me.ItemIndex = ItemIndex
    End Sub

    Public ReadOnly Property Cache As ModelItemCollectionsCache

    Public ReadOnly Property CollectionIndex As Integer

    Public ReadOnly Property ItemIndex As Integer

    Public ReadOnly Property Item As Autodesk.Navisworks.Api.ModelItem
        Get
            If _Item Is Nothing Then
                ' Both indices must be in range in the cache when Item is first read, or the list
                ' lookup throws. Later changes to the cache do not alter an item already resolved
                ' here.
                _Item = CType(Cache.Item(CollectionIndex, ItemIndex), Autodesk.Navisworks.Api.ModelItem)
            End If

            Return _Item
        End Get
    End Property
End Class

Public Module ModelItemCacheExtensions

    <Extension()>
    Public Function Items(ByVal CacheItems As IEnumerable(Of ModelItemCache)) As Autodesk.Navisworks.Api.ModelItemCollection
        Dim Collection = New Autodesk.Navisworks.Api.ModelItemCollection
        ' Reading Item here resolves any entry not yet looked up. Items are added in the order the
        ' sequence yields them.
        Collection.AddRange(CacheItems.Select(Of Autodesk.Navisworks.Api.ModelItem)(Function(c) c.Item))
        Return Collection
    End Function
End Module
