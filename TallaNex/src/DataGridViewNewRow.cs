/*
 * Extends DataGridView with a labelled, restyled new row and two action columns. Hovering the new
 * row sets a hand cursor and repaints it, so that cell painting and formatting apply NewRowStyle
 * and show NewRowLabel. Clicking it runs form validation with the current cell marked dirty. Mouse
 * down in ReorderingColumnIndex starts a drag, during which DragOver moves the bound item inside
 * DataSource, and drag leave or drop raises ReorderedItems once. A click in DeletingColumnIndex
 * removes the row's item from DataSource. Both actions use DataSource through dynamic, so it must
 * offer Count, an indexer, RemoveAt and Insert at run time.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing;

namespace TallaNex
{
    public class DataGridViewNewRow : System.Windows.Forms.DataGridView
    {
        #region New Row Custom Handling
        private string _NewRowLabel = "Add Row...";
        private int _NewRowLabelColumnIndex = 0;
        private DataGridViewCellStyle _NewRowStyle = new DataGridViewCellStyle();

        [Category("New Row")]
        public bool HandCursorOnNewRow { get; set; } = true;

        [Category("New Row")]
        public bool NewRowSelectionStyleOnHover { get; set; } = true;

        private bool _isNewRowHover = false;


        [Category("New Row")]
        public string NewRowLabel
        {
            get { return _NewRowLabel; }
            set
            {
                _NewRowLabel = value;
                // NewRowIndex is -1 when the grid shows no new row, so there is nothing to
                // repaint.
                if (NewRowIndex >= 0)
                    InvalidateRow(NewRowIndex);
            }
        }

        [Category("New Row")]
        public int NewRowLabelColumnIndex
        {
            get { return _NewRowLabelColumnIndex; }
            set
            {
                _NewRowLabelColumnIndex = value;
                if (NewRowIndex >= 0)
                    InvalidateRow(NewRowIndex);
            }
        }

        [Category("New Row")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public DataGridViewCellStyle NewRowStyle
        {
            get { return _NewRowStyle; }
            set
            {
                _NewRowStyle = value;
                if (NewRowIndex >= 0)
                    InvalidateRow(NewRowIndex);
            }
        }

        #endregion

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);

            if (!HandCursorOnNewRow) return;

            // NewRowIndex is -1 when the grid shows no new row, and a hit outside any row also
            // gives -1, so that case does not count as hovering the new row.
            var lastValue = NewRowIndex >= 0 && (HitTest(e.X, e.Y).RowIndex == NewRowIndex);
            // Acting only on a change avoids resetting the cursor and repainting on every mouse
            // move.
            if (_isNewRowHover != lastValue)
            {
                _isNewRowHover = lastValue;

                if (_isNewRowHover)
                    this.Cursor = Cursors.Hand;
                else
                    this.Cursor = this.DefaultCursor;
                // The repaint lets OnCellPainting switch the hover colours on or off.
                if (NewRowIndex >= 0)
                    InvalidateRow(NewRowIndex);
            }       
        }

        protected override void OnCellPainting(DataGridViewCellPaintingEventArgs e)
        {
            // RowIndex -1 is a header row, which is skipped even when the grid shows no new row.
            if (e.RowIndex >= 0 && e.RowIndex == NewRowIndex)
            {
                e.AdvancedBorderStyle.Bottom = DataGridViewAdvancedCellBorderStyle.None;
                e.CellStyle.Override(NewRowStyle, false);

                // While hovered, the text is drawn in the selection fore colour so the row looks
                // selected.
                if (NewRowSelectionStyleOnHover && _isNewRowHover)
                {                    
                    e.CellStyle.SelectionForeColor = NewRowStyle.SelectionForeColor;
                    e.CellStyle.ForeColor = NewRowStyle.SelectionForeColor;
                }
            }
            base.OnCellPainting(e);
        }

        protected override void OnCellFormatting(DataGridViewCellFormattingEventArgs e)
        {
            // Only the text request for the label column is replaced. Example: with index 0,
            // column 0 of the new row reads "Add Row...", while image columns, which ask for other
            // types, are untouched.
            if (e.RowIndex == NewRowIndex && e.DesiredType == typeof(string) && e.ColumnIndex == NewRowLabelColumnIndex)
            {
                e.Value = NewRowLabel;
                e.FormattingApplied = true;
            }
            base.OnCellFormatting(e);
        }

        protected override void OnCellClick(DataGridViewCellEventArgs e)
        {            
            // Runs after base so CellClick handlers see the click first. Parent must be inside a
            // form, since FindForm's result is used directly.
            base.OnCellClick(e);
            if (e.RowIndex != NewRowIndex) return;

            // Marks the current cell dirty, validates the form, then clears the flag.
            // OnSelectionChanged runs afterwards so selection handlers see the clicked new row.
            NotifyCurrentCellDirty(true);
            Parent.FindForm().Validate();
            NotifyCurrentCellDirty(false);
            OnSelectionChanged(EventArgs.Empty);
        }

        #region Interactive Columns

        [Category("Interactive Columns")]
        public int ReorderingColumnIndex { get; set; } = -1;
        private int _dragSourceIndex = -1;
        private object _draggedItem = null;
        private bool _isReordering = false;
        private int _didReordered = 0;
        public bool isReordering { get { return _isReordering; } }

        protected override void OnCellMouseDown(DataGridViewCellMouseEventArgs e)
        {
            base.OnCellMouseDown(e);
            if (e.ColumnIndex == ReorderingColumnIndex && e.RowIndex != NewRowIndex)
            {
                _dragSourceIndex = e.RowIndex;
                _draggedItem = Rows[e.RowIndex].DataBoundItem;
                // DoDragDrop does not return until the drag ends, and the OnDragOver calls
                // meanwhile move the item.
                this.DoDragDrop(_draggedItem, DragDropEffects.Move);
            }
        }

        protected override void OnDragOver(DragEventArgs e)
        {
            base.OnDragOver(e);

            if (_dragSourceIndex < 0 || _draggedItem == null) return;

            // Set for the whole move and cleared in finally, even on early return, so a call
            // arriving mid-move does nothing.
            if (_isReordering) return;
            try
            {
                _isReordering = true;

                var dropLocation = this.PointToClient(new Point(e.X, e.Y));
                var hit = HitTest(dropLocation.X, dropLocation.Y);
                int targetIndex = hit.RowIndex;
                // Removing the source and inserting at the hovered index leaves the item at the
                // hovered row. Example: dragging row 1 over row 3 removes it and inserts at 3.

                dynamic ds = DataSource;

                // Valid targets are 0..Count-1. Example: with 4 items, the new row is index 4 and
                // only rows 0 to 3 accept the item.
                if (targetIndex == NewRowIndex || targetIndex < 0 || targetIndex > ds.Count - 1) return; // outside or at new row

                e.Effect = DragDropEffects.Move;

                if (targetIndex != _dragSourceIndex)
                {
                    var testItem = ds[_dragSourceIndex];
                    // If the list changed so the tracked index no longer holds the dragged item,
                    // nothing moves.
                    if (!Equals(testItem, _draggedItem)) return; // not the dragged item

                    ds.RemoveAt(_dragSourceIndex);
                    ds.Insert(targetIndex, testItem);
                    // Tracking the new position lets later DragOver calls move it again. Dragging
                    // row 1 over rows 2 and 3 gives two moves, 1→2 and 2→3, both counted in
                    // _didReordered.
                    _dragSourceIndex = targetIndex;

                    // maintain selection
                    ClearSelection();
                    // Assumes the grid's rows already match the list after Insert.
                    Rows[targetIndex].Selected = true; // Re-select the moved row

                    _didReordered++;
                }
            }
            finally
            {
                _isReordering = false;
            }
        }

        #region Reordering Events
        public delegate void ReorderedItemsHandler(object sender, EventArgs e);
        public event ReorderedItemsHandler ReorderedItems;

        protected override void OnDragLeave(EventArgs e)
        {
            base.OnDragLeave(e);
            completeDrop();
        }
        protected override void OnDragDrop(DragEventArgs drgevent)
        {
            base.OnDragDrop(drgevent);
            completeDrop();
        }
        /// <summary>
        /// Raises ReorderedItems at most once per drag, however many moves happened, and resets the
        /// count. It runs for both drag leave and drop.
        /// </summary>
        private void completeDrop()
        {
            if (_didReordered > 0)
                ReorderedItems?.Invoke(this, EventArgs.Empty);
            _didReordered = 0;
        }
        private void ResetDrag()
        {
            _dragSourceIndex = -1;
            _draggedItem = null;
            _isReordering = false;
            _didReordered = 0;
        }
        #endregion

        [Category("Interactive Columns")]
        public int DeletingColumnIndex { get; set; } = -1;

        protected override void OnCellMouseClick(DataGridViewCellMouseEventArgs e)
        {
            base.OnCellMouseClick(e);
            // make sure we are a valid deletable row cell
            if (e.ColumnIndex == DeletingColumnIndex && e.RowIndex >= 0 && e.RowIndex != NewRowIndex)
            {
                dynamic ds = DataSource;

                // Deleting row 3 removes item 3, and the grid rows follow the bound list.
                ds.RemoveAt(e.RowIndex);

                // Check if SelectedRows is empty or does not contain a valid row
                if ((SelectedRows.Count == 0 || SelectedRows[0].IsNewRow) && RowCount > 0 && !Rows[0].IsNewRow)
                {
                    // Select the previous row or the first row if there are no previous rows
                    Rows[Math.Max(0, e.RowIndex - 1)].Selected = true;
                }
            }
        }
        #endregion        
        public DataGridViewNewRow()
        {
            // Double buffering reduces flicker from the repaints triggered on hover.
            this.DoubleBuffered = true;
        }
    }
}
