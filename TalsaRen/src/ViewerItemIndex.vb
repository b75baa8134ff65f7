' Indexes Navisworks COM paths by their tree-path string and lazily builds one selection from
' them, which Add keeps in step until Clear drops it.
Imports System.Collections.Generic
Imports Autodesk.Navisworks.Api.Interop.ComApi


Public Class ViewerItemIndex

    Dim _Index As New Dictionary(Of String, InwOaPath3)

    ''' <summary>
    ''' Stays Nothing until AsSelection first builds it.
    ''' </summary>
    Dim _CachedSelection As InwOpSelection2

    Public Function AsSelection() As InwOpSelection2
        If _CachedSelection Is Nothing Then
            _CachedSelection = Utilities.ToInwOpSelection(_Index.Values)
        Else
            ' do nothing
        End If
        ' Callers get a copy, so their changes leave the cached selection untouched.
        Return _CachedSelection.Copy
    End Function

    Public Function Add(path As InwOaPath) As String
        ' add the COM object to the index
        ' also add it to the cached selection

        Dim treePath = Utilities.TreePath(path)
        ' Duplicate tree paths are ignored, but the key is still returned.
        If _Index.ContainsKey(treePath) = False Then
            _Index.Add(treePath, path)
            If _CachedSelection IsNot Nothing Then
                _CachedSelection.Paths.Add(path)
            End If
        Else
            ' do nothing
        End If
        Return treePath

    End Function

    Public Sub Clear()
        _Index.Clear()
        _CachedSelection = Nothing
    End Sub

    Default ReadOnly Property Item(treePath As String) As InwOaPath3
        Get
            ' Throws KeyNotFoundException for a tree path never added.
            Return _Index(treePath)
        End Get
    End Property

    ReadOnly Property Count As Integer
        Get
            Return _Index.Count
        End Get
    End Property
End Class
