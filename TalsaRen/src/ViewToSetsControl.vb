' Builds a settings panel that edits a DataTransferViewToSets object, turning a view's columns
' into sets. Text boxes, a checkbox and a combo box are bound both ways to the object's
' properties. A grid lists its GroupingFields collection and offers the view's column names,
' sorted, as choices. Rows are deleted through an icon column and reordered by dragging the move
' column. DragOver moves the item in the collection while the pointer hovers, and a flag set on
' drop makes the next SelectionChanged reselect the row under the mouse. Move and delete icons
' appear only on selected cells, with a hot variant under the pointer.
Imports Autodesk.Navisworks.Api
Imports Autodesk.Navisworks.Api.DocumentParts
Imports System.Drawing
Imports System.Windows.Forms
Imports DalbeTra.Api.Gui
Imports DalbeTra.Api

Public Class ViewToSetsControl
    ''' <summary>
    ''' Shared settings object; the bindings and the grid write into it directly, so there is no
    ''' separate save step.
    ''' </summary>
    Private _Transfer As DataTransferViewToSets
    ''' <summary>
    ''' Set by DragDrop and cleared by the next SelectionChanged, so the post-drop reselect happens
    ''' exactly once.
    ''' </summary>
    Private _pendingSelectionSync As Boolean = False
    Sub New(Transfer As DataTransferViewToSets, view As SensDataView)
        InitializeComponent()
        DalbeTra.Api.Style.ApplyDalbeTraStyle(MainTCT, False)
        _Transfer = Transfer

        DalbeTra.Api.Style.ApplyDalbeTraStyle(GroupingFieldsDG)
        GroupingFieldsDG.CellBorderStyle = DataGridViewCellBorderStyle.None

        ' A 1x1 blank bitmap as the column default image stops image cells with no value from
        ' drawing the grid's missing-image placeholder, so cells that SetRowsIcons clears look
        ' empty.
        Dim imgDefault As New Bitmap(1, 1)

        DeleteDGC.Image = imgDefault
        MoveDGC.Image = imgDefault
        ' OnPropertyChanged in both directions pushes every keystroke into the transfer object and
        ' refreshes the control when the object changes.
        GuiUtils.Bind(RootNameTB, "Text", _Transfer, "RootFolderName", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        GuiUtils.Bind(PrefixTB, "Text", _Transfer, "NamePrefix", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        GuiUtils.Bind(SuffixTB, "Text", _Transfer, "NameSuffix", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        GuiUtils.Bind(HonorFIltersCBx, "Checked", _Transfer, "HonorRowFilters", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        Dim cols = view.ColumnsNames()
        Array.Sort(cols)
        NamingFieldCB.DataSource = cols
        GuiUtils.Bind(NamingFieldCB, "SelectedItem", _Transfer, "NamingField", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        ' With no stored naming field, the selection is cleared so the combo does not show the
        ' first item of the list it just received as if it were chosen.
        If String.IsNullOrEmpty(_Transfer.NamingField) Then
            NamingFieldCB.SelectedItem = Nothing
        End If


        ' ToArray gives the grid column its own copy of the sorted names.
        FieldDGC.DataSource = cols.ToArray
        GroupingFieldsDG.AutoGenerateColumns = False
        GroupingFieldsDG.DataSource = _Transfer.GroupingFields
        ' If this changes the checked state, the CheckedChanged handler sets the grid's visibility
        ' to match.
        GroupbyCBx.Checked = Not _Transfer.GroupingFields.IsNullOrEmpty


    End Sub
    Private Sub ViewToSetsControl_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Removes the selection the grid makes when first shown, so no row starts selected and no
        ' icons appear.
        GroupingFieldsDG.ClearSelection()
        GroupingFieldsDG.CurrentCell = Nothing
    End Sub
    Private Sub GroupbyCBx_CheckedChanged(sender As Object, e As EventArgs) Handles GroupbyCBx.CheckedChanged
        GroupingFieldsDG.Visible = GroupbyCBx.Checked
        ' Unchecking with fields present asks first. Yes clears them. No or Cancel re-checks the
        ' box, which runs this handler again with Checked true and shows the grid again.
        If Not GroupbyCBx.Checked AndAlso _Transfer.GroupingFields.Count > 0 Then
            If MessageBox.Show(Me, "Clear grouping fields?", "DalbeTra", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) =
                DialogResult.Yes Then
                _Transfer.GroupingFields.Clear()
            Else
                GroupbyCBx.Checked = True
            End If
        End If
    End Sub
    'Handles smart icons
    Private Sub SetRowsIcons()
        ' Icons go only on selected cells. Every other cell gets no value, so the blank default
        ' image is shown.
        For Each r As DataGridViewRow In GroupingFieldsDG.Rows
            Dim c = r.Cells(MoveDGC.Index)
            If c.Selected Then
                c.Value = My.Resources.Reorder_Light
            Else
                c.Value = Nothing
            End If

            c = r.Cells(DeleteDGC.Index)
            If c.Selected Then
                c.Value = My.Resources.Delete_Light
            Else
                c.Value = Nothing
            End If
        Next


    End Sub
    Private Sub GroupingFieldsDG_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles GroupingFieldsDG.CellMouseMove
        ' RowIndex is -1 over the column header.
        If e.RowIndex < 0 Then Return
        Dim cell As DataGridViewImageCell
        If e.ColumnIndex = DeleteDGC.Index Then
            cell = DirectCast(GroupingFieldsDG.Rows(e.RowIndex).Cells(e.ColumnIndex), DataGridViewImageCell)
            ' A selected cell gets the hot icon and the hand cursor. The early Return stops the
            ' cursor being reset to default at the end.
            If cell.Selected Then
                cell.Value = My.Resources.Delete_Hot
                GroupingFieldsDG.Cursor = Cursors.Hand
                Return
            Else
                cell.Value = Nothing
            End If
        ElseIf e.ColumnIndex = MoveDGC.Index Then
            cell = DirectCast(GroupingFieldsDG.Rows(e.RowIndex).Cells(e.ColumnIndex), DataGridViewImageCell)
            If cell.Selected Then
                cell.Value = My.Resources.Reorder
                GroupingFieldsDG.Cursor = Cursors.Hand
                Return
            Else
                cell.Value = Nothing
            End If
        End If

        GroupingFieldsDG.Cursor = Cursors.Default
    End Sub

    Private Sub GroupingFieldsDG_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles GroupingFieldsDG.CellMouseLeave
        If e.RowIndex < 0 Then Return
        Dim cell As DataGridViewImageCell
        If e.ColumnIndex = DeleteDGC.Index Then

            ' Only selected cells are reverted to the light icon; unselected cells already hold no
            ' image.
            cell = DirectCast(GroupingFieldsDG.Rows(e.RowIndex).Cells(e.ColumnIndex), DataGridViewImageCell)
            If cell.Selected Then
                cell.Value = My.Resources.Delete_Light
            End If
        ElseIf e.ColumnIndex = MoveDGC.Index Then
            cell = DirectCast(GroupingFieldsDG.Rows(e.RowIndex).Cells(e.ColumnIndex), DataGridViewImageCell)
            If cell.Selected Then
                cell.Value = My.Resources.Reorder_Light
            End If
        End If
    End Sub

    Private Sub GroupingFieldsDG_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles GroupingFieldsDG.CellContentClick
        ' The new-row placeholder has no bound item, so it cannot be removed.
        If e.ColumnIndex = DeleteDGC.Index AndAlso
           e.RowIndex <> GroupingFieldsDG.NewRowIndex Then
            _Transfer.GroupingFields.Remove(CType(GroupingFieldsDG.Rows(e.RowIndex).DataBoundItem, SetGroupingField))
        End If
    End Sub

	Private Sub GroupingFieldsDG_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles GroupingFieldsDG.CellMouseDown
		If e.RowIndex < 0 Then Return

		If e.ColumnIndex = MoveDGC.Index AndAlso
           e.RowIndex <> GroupingFieldsDG.NewRowIndex Then

			' Moves focus off the grid so a pending edit in the current row is settled before the
			' drag begins.
			If GroupingFieldsDG.IsCurrentRowDirty Then ActiveControl = Nothing ' avoids nullref

			' DoDragDrop returns only when the drag ends; it carries the bound SetGroupingField,
			' which DragOver finds by type.
			DoDragDrop(GroupingFieldsDG.Rows(e.RowIndex).DataBoundItem, DragDropEffects.Move)
		End If
	End Sub

	Private Sub GroupingFieldsDG_DragOver(sender As Object, e As DragEventArgs) Handles GroupingFieldsDG.DragOver
        ' Drags without a SetGroupingField keep the default effect, so no drop is allowed.
        If Not e.Data.GetDataPresent(GetType(SetGroupingField)) Then Exit Sub

		Dim itm As SetGroupingField = e.Data.GetData(GetType(SetGroupingField))
		Dim destRow As Integer = GetHoverRowIndex()
		' Over empty space or the placeholder row the effect stays None, which refuses the drop
		' there.
		If destRow < 0 OrElse destRow = GroupingFieldsDG.NewRowIndex Then Exit Sub

		e.Effect = DragDropEffects.Move

		' Reordering happens live: dragging the item at index 0 over row 2 moves it to 2. Later
		' DragOver events find it at 2 and do nothing until the pointer reaches another row.
		Dim srcRow As Integer = _Transfer.GroupingFields.IndexOf(itm)
		If destRow = srcRow Then Exit Sub

		_Transfer.GroupingFields.Move(srcRow, destRow)

		' Selection follows the moved item so its icons show in its new row.
		GroupingFieldsDG.ClearSelection()
		GroupingFieldsDG.Rows(destRow).Selected = True
	End Sub

    Private Sub GroupingFieldsDG_DragDrop(sender As Object, e As DragEventArgs) Handles GroupingFieldsDG.DragDrop
        ' Only raises the flag; the reselect waits for the next SelectionChanged and uses the row
        ' under the mouse at that moment.
        _pendingSelectionSync = True
    End Sub

    Private Sub GroupingFieldsDG_SyncSelection(sender As Object, e As EventArgs) Handles GroupingFieldsDG.SelectionChanged
        If _pendingSelectionSync Then
            _pendingSelectionSync = False
            Dim hoverRow As Integer = GetHoverRowIndex()
            If hoverRow >= 0 Then
                GroupingFieldsDG.ClearSelection()
                GroupingFieldsDG.Rows(hoverRow).Selected = True
            End If
        End If

        ' Every selection change refreshes icons, including changes made by the drag code above.
        SetRowsIcons()
    End Sub
    Private Function GetHoverRowIndex() As Integer
        ' Converts the screen mouse position to grid coordinates; HitTest returns -1 when the
        ' pointer is not over a row.
        Dim pos = GroupingFieldsDG.PointToClient(MousePosition)
        Return GroupingFieldsDG.HitTest(pos.X, pos.Y).RowIndex
    End Function

	Private Sub GroupingFieldsDG_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles GroupingFieldsDG.CellPainting
        ' Greys the placeholder row's field cell while it is unselected, in step with the prompt
        ' text set in CellFormatting.
        If e.RowIndex = GroupingFieldsDG.NewRowIndex AndAlso
           e.ColumnIndex = FieldDGC.Index AndAlso
           Not GroupingFieldsDG.Rows(e.RowIndex).Cells(e.ColumnIndex).Selected Then

            e.CellStyle.ForeColor = SystemColors.ControlDark
        End If
    End Sub
    Private Sub GroupingFieldsDG_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles GroupingFieldsDG.CellFormatting
        If e.RowIndex = GroupingFieldsDG.NewRowIndex AndAlso
           e.ColumnIndex = FieldDGC.Index AndAlso
           Not GroupingFieldsDG.Rows(e.RowIndex).Cells(e.ColumnIndex).Selected Then

            ' Changes only the displayed text; no value is stored in the row.
            e.Value = "Add Group..."
        End If
    End Sub


    Private Sub GroupingFieldsDG_VisibleChanged(sender As Object, e As EventArgs) Handles GroupingFieldsDG.VisibleChanged
        SetRowsIcons()
    End Sub

    Private Sub GroupingFieldsDG_UserAddedRow(sender As Object, e As DataGridViewRowEventArgs) Handles GroupingFieldsDG.UserAddedRow
        SetRowsIcons()
    End Sub
    Private Sub PropertiesToViewControl_ParentChanged(sender As Object, e As EventArgs) Handles Me.ParentChanged
        If Parent IsNot Nothing Then
            ' Runs each time the control gets a new parent and adjusts that container's padding
            ' and back color.
            Parent.Padding = New Padding(0, 0, 5, 5)
            'Keeps the childs BackColor when Docked
            Parent.BackColor = SystemColors.Control
        End If
    End Sub
End Class
