' Edits the bookmark list of a SensDataView through a grid and a detail pane. The grid is bound to
' the view's Bookmarks collection, and each selection change rebinds the name box, filter box and
' two location check boxes to the one selected bookmark, or clears them when no single row is
' selected. Check box changes are folded back into the bookmark's Locations flags, behind a guard
' so that setting the boxes from code writes nothing back. Image columns act as delete and drag
' handles. Dragging reorders the collection while the mouse moves, and a flag carried from
' DragDrop to the next SelectionChanged restores the selection under the mouse.
Namespace DalbeTra.Api.Gui
Public Class BookmarkConfigurationUF

    Private _View As SensDataView
    Private _BS As BindingSource
    ''' <summary>
    ''' Bookmark to select when the form becomes visible; it is cleared after one attempt, whether
    ''' or not a matching row is found.
    ''' </summary>
    Private _PreferredBookmark As RowFilterBookmark = Nothing
    ''' <summary>
    ''' Bookmark bound to the detail controls; Nothing while rebinding and when no single row is
    ''' selected, which makes UpdateBookmarkLocations do nothing.
    ''' </summary>
    Private _SelectedBookmark As RowFilterBookmark

    ''' <summary>
    ''' True only while SetLocationCBxCheckState sets a box, so the CheckedChanged handler does not
    ''' rebuild Locations from a half-updated pair of boxes.
    ''' </summary>
    Private _IsSettingLocations As Boolean = False
    ''' <summary>
    ''' Set by DragDrop and consumed once by the next SelectionChanged in BookmarkDG_SyncSelection.
    ''' </summary>
    Private _pendingSelectionSync As Boolean = False
    ''' <summary>
    ''' Set by UserAddedRow so that the next BindBookmark selects the name text; BindBookmark resets
    ''' it on every call.
    ''' </summary>
    Private _newRowBinding As Boolean = False

    Public Sub New(ByVal View As SensDataView, Optional bookmark As RowFilterBookmark = Nothing)

        Me.InitializeComponent()

        ' Columns come from the designer; otherwise the grid would add a column for each public
        ' property of the bound items.
        Me.BookmarkDG.AutoGenerateColumns = False

        ' Each location box carries its BookmarkLocations flag in Tag, which
        ' SetLocationCBxCheckState and UpdateBookmarkLocations read.
        Me.ToolbarMenuCBx.Tag = BookmarkLocations.ToolbarMenus
        Me.ToolbarStandaloneCBx.Tag = BookmarkLocations.ToolbarStandalone

        'Make the Buttons Columns empty, but set the right height for the datagridview rows
        Dim img As New Bitmap(1, 1)
        Me.DeleteDGC.Image = img
        Me.MoveDGC.Image = img

        Me.BindView(View)

        ' Stored after binding; it is only read in VisibleChanged, once the form is shown.
        _PreferredBookmark = bookmark
    End Sub

    Private Sub BindView(ByVal View As SensDataView)
        _View = View
        Me.BookmarkDG.DataSource = _View.Bookmarks
    End Sub

    Private Sub BookmarkDG_SelectionChanged(sender As Object, e As EventArgs) Handles BookmarkDG.SelectionChanged
        ' Exactly one selected row binds its bookmark; none or several clear the pane.
        If Me.BookmarkDG.SelectedRows.Count = 1 Then
            If Me.BookmarkDG.SelectedRows(0).IsNewRow Then
                'Mark the new row as dirty to get it (erroneously) commited. 
                'The dirty flag is un-set in BookmarkDG_SelectionChanged, presumably by re-instantiating it, hence losing content
                Me.BookmarkDG.NotifyCurrentCellDirty(True)
                Me.BookmarkDG.EndEdit()
                Me.BookmarkDG.NotifyCurrentCellDirty(False)
                ' Relies on the committed new item being appended at the end of Bookmarks.
                Me.BindBookmark(_View.Bookmarks.Last)
            Else
                Me.BindBookmark(Me.BookmarkDG.SelectedRows(0).DataBoundItem)
            End If
        Else
            Me.BindBookmark(Nothing)
        End If

        ' Handle icons follow the selection, so they are refreshed after every change.
        Me.SetRowsIcons()
    End Sub

    Private Sub BookmarkConfigurationUF_VisibleChanged(sender As Object, e As EventArgs) Handles MyBase.VisibleChanged
        If _PreferredBookmark IsNot Nothing Then
            ' Matching uses Object.Equals. The field is cleared on both paths so that a later hide
            ' and show keeps the user's own selection.
            BookmarkDG.ClearSelection()
            For Each row As DataGridViewRow In BookmarkDG.Rows
                If Object.Equals(row.DataBoundItem, _PreferredBookmark) Then
                    _PreferredBookmark = Nothing
                    row.Selected = True
                    ' SetRowsIcons is skipped here, because selecting the row raises
                    ' SelectionChanged, which refreshes the icons.
                    Exit Sub
                End If
            Next
            _PreferredBookmark = Nothing
        End If

        SetRowsIcons()
    End Sub

    Private Sub BindBookmark(ByVal Bookmark As RowFilterBookmark)
        ' Cleared first so that the unchecking below, which raises CheckedChanged, cannot write
        ' zero locations into the previous bookmark.
        _SelectedBookmark = Nothing
        'remove potential bindings
        ' Under Mono a removed binding still writes the box's text to its bookmark, so it is told to
        ' write no more first.
        For Each b As Binding In Me.NameTb.DataBindings.Cast(Of Binding).Concat(Me.FilterTB.DataBindings.Cast(Of Binding))
            b.DataSourceUpdateMode = DataSourceUpdateMode.Never
        Next
        Me.NameTb.DataBindings.Clear()
        Me.NameTb.Text = ""

        Me.FilterTB.DataBindings.Clear()
        Me.FilterTB.Text = ""

        Me.ToolbarMenuCBx.Checked = False
        Me.ToolbarStandaloneCBx.Checked = False

        'Bind controls
        _SelectedBookmark = Bookmark
        If _SelectedBookmark IsNot Nothing Then
            ' Both directions update on property change, so typing edits the bookmark at once,
            ' with no separate apply step.
            GuiUtils.Bind(Me.NameTb, "Text",
                          _SelectedBookmark, "Name",
                          DataSourceUpdateMode.OnPropertyChanged,
                          ControlUpdateMode.OnPropertyChanged)

            GuiUtils.Bind(Me.FilterTB, "Text",
                          _SelectedBookmark, "RowFilter",
                          DataSourceUpdateMode.OnPropertyChanged,
                          ControlUpdateMode.OnPropertyChanged)
            ' Each box is set under the _IsSettingLocations guard, so these calls do not write
            ' back into Locations.
            Me.SetLocationCBxCheckState(Me.ToolbarMenuCBx, _SelectedBookmark.Locations)
            Me.SetLocationCBxCheckState(Me.ToolbarStandaloneCBx, _SelectedBookmark.Locations)
        End If

        'Set the name textbox text as selected for immediate editing to username
        If _newRowBinding Then
            Me.NameTb.SelectAll()
        End If
        _newRowBinding = False
    End Sub

    Private Sub SetLocationCBxCheckState(ByVal CheckBox As CheckBox, ByVal locations As BookmarkLocations)
        Try
            _IsSettingLocations = True
            ' A box is checked only when all bits of its Tag flag are set; with only ToolbarMenus
            ' stored, the menu box is checked and the standalone box is not.
            CheckBox.Checked = (locations And CheckBox.Tag) = CheckBox.Tag
        Finally
            ' Finally resets the guard even if the setter throws, so later user clicks still
            ' update Locations.
            _IsSettingLocations = False
        End Try
    End Sub

    Private Sub UpdateBookmarkLocations()
        If _SelectedBookmark Is Nothing Then
            Exit Sub
        End If
        If _IsSettingLocations Then
            Exit Sub
        End If

        ' The whole flag set is rebuilt from both boxes, so any Locations bit not tied to one of
        ' them ends up cleared.
        Dim Locations As BookmarkLocations = 0

        For Each CBx As CheckBox In {ToolbarMenuCBx, ToolbarStandaloneCBx}
            If CBx.Checked Then
                Locations = Locations Or CBx.Tag
            End If
        Next

        _SelectedBookmark.Locations = Locations
    End Sub

    Private Sub ToolbarMenuCBx_CheckedChanged(sender As Object, e As EventArgs) Handles ToolbarMenuCBx.CheckedChanged, ToolbarStandaloneCBx.CheckedChanged
        Me.UpdateBookmarkLocations()
    End Sub

    Private Sub SetRowsIcons()
        ' Only selected cells show the light move and delete images; others hold Nothing, while
        ' the 1x1 column image set in the constructor keeps the row height.
        For Each row As DataGridViewRow In Me.BookmarkDG.Rows
            Dim cell As DataGridViewCell = row.Cells(MoveDGC.Index)
            If cell.Selected Then
                cell.Value = My.Resources.Resources.Reorder_Light
            Else
                cell.Value = Nothing
            End If

            cell = row.Cells(DeleteDGC.Index)
            If cell.Selected Then
                cell.Value = My.Resources.Resources.Delete_Light
            Else
                cell.Value = Nothing
            End If
        Next
    End Sub

    Private Sub BookmarkDG_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles BookmarkDG.CellMouseMove
        ' A selected handle cell under the mouse gets its hot image and a hand cursor. Exit Sub
        ' keeps that cursor; every other position falls through to the default cursor.
        If e.ColumnIndex = DeleteDGC.Index Then
            Dim cell As DataGridViewImageCell = Me.BookmarkDG.Rows(e.RowIndex).Cells(e.ColumnIndex)
            If cell.Selected Then
                cell.Value = My.Resources.Resources.Delete_Hot
                Me.BookmarkDG.Cursor = Cursors.Hand
                Exit Sub
            Else
                cell.Value = Nothing
            End If
        ElseIf e.ColumnIndex = MoveDGC.Index Then
            Dim cell As DataGridViewImageCell = Me.BookmarkDG.Rows(e.RowIndex).Cells(e.ColumnIndex)
            If cell.Selected Then
                cell.Value = My.Resources.Resources.Reorder
                Me.BookmarkDG.Cursor = Cursors.Hand
                Exit Sub
            Else
                cell.Value = Nothing
            End If
        End If
        Me.BookmarkDG.Cursor = Cursors.Default
    End Sub

    Private Sub BookmarkDG_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles BookmarkDG.CellMouseLeave
        ' Restores the light image on a selected handle cell; unselected cells were already
        ' emptied by CellMouseMove.
        If e.ColumnIndex = DeleteDGC.Index Then
            Dim cell As DataGridViewImageCell = Me.BookmarkDG.Rows(e.RowIndex).Cells(e.ColumnIndex)
            If cell.Selected Then
                cell.Value = My.Resources.Resources.Delete_Light
            End If
        ElseIf e.ColumnIndex = MoveDGC.Index Then
            Dim cell As DataGridViewImageCell = Me.BookmarkDG.Rows(e.RowIndex).Cells(e.ColumnIndex)
            If cell.Selected Then
                cell.Value = My.Resources.Resources.Reorder_Light
            End If
        End If
    End Sub

    Private Sub BookmarkDG_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles BookmarkDG.CellContentClick
        If e.ColumnIndex = DeleteDGC.Index Then
            ' The placeholder new row has no bound item to remove. Removing from Bookmarks drops
            ' the grid row through the data binding.
            If e.RowIndex = BookmarkDG.NewRowIndex Then
                Exit Sub
            End If

            _View.Bookmarks.Remove(Me.BookmarkDG.Rows(e.RowIndex).DataBoundItem)
        End If
    End Sub

    Private Sub BookmarkDG_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles BookmarkDG.CellMouseDown
        If e.ColumnIndex = MoveDGC.Index Then
            If e.RowIndex = BookmarkDG.NewRowIndex Then
                Exit Sub
            End If

            ' The bookmark itself is the drag data; DoDragDrop runs until the drop ends, and
            ' DragOver does the reordering meanwhile.
            Me.DoDragDrop(Me.BookmarkDG.Rows(e.RowIndex).DataBoundItem, DragDropEffects.Move)
        End If
    End Sub

    Private Sub BookmarkDG_DragOver(sender As Object, e As DragEventArgs) Handles BookmarkDG.DragOver
        ' Ignores drags that carry no RowFilterBookmark.
        If e.Data.GetDataPresent(GetType(RowFilterBookmark)) = False Then
            Exit Sub
        End If

        ' Get the Bookmark being moved
        Dim bookmarkBeingMoved As RowFilterBookmark = e.Data.GetData(GetType(RowFilterBookmark))

        'Get the hovered Bookmark
        Dim hoveredRowIndex As Integer = GetHoverRowIndex()
        ' Outside any row or over the placeholder row, Effect is not set to Move, so no drop is
        ' offered there.
        If hoveredRowIndex < 0 OrElse hoveredRowIndex = BookmarkDG.NewRowIndex Then
            Exit Sub
        End If

        e.Effect = DragDropEffects.Move

        'Get index of moved and hovered Bookmarks
        Dim hoveredBookmarkIndex As Integer = hoveredRowIndex
        ' The grid row index is used directly as the collection index, so rows must stay in
        ' collection order. Example: dragging index 3 over row 1 calls Move(3, 1); the dragged
        ' bookmark is then under the mouse, so later DragOver calls see equal indexes until
        ' another row is reached.
        Dim movedBookmarkIndex As Integer = _View.Bookmarks.IndexOf(bookmarkBeingMoved)

        'Move Bookmark if their index is different
        If hoveredBookmarkIndex = movedBookmarkIndex Then
            Exit Sub
        End If

        'Move the bookmark
        _View.Bookmarks.Move(movedBookmarkIndex, hoveredBookmarkIndex)

        'clear selection and apply it to the row whose data has been dragged over
        BookmarkDG.ClearSelection()
        BookmarkDG.Rows(hoveredRowIndex).Selected = True
    End Sub

    Private Sub BookmarkDG_DragDrop(sender As Object, e As DragEventArgs) Handles BookmarkDG.DragDrop
        'Apply selection to row holding the dragged data once the drop is performed.
        'This cannot be done here, as BookmarkDG.ClearSelection() would undo the selection applied here
        _pendingSelectionSync = True
    End Sub

    ''' <summary>
    ''' Shares SelectionChanged with BookmarkDG_SelectionChanged but acts only once after a drop.
    ''' </summary>
    Private Sub BookmarkDG_SyncSelection(sender As Object, e As EventArgs) Handles BookmarkDG.SelectionChanged
        If _pendingSelectionSync Then
            ' Reset before ClearSelection, whose own SelectionChanged would otherwise enter this
            ' block again.
            _pendingSelectionSync = False

            BookmarkDG.ClearSelection()
            Dim HoverRowIndex As Integer = GetHoverRowIndex()
            If HoverRowIndex >= 0 AndAlso HoverRowIndex <> BookmarkDG.NewRowIndex Then BookmarkDG.Rows(HoverRowIndex).Selected = True
        End If
    End Sub

    Private Function GetHoverRowIndex() As Integer
        ' Converts the screen mouse position to grid coordinates; HitTest gives -1 when the point
        ' is not over a row.
        Dim clientPoint As Point = Me.BookmarkDG.PointToClient(Control.MousePosition)

        Return Me.BookmarkDG.HitTest(clientPoint.X, clientPoint.Y).RowIndex
    End Function

    Private Sub BookmarkDG_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles BookmarkDG.CellPainting
        ' Greys the placeholder text of the unselected new row in the name column.
        If e.RowIndex = BookmarkDG.NewRowIndex AndAlso
           e.ColumnIndex = NameDGC.Index AndAlso
           BookmarkDG.Rows(e.RowIndex).Cells(e.ColumnIndex).Selected = False Then

            e.CellStyle.ForeColor = SystemColors.ControlDark
        End If
    End Sub

    Private Sub BookmarkDG_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles BookmarkDG.CellFormatting
        If e.RowIndex = BookmarkDG.NewRowIndex AndAlso
           e.ColumnIndex = NameDGC.Index AndAlso
           BookmarkDG.Rows(e.RowIndex).Cells(e.ColumnIndex).Selected = False Then

            ' Only the displayed value changes; nothing is stored in the row.
            e.Value = "Add..."
        End If
    End Sub

    Private Sub BookmarkDG_UserAddedRow(sender As Object, e As DataGridViewRowEventArgs) Handles BookmarkDG.UserAddedRow
        ' Clearing ActiveControl first takes focus off the grid before the name box receives it.
        Me.ActiveControl = Nothing
        Me.NameTb.Focus()
        _newRowBinding = True
    End Sub

    Private Sub BrowseParametersBtn_Click(sender As Object, e As EventArgs) Handles BrowseParametersBtn.Click
        Try
            ' Opens the parameter picker on the view's parameter store; Using disposes the dialog
            ' after it closes.
            Using ParamPickerDlg As New ParametersStoreConfigurationUF(_View.ParametersStore, True)
                If ParamPickerDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If ParamPickerDlg.SelectedParameter IsNot Nothing Then
                        ' Inserts the chosen parameter's system name into the filter text through
                        ' InsertTextInPlace.
                        FilterTB.InsertTextInPlace(SensParameter.AsSystemName(ParamPickerDlg.SelectedParameterPath))
                    End If
                End If
            End Using
        Catch ex As Exception
            ' Any failure while browsing is shown in a message box instead of leaving the handler.
            MessageBox.Show("An error occured while browsing parameters." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
End Namespace
