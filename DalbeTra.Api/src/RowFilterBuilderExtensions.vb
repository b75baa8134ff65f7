' Extension methods apply search-value operations to a group of RowFilterBuilder objects at once,
' skipping any builder whose ParentView has not loaded its data. Set, clear and reset are
' forwarded to each remaining builder. The shared-value query returns a value only when all loaded
' builders agree.
Namespace DalbeTra.Api
Public Module RowFilterBuilderExtensions
    <System.Runtime.CompilerServices.Extension> _
    Public Sub ClearSearchValue(ByVal FilterBuilders As IEnumerable(Of RowFilterBuilder))
        For Each builder In FilterBuilders.Where(Function(b) b.ParentView.DataLoaded)
            builder.ClearSearchValue()
        Next
    End Sub
    <System.Runtime.CompilerServices.Extension> _
     Public Sub SetSearchValue(ByVal FilterBuilders As IEnumerable(Of RowFilterBuilder), ByVal value As String)
        For Each builder In FilterBuilders.Where(Function(b) b.ParentView.DataLoaded)
            ' Builders that already hold the value are skipped, so SetSearchValue is called only
            ' where it changes something.
            If Not Object.Equals(builder.SearchValue, value) Then
                builder.SetSearchValue(value)
            End If
        Next
    End Sub
    <System.Runtime.CompilerServices.Extension> _
     Public Function GetSharedSearchValue(ByVal FilterBuilders As IEnumerable(Of RowFilterBuilder)) As String
        Dim enumerable = FilterBuilders.Where(Function(b) b.ParentView.DataLoaded)
        ' For example, loaded values "a","a" give one distinct value and return "a"; "a","b" give
        ' two, and no loaded builders give zero, so both return Nothing.
        If enumerable.Select(Function(b) b.SearchValue).Distinct.Count = 1 Then
            Return (enumerable.First.SearchValue)
        End If
        Return Nothing
    End Function
    <System.Runtime.CompilerServices.Extension> _
     Public Sub ResetAll(ByVal FilterBuilders As IEnumerable(Of RowFilterBuilder))
        For Each builder In FilterBuilders.Where(Function(b) b.ParentView.DataLoaded)
            builder.ResetAll()
        Next
    End Sub
End Module
End Namespace
