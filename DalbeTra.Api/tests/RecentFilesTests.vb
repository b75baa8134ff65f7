Imports DalbeTra.Api
Imports Xunit

Public Class RecentFilesTests

    <Fact>
    Public Sub PinnedFilesReloadWhenNoFileIsRecent()
        Dim files As New RecentFiles
        files.Pinned.AddRange({"a.bsxp", "b.bsxp"})

        Dim reloaded As New RecentFiles
        ' The lists round-trip through ToText and ParseText; with no recent files the pinned ones
        ' still come back, in order.
        reloaded.ParseText(files.ToText())
        Assert.Empty(reloaded.Recent)
        Assert.Equal({"a.bsxp", "b.bsxp"}, reloaded.Pinned)
    End Sub

End Class
