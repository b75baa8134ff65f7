Namespace DalbeTra.Api

    ''' <summary>
    ''' Object representing a special list of recently opened files
    ''' </summary>
    Public Class RecentFiles

        ''' <summary>
        ''' Gets or sets files recently used
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Recent As New List(Of String)

        ''' <summary>
        ''' Gets or sets files pinned by the user
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Pinned As New List(Of String)

#Region "Tools"

        ''' <summary>
        ''' Add a file in the recents
        ''' </summary>
        ''' <param name="FilePath">File path to add</param>
        ''' <remarks></remarks>
        Public Sub AddRecent(FilePath As String)
            'add file in recent only if not already pinned or recent
            If Not Me.Recent.Contains(FilePath) AndAlso Not Me.Pinned.Contains(FilePath) Then
                ' Newest entries go first. A path already listed keeps its place instead of moving
                ' to the front. Matching is ordinal, so paths differing only in case count as
                ' different files.
                Me.Recent.Insert(0, FilePath)
            End If
        End Sub

        ''' <summary>
        ''' Remove a file from the recents
        ''' </summary>
        ''' <param name="FilePath">File path to remove</param>
        ''' <remarks></remarks>
        Public Sub RemoveRecent(FilePath As String)
            ' Removes the path from both lists, exactly as DeleteFile does.
            If Me.Pinned.Contains(FilePath) Then Me.Pinned.Remove(FilePath)
            If Me.Recent.Contains(FilePath) Then Me.Recent.Remove(FilePath)
        End Sub

        ''' <summary>
        ''' Clear all recent files
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Clear()
            Me.Recent.Clear()
            Me.Pinned.Clear()
        End Sub

        ''' <summary>
        ''' Pin a recent file
        ''' </summary>
        ''' <param name="Filepath">file path to pin</param>
        ''' <remarks></remarks>
        Public Sub PinRecentFile(Filepath As String)
            ' A path not in Recent can still be pinned. Each path lives in at most one list.
            If Me.Recent.Contains(Filepath) Then Me.Recent.Remove(Filepath)
            If Not Me.Pinned.Contains(Filepath) Then Me.Pinned.Insert(0, Filepath)
        End Sub

        ''' <summary>
        ''' Unpin a file
        ''' </summary>
        ''' <param name="Filepath">file path to unpin</param>
        ''' <remarks></remarks>
        Public Sub UnPinRecentFile(Filepath As String)
            If Me.Pinned.Contains(Filepath) Then Me.Pinned.Remove(Filepath)
            ' The path goes to the front of Recent even if it was never pinned.
            If Not Me.Recent.Contains(Filepath) Then Me.Recent.Insert(0, Filepath)
        End Sub

        ''' <summary>
        ''' Remove a file in the list
        ''' </summary>
        ''' <param name="FilePath"></param>
        ''' <remarks></remarks>
        Public Sub DeleteFile(FilePath As String)
            If Me.Recent.Contains(FilePath) Then Me.Recent.Remove(FilePath)
            If Me.Pinned.Contains(FilePath) Then Me.Pinned.Remove(FilePath)
        End Sub

#End Region

#Region "Persistence"

        Private Const FILE_SEP = ";"
        ''' <summary>
        ''' Neither separator is escaped, so paths must not contain ";" or this marker, or they
        ''' split differently on reload.
        ''' </summary>
        Private Const LIST_SEP = "#pinned_to_recent#"

        ''' <summary>
        ''' Convert all files in a separated text format
        ''' </summary>
        Public Function ToText() As String
            ' For example, Recent {a, b} and Pinned {c} give a;b#pinned_to_recent#c. The marker is
            ' always written, even when both lists are empty.
            Return String.Join(FILE_SEP, Me.Recent.Where(Function(f) Not String.IsNullOrEmpty(f))) & LIST_SEP & String.Join(FILE_SEP, Me.Pinned.Where(Function(f) Not String.IsNullOrEmpty(f)))
        End Function

        ''' <summary>
        ''' Parse a list of files from their text representation
        ''' </summary>
        ''' <param name="Text"></param>
        Public Sub ParseText(Text As String)

            ' The lists are cleared before the empty check, so empty or Nothing text leaves both
            ' lists empty.
            Me.Recent.Clear()
            Me.Pinned.Clear()

            If String.IsNullOrEmpty(Text) Then Exit Sub

            Dim parts As String() = Text.Split({LIST_SEP}, StringSplitOptions.None)
            If parts.IsNullOrEmpty Then Exit Sub

            ' recents
            Dim ar() As String = parts(0).Split({FILE_SEP}, StringSplitOptions.RemoveEmptyEntries)
            If ar.Count > 0 Then Me.Recent.AddRange(ar)

            ' pinneds
            If parts.Count > 1 Then
                Dim ap() As String = parts(1).Split({FILE_SEP}, StringSplitOptions.RemoveEmptyEntries)
                If ap.Count > 0 Then Me.Pinned.AddRange(ap)
            End If

        End Sub

#End Region

#Region "Enumeration"

        ''' <summary>
        ''' Iterate members
        ''' </summary>
        Public Function GetAllFiles() As String()
            ' Pinned paths come first. Union drops any path that appears in both lists.
            Return Me.Pinned.Union(Me.Recent).ToArray
        End Function

#End Region

    End Class

End Namespace
