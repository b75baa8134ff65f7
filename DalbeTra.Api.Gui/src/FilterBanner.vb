Namespace DalbeTra.Api.Gui
''' <summary>
''' A banner that tells which views are filtered and on what, with links to bookmark the filters
''' and to reset them all.
''' </summary>
Public Class FilterBanner
    Inherits FlowLayoutPanel

    ''' <summary>
    ''' Bind assigns this WithEvents field, so assigning a new list moves the FilterChanged handler
    ''' to it and stops handling the previously bound list.
    ''' </summary>
    Private WithEvents _Builders As RowFilterBuilderList
    Private WithEvents _BookmarkLlbl As New LinkLabel With {.Text = "Bookmark", .AutoSize = True, .LinkColor = Color.Teal}
    Private WithEvents _ResetLlbl As New LinkLabel With {.Text = "Reset all", .AutoSize = True, .LinkColor = Color.Teal}

    Public Event BookMark(sender As Object, e As EventArgs)
    Public Event FiltersReset(sender As Object, e As EventArgs)

    ''' <summary>
    ''' When set, the banner hides itself while no view is filtered.
    ''' </summary>
    Public Property AutoHideWhenEmpty As Boolean

    Public Sub Bind(builders As RowFilterBuilderList)
        _Builders = builders
        RefreshBanner()
    End Sub

    ''' <summary>
    ''' FilterChanged can arrive from another thread. BeginInvoke queues the rebuild on the UI
    ''' thread without blocking the caller, because the banner's controls may only change there.
    ''' </summary>
    Private Sub Builders_FilterChanged(sender As Object, e As RowFilterChangeEventArgs) Handles _Builders.FilterChanged
        If InvokeRequired Then
            BeginInvoke(Sub() RefreshBanner())
        Else
            RefreshBanner()
        End If
    End Sub

    Private Sub RefreshBanner()
        SuspendLayout()
        Try
            ' The banner is rebuilt from nothing on each change. The two link labels are fields,
            ' so they survive Clear and are added back only when needed.
            Controls.Clear()
            ' ToList makes the result a list, so the two Any calls below do not run the filter
            ' again. Only builders with a non-empty CompleteRowFilter count as filtered.
            Dim filtered = If(_Builders Is Nothing, Enumerable.Empty(Of RowFilterBuilder)(),
                              _Builders.Where(Function(b) Not String.IsNullOrEmpty(b.CompleteRowFilter)).ToList())
            For Each builder In filtered
                Dim parts As New List(Of String)
                If Not String.IsNullOrEmpty(builder.SearchValue) Then parts.Add($"search ""{builder.SearchValue}""")
                parts.AddRange(builder.GetFilteredColumnNames())
                ' With search "abc" on columns A and B in view V, the label reads V: search "abc",
                ' A, B. A filter with neither a search nor a column shows "filtered".
                Dim what = If(parts.Count = 0, "filtered", String.Join(", ", parts))
                Controls.Add(New Label With {.AutoSize = True, .Margin = New Padding(3, 4, 12, 0),
                                             .Text = $"{builder.ParentView?.Name}: {what}"})
            Next
            If filtered.Any() Then Controls.AddRange(New Control() {_BookmarkLlbl, _ResetLlbl})
            ' When AutoHideWhenEmpty is off, Visible is left as the caller set it.
            If AutoHideWhenEmpty Then Visible = filtered.Any()
        Finally
            ResumeLayout()
        End Try
    End Sub

    Private Sub BookmarkLlbl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles _BookmarkLlbl.LinkClicked
        RaiseEvent BookMark(Me, EventArgs.Empty)
    End Sub

    Private Sub ResetLlbl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles _ResetLlbl.LinkClicked
        ' FiltersReset is raised even when no list is bound.
        If _Builders IsNot Nothing Then _Builders.ResetAll()
        RaiseEvent FiltersReset(Me, EventArgs.Empty)
    End Sub

End Class
End Namespace
