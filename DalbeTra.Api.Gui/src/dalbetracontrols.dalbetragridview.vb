' Extends a multi-edit grid with manual reordering of selected rows, tracking of the last clicked
' cell, events for user column drags and resizes, a snapshot and restore of scroll position and
' selection, and an optional height shared by all rows. MoveSelectedRows asks CanMoveSelectedRows
' for a clamped step, moves the rows in whatever store backs the grid, then reselects and scrolls
' them; while it runs, _IsReordering stops PropagateValue. A mouse press on a column header sets
' flags that the display-index and width handlers turn into events on mouse release.
' RestoreUserState replays the snapshot that SaveUserState last took, so SaveUserState has to be
' called first.
Imports System.ComponentModel
Imports System.Runtime.CompilerServices

Namespace DalbeTra.Api.Gui
	Public Class DalbeTraGridView
		Inherits DataGridViewMultiEdit
		Implements INotifyPropertyChanged

#Region "Constructor"
		Public Sub New()
			MyBase.New
			DalbeTra.Api.Style.ApplyDalbeTraStyle(Me)
			DoubleBuffered = True
		End Sub
#End Region

#Region "Build in properties management"

#Region "Property Changed"
		Public Event PropertyChanged(sender As Object, e As PropertyChangedEventArgs) Implements INotifyPropertyChanged.PropertyChanged

		''' <summary>
		''' Uses Object.Equals, so an equal value, including Nothing replacing Nothing, is neither
		''' stored nor announced. It returns True only when the value changed, which lets a setter
		''' such as ResizeAllRows do extra work only on a real change.
		''' </summary>
		Protected Function SetProperty(Of T)(ByRef storage As T, value As T, <CallerMemberName> Optional PropertyName As String = Nothing) As Boolean
			If Object.Equals(storage, value) Then
				Return False
			End If

			storage = value
			OnPropertyChanged(PropertyName)
			Return True
		End Function

		Protected Overridable Sub OnPropertyChanged(<CallerMemberName> Optional PropertyName As String = Nothing)
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(PropertyName))
		End Sub
#End Region

#Region "Designer support"
		''' <summary>
		''' While MoveSelectedRows runs, the base propagation is skipped, so values shifted by the
		''' move are not passed on through MyBase.PropagateValue.
		''' </summary>
		Protected Overrides Sub PropagateValue(ByVal FromCell As DataGridViewCell)
			'Do nothing if sorting is activated
			If _IsReordering Then Exit Sub

			MyBase.PropagateValue(FromCell)
		End Sub
#End Region
#End Region

#Region "Manual sorting"
		''' <summary>
		''' Read by CanMoveSelectedRows to decide how many selected rows may be moved at once.
		''' </summary>
		Private _ManualSort As DataGridViewManualSortMode = DataGridViewManualSortMode.SingleRow

		<Category("Sorting")>
		<Description("The allowed sorting mode when sorting manually")>
		<DefaultValue(GetType(DataGridViewManualSortMode), "SingleRow")>
		Public Property ManualSort As DataGridViewManualSortMode
			Get
				Return _ManualSort
			End Get
			Set(value As DataGridViewManualSortMode)
				SetProperty(_ManualSort, value)
			End Set
		End Property

		''' <summary>
		''' Is True only for the duration of MoveSelectedRows and is reset in its Finally block,
		''' even on an early exit or an exception.
		''' </summary>
		Private _IsReordering As Boolean = False
		<Browsable(False)>
		Public ReadOnly Property IsReordering As Boolean
			Get
				Return _IsReordering
			End Get
		End Property

		''' <summary>
		''' A positive Step moves rows down and a negative one moves them up. The requested step is
		''' first clamped so that the whole selection stays inside the movable rows; a clamped 0
		''' exits, and the Finally block still clears the flag.
		''' </summary>
		Public Sub MoveSelectedRows([Step] As Integer)
			Try
				_IsReordering = True

				Dim ToStep As Integer = CanMoveSelectedRows([Step])
				If ToStep = 0 Then Exit Sub

				' When moving down, indexes are processed bottom first. For rows 2 and 3 with step
				' 1, taking 2 first would put it at 3, where the loop's next index would pick it
				' up again. Taking 3 first sends it to 4, and then 2 goes to 3.
				Dim SelectedIndexes() As Integer = Me.SelectedIndexes(ToStep > 0)
				Dim DoneMove As Boolean = False
				' Removing a row shifts the later rows up by one, so inserting at index + ToStep
				' lands the row exactly ToStep places from where it started.
				If Me.DataSource Is Nothing Then
					DoneMove = True
					For Each index As Integer In SelectedIndexes
						Dim Row As DataGridViewRow = Rows(index)
						Rows.Remove(Row)
						Rows.Insert(index + ToStep, Row)
					Next
				End If
				If TypeOf Me.DataSource Is IList Then
					DoneMove = True
					Dim lst As IList = CType(Me.DataSource, IList)
					For Each index As Integer In SelectedIndexes
						Dim obj = lst(index)
						lst.Remove(obj)
						lst.Insert(index + ToStep, obj)
					Next
				End If
				' The values are copied into a new row. The target row is found before the removal
				' and then located again by table position. When moving down, the removal has
				' moved the target up by one, so inserting at its index + 1 places the row after
				' it; when moving up, the target is unaffected and the row goes before it.
				If TypeOf Me.DataSource Is DataTable Then
					DoneMove = True
					Dim tbl As DataTable = CType(DataSource, DataTable)
					For Each index As Integer In SelectedIndexes
						Dim oldRow As DataRow = DirectCast(Rows(index).DataBoundItem, DataRowView).Row
						Dim targetRow As DataRow = DirectCast(Rows(index + ToStep).DataBoundItem, DataRowView).Row
						Dim newRow = tbl.NewRow()
						newRow.ItemArray = oldRow.ItemArray
						tbl.Rows.Remove(oldRow)
						tbl.Rows.InsertAt(newRow, tbl.Rows.IndexOf(targetRow) + If(ToStep > 0, 1, 0))
					Next
				End If

				' Any other non-empty DataSource type ends in an exception, and the Finally block
				' still resets the reorder flag.
				If Not DoneMove Then Throw New ArgumentException(String.Format("Datasource type {0} not supported for manual sort", Me.DataSource.GetType.ToString))

				' SelectedIndexes(0) is the bottom row on a downward move and the top row on an
				' upward move, so the leading edge of the block becomes current and is scrolled
				' into view.
				ClearSelection()
				CurrentCell = Rows(SelectedIndexes(0) + ToStep).Cells(0)
				For Each index As Integer In SelectedIndexes
					Rows(index + ToStep).Selected = True
				Next
				ReframeCurrentRow()
				ReloadMultiRowsEditIndexes()
			Finally
				_IsReordering = False
			End Try
		End Sub

		''' <summary>
		''' Example: with RowCount 10, a new row at index 9 and the lowest selection at 4, the step
		''' is 10 - 1 - 4 - 1 = 4, which moves that row to 8, the last real row.
		''' </summary>
		Public Sub MoveSelectedRowsToBottom()
			Dim Index As Integer = MaxSelectedRowIndex()
			Dim ToStep As Integer = RowCount - 1 - Index
			If NewRowIndex > -1 Then 'we can't move to bottom row (new row)
				ToStep -= 1
			End If
			MoveSelectedRows(ToStep)
		End Sub
		''' <summary>
		''' With nothing selected, the minimum is -1 and the step becomes 1, but CanMoveSelectedRows
		''' then returns 0 because of its selection count checks.
		''' </summary>
		Public Sub MoveSelectedRowsToTop()
			Dim Index As Integer = MinSelectedRowIndex()
			MoveSelectedRows(-Index)
		End Sub

		''' <summary>
		''' Keeps the current row at least half a screen (at least 2 rows) from either edge.
		''' Example: with 20 rows visible, the first displayed row 0 and the current row 15, the
		''' margin is 10. Since 15 &gt; 0 + 20 - 10, the first displayed row becomes min(15 - 20 +
		''' 10, RowCount - 1) = 5.
		''' </summary>
		Public Sub ReframeCurrentRow()
			If CurrentRow Is Nothing Then Exit Sub
			Dim RowIndex As Integer = CurrentRow.Index
			Dim visibleRowCount As Integer = DisplayedRowCount(False)
			Dim MarginTop As Integer = Math.Floor(visibleRowCount / 2)
			MarginTop = Math.Max(MarginTop, 2)

			If RowIndex < FirstDisplayedScrollingRowIndex + MarginTop Then
				FirstDisplayedScrollingRowIndex = Math.Max(RowIndex - MarginTop, 0)
			ElseIf RowIndex > FirstDisplayedScrollingRowIndex + visibleRowCount - MarginTop Then
				FirstDisplayedScrollingRowIndex = Math.Min(RowIndex - visibleRowCount + MarginTop, RowCount - 1)
			End If
		End Sub

		Public Function SelectedIndexes(Optional SortDescending As Boolean = False) As Integer()
			If SortDescending Then
				Return (From sr As DataGridViewRow In SelectedRows Order By sr.Index Descending Select sr.Index).ToArray
			Else
				Return (From sr As DataGridViewRow In SelectedRows Order By sr.Index Select sr.Index).ToArray
			End If
		End Function

		''' <summary>
		''' Returns the usable step, or 0 when no move is allowed. The limit comes from the
		''' outermost selected row, so a multi-row block moves as one and keeps its gaps.
		''' </summary>
		Public Function CanMoveSelectedRows([Step] As Integer) As Integer
			If [Step] = 0 Then Return 0 'Can't move

			' A selected new-row placeholder blocks any move, since that row has no data to move.
			If NewRowIndex > -1 AndAlso Rows(NewRowIndex).Selected Then Return 0 'Can't move rows to the bottom if there is a selected row on new row index

			Select Case ManualSort
				Case DataGridViewManualSortMode.SingleRow
					If SelectedRows.Count <> 1 Then Return 0 'Can't move
				Case DataGridViewManualSortMode.MultipleRows
					If SelectedRows.Count < 1 Then Return 0 'Can't move
				' Any other ManualSort value disables moving.
				Case Else
					Return 0 'Can't move
			End Select

			' Example: with RowCount 10 and a new row present, the last movable index is 8. With
			' the lowest selection at 7 and a step of 3, the result is 3 - max(0, 7 + 3 - 8) = 1.
			' Going up with the topmost selection at 2 and a step of -5, the result is max(-2, -5)
			' = -2.
			If [Step] > 0 Then	'Down
				'Return min of Step or diffence between last unselected row and last selected row
				Dim LastRowIndex As Integer = Me.RowCount - 1
				If Me.NewRowIndex > -1 Then LastRowIndex -= 1 'dont move rows on newrow
				Return [Step] - Math.Max(0, MaxSelectedRowIndex() + [Step] - LastRowIndex)
			Else
				Return Math.Max(-1 * MinSelectedRowIndex(), [Step])
			End If
		End Function

		''' <summary>
		''' DefaultIfEmpty makes this and MaxSelectedRowIndex return -1 instead of throwing when no
		''' rows are selected.
		''' </summary>
		Public Function MinSelectedRowIndex() As Integer
			Return SelectedRows.Cast(Of DataGridViewRow)().Select(Function(r) r.Index).DefaultIfEmpty(-1).Min
		End Function

		Public Function MaxSelectedRowIndex() As Integer
			Return SelectedRows.Cast(Of DataGridViewRow).Select(Function(r) r.Index).DefaultIfEmpty(-1).Max
		End Function
#End Region

#Region "Ordering"
		Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
			'Clear seletion when clicking nowhere (white field below last row)
			MyBase.OnMouseClick(e)

			' A hit type of None means the click missed every cell and header.
			If HitTest(e.X, e.Y).Type = DataGridViewHitTestType.None Then
				ClearSelection()
			End If
		End Sub
#End Region

#Region "Clicked row, cell, column"
		Private _ClickedRowIndex As Integer
		Private _ClickedColumnIndex As Integer
		Protected Overrides Sub OnCellMouseClick(ByVal e As DataGridViewCellMouseEventArgs)
			_ClickedRowIndex = e.RowIndex
			_ClickedColumnIndex = e.ColumnIndex
			MyBase.OnCellMouseClick(e)
		End Sub

		<Browsable(False)>
		ReadOnly Property ClickedRowIndex() As Integer
			Get
				Return _ClickedRowIndex
			End Get
		End Property

		<Browsable(False)>
		ReadOnly Property ClickedRow() As DataGridViewRow
			Get
				If _ClickedRowIndex < 0 Then Return Nothing
				Return Rows(_ClickedRowIndex)
			End Get
		End Property

		<Browsable(False)>
		ReadOnly Property ClickedColumnIndex() As Integer
			Get
				Return _ClickedColumnIndex
			End Get
		End Property

		<Browsable(False)>
		ReadOnly Property ClickedColumn() As DataGridViewColumn
			Get
				If _ClickedColumnIndex < 0 Then Return Nothing
				Return Columns(_ClickedColumnIndex)
			End Get
		End Property

		<Browsable(False)>
		ReadOnly Property ClickedCell() As DataGridViewCell
			Get
				' Header positions (-1) are resolved by Cell to header cells instead of throwing.
				Return Cell(_ClickedRowIndex, ClickedColumnIndex)
			End Get
		End Property

		<Browsable(False)>
		ReadOnly Property IsClickedCellHeader() As Boolean
			Get
				' Also True for the top-left corner, where both indexes are -1.
				Return _ClickedColumnIndex = -1 OrElse _ClickedRowIndex = -1
			End Get
		End Property
#End Region

#Region "Reordering"
		Private _UserClickedColumnHeader As Boolean
		Private _CustomEventsColumn As DataGridViewColumn
		Private _OldDisplayIndex As Integer = -1
		Private _UserReorderedColumns As Boolean

		''' <summary>
		''' Both flag groups are cleared at the start of every press, so flags left over from a
		''' press that ended elsewhere are not reported. Only a column header (row -1, column not
		''' -1) arms the header flag and records the column's original display position.
		''' </summary>
		Protected Overrides Sub OnCellMouseDown(ByVal e As DataGridViewCellMouseEventArgs)
			MyBase.OnCellMouseDown(e)

			ResetColumnDragDropFlags()
			ResetColumnResizingFlags()

			If e.RowIndex = -1 AndAlso e.ColumnIndex > -1 Then
				_UserClickedColumnHeader = True
				_CustomEventsColumn = Columns(e.ColumnIndex)
				_OldDisplayIndex = _CustomEventsColumn.DisplayIndex
			End If
		End Sub

		''' <summary>
		''' Events fire only if a display-index or width change happened during this header press.
		''' Both report the column that was pressed, and all flags are cleared afterwards.
		''' </summary>
		Protected Overrides Sub OnCellMouseUp(ByVal e As DataGridViewCellMouseEventArgs)
			MyBase.OnCellMouseUp(e)

			If _UserReorderedColumns Then
				OnColumnDragDropped(New GridViewColumnDragDroppedEventArgs(_CustomEventsColumn.Name, _OldDisplayIndex, _CustomEventsColumn.DisplayIndex))
			End If
			If _UserResizedColumns Then
				OnUserResizedColumn(New DataGridViewColumnEventArgs(_CustomEventsColumn))
			End If

			ResetColumnResizingFlags()
			ResetColumnDragDropFlags()
		End Sub

		Public Event ColumnDragDropped(sender As Object, e As GridViewColumnDragDroppedEventArgs)
		Protected Overridable Sub OnColumnDragDropped(e As GridViewColumnDragDroppedEventArgs)
			RaiseEvent ColumnDragDropped(Me, e)
		End Sub

		''' <summary>
		''' The flag is assigned rather than accumulated. It stays True through a header press, and
		''' a display-index change made by code outside a press sets it back to False.
		''' </summary>
		Protected Overrides Sub OnColumnDisplayIndexChanged(ByVal e As DataGridViewColumnEventArgs)
			MyBase.OnColumnDisplayIndexChanged(e)

			'If column order is changed while user clicked a header, column was reordered by user
			_UserReorderedColumns = _UserClickedColumnHeader
		End Sub

		Private Sub ResetColumnDragDropFlags()
			_UserClickedColumnHeader = False
			_CustomEventsColumn = Nothing
			_OldDisplayIndex = -1
			_UserReorderedColumns = False
		End Sub
#End Region

#Region "Resize"
		Private _UserResizedColumns As Boolean

		Public Event UserResizedColumn(sender As Object, e As DataGridViewColumnEventArgs)
		Protected Overridable Sub OnUserResizedColumn(e As DataGridViewColumnEventArgs)
			RaiseEvent UserResizedColumn(Me, e)
		End Sub

		''' <summary>
		''' Set the same way as in OnColumnDisplayIndexChanged: only a width change during a header
		''' press counts as a user resize.
		''' </summary>
		Protected Overrides Sub OnColumnWidthChanged(ByVal e As DataGridViewColumnEventArgs)
			MyBase.OnColumnWidthChanged(e)

			'If column is resized while user clicked on the header, column has been resized by user
			_UserResizedColumns = _UserClickedColumnHeader
		End Sub

		Private Sub ResetColumnResizingFlags()
			_UserClickedColumnHeader = False
			_UserResizedColumns = False
		End Sub
#End Region

#Region "Cell"
		''' <summary>
		''' A value of -1 for either index selects the matching header cell, and -1 for both selects
		''' the top-left header cell.
		''' </summary>
		Public Function Cell(row As Integer, column As Integer) As DataGridViewCell
			If row = -1 Then
				If column = -1 Then
					Return TopLeftHeaderCell
				Else
					Return Columns(column).HeaderCell
				End If
			Else
				If column = -1 Then
					Return Rows(row).HeaderCell
				Else
					Return Rows(row).Cells(column)
				End If
			End If
		End Function
#End Region

#Region "Save/restore state"
		Private _SavedState As GridUserState
		''' <summary>
		''' Stores row positions rather than row objects, so a restore after reloading data selects
		''' whichever rows then sit at those indexes.
		''' </summary>
		Private Structure GridUserState
			Public ReadOnly SelectedIndexes() As Integer
			Public ReadOnly ScrollRowIndex As Integer
			Public ReadOnly HScrollOffset As Integer
			Public Sub New(grid As DataGridView)
				SelectedIndexes = (From sr As DataGridViewRow In grid.SelectedRows Order By sr.Index Select sr.Index).ToArray
				ScrollRowIndex = grid.FirstDisplayedScrollingRowIndex
				HScrollOffset = grid.HorizontalScrollingOffset
			End Sub
		End Structure

		Public Sub SaveUserState()
			_SavedState = New GridUserState(Me)
		End Sub

		''' <summary>
		''' When False, SelectionChanged events raised while a selection is being restored are
		''' swallowed.
		''' </summary>
		Private _RaiseRestoreStateSelectionEvents As Boolean
		<Category("User State")>
		Property RaiseRestoreStateSelectionEvents As Boolean
			Get
				Return _RaiseRestoreStateSelectionEvents
			End Get
			Set(value As Boolean)
				SetProperty(_RaiseRestoreStateSelectionEvents, value)
			End Set
		End Property

		Private _IsRestoringUserState As Boolean
		''' <summary>
		''' Scroll, horizontal offset and selection are restored in separate Try blocks, so a
		''' failure in one does not stop the others. Errors are collected only when throwEx is set
		''' and are then thrown together at the end; otherwise they are dropped.
		''' </summary>
		Public Sub RestoreUserState(throwEx As Boolean)
			'Try to restore visibile row, scroll offset and selected rows.
			Dim exceptions As New List(Of Exception)()

			Try
				' The saved row is clamped to the last row. A result of 0 or less, for example -1
				' on an empty grid, is not applied.
				Dim tmp As Integer = Math.Min(RowCount - 1, _SavedState.ScrollRowIndex)
				If tmp > 0 Then FirstDisplayedScrollingRowIndex = tmp
			Catch ex As Exception
				If throwEx Then exceptions.Add(ex)
			End Try

			Try
				HorizontalScrollingOffset = _SavedState.HScrollOffset
			Catch ex As Exception
				If throwEx Then exceptions.Add(ex)
			End Try

			Try
				Try
					_IsRestoringUserState = True
					ClearSelection()
					For Each index As Integer In _SavedState.SelectedIndexes
						If index >= 0 AndAlso index < RowCount Then Rows.Item(index).Selected = True
					Next
				Catch ex As Exception
					If throwEx Then exceptions.Add(ex)
				End Try
			Finally
				_IsRestoringUserState = False
				' Runs after the flag has been cleared, so listeners always get exactly one
				' SelectionChanged once the restore is finished, even when the per-row events were
				' suppressed.
				OnSelectionChanged(New EventArgs()) 'Set to uninitialized state
			End Try

			If exceptions.Count > 0 AndAlso throwEx Then
				Throw New System.AggregateException("Execption(s) occured while restoring grid state.", exceptions)
			End If
		End Sub

		Protected Overrides Sub OnSelectionChanged(e As EventArgs)
			If _IsRestoringUserState And Not RaiseRestoreStateSelectionEvents Then
				Exit Sub
			End If
			MyBase.OnSelectionChanged(e)
		End Sub
#End Region

#Region "Row resize"
		Private _ResizeAllRows As Boolean = False
		Private Const MIN_ROW_HEIGHT As Integer = 3

		<Category("Appearance")>
		<Description("Get or set whether to keep row height the same for all rows")>
		<DefaultValue(False)>
		Public Property ResizeAllRows() As Boolean
			Get
				Return _ResizeAllRows
			End Get
			Set(value As Boolean)
				If SetProperty(_ResizeAllRows, value) Then
					Invalidate()
				End If
			End Set
		End Property

		Public Sub SetSharedRowHeight(Height As Integer)
			RowTemplate.Height = Height
		End Sub

		''' <summary>
		''' Heights below MIN_ROW_HEIGHT are raised to it; for example, 1 becomes 3. Existing rows
		''' are updated only when the template minimum actually changes.
		''' </summary>
		Public Sub SetMinimumRowHeight(Height As Integer)
			Dim minHeight As Integer = Math.Max(Height, MIN_ROW_HEIGHT)
			If Not Object.Equals(Me.RowTemplate.MinimumHeight, minHeight) Then
				Me.RowTemplate.MinimumHeight = minHeight
				For Each row As DataGridViewRow In Me.Rows
					row.MinimumHeight = minHeight
				Next
			End If
		End Sub

		''' <summary>
		''' When a user changes one row's height, that height becomes the template height.
		''' OnRowHeightInfoNeeded then hands it to every row, so all rows follow the change. This
		''' applies only while ResizeAllRows is on and AutoSizeRowsMode is None.
		''' </summary>
		Protected Overrides Sub OnRowHeightInfoPushed(e As DataGridViewRowHeightInfoPushedEventArgs)
			MyBase.OnRowHeightInfoPushed(e)

			If ResizeAllRows AndAlso AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None Then
				RowTemplate.Height = e.Height
				OnSharedRowHeightChanged(New DataGridViewSharedRowHeightChangedEventArgs(e.Height))
			End If
		End Sub

		''' <summary>
		''' The row height is replaced only in the shared-height mode, but the minimum height always
		''' comes from the template set by SetMinimumRowHeight.
		''' </summary>
		Protected Overrides Sub OnRowHeightInfoNeeded(e As DataGridViewRowHeightInfoNeededEventArgs)
			If ResizeAllRows AndAlso AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None Then
				e.Height = RowTemplate.Height
			End If
			e.MinimumHeight = RowTemplate.MinimumHeight
			MyBase.OnRowHeightInfoNeeded(e)
		End Sub

		Public Event SharedRowHeightChanged(Sendersender As Object, e As DataGridViewSharedRowHeightChangedEventArgs)
		Protected Overridable Sub OnSharedRowHeightChanged(e As DataGridViewSharedRowHeightChangedEventArgs)
			RaiseEvent SharedRowHeightChanged(Me, e)
		End Sub
#End Region

	End Class
End Namespace
