/*
 * Gives a DataGridView image column hover behaviour: each cell shows the column's ActiveImage
 * under the mouse, the column's Image when its row is selected, and a blank 1x1 bitmap otherwise.
 * The column hooks CellMouseMove on its owning grid, remembers the last hovered cell, and
 * invalidates the old and new cell when the pointer crosses a cell boundary. Those repaints run
 * the cell's Paint, which picks the image from the live mouse position and the row's selection
 * state.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using System.Drawing;

namespace TallaNex
{
    public class DataGridViewImageInteractiveColumn : DataGridViewImageColumn
    {
        public Image ActiveImage { get; set; }

        /// <summary>
        /// The cast holds because base.Clone returns an instance of this runtime type. ActiveImage
        /// belongs to this subclass, so it is copied here or clones would lose the hover image.
        /// </summary>
        public override object Clone()
        {
            DataGridViewImageInteractiveColumn c = (DataGridViewImageInteractiveColumn)base.Clone();
            c.ActiveImage = this.ActiveImage;
            return c;
        }

        #region Interactive column logic

        private DataGridView _MonitoredGrid = null;
        private Point _hoveredCell = new Point(-1, -1);

        public DataGridViewImageInteractiveColumn()
        {
            this.CellTemplate = new DataGridViewInteractiveImageCell();
        }

        /// <summary>
        /// Detaching from the previous grid before attaching keeps one handler on the current grid.
        /// A column removed from its grid gets null here and stops listening.
        /// </summary>
        protected override void OnDataGridViewChanged()
        {
            base.OnDataGridViewChanged();
            if (_MonitoredGrid != null)
                _MonitoredGrid.CellMouseMove -= new DataGridViewCellMouseEventHandler(MouseMove);
            _MonitoredGrid = this.DataGridView;
            if (_MonitoredGrid != null)
                _MonitoredGrid.CellMouseMove += new DataGridViewCellMouseEventHandler(MouseMove);
        }

        /// <summary>
        /// Rejects -1 header indexes and a stored cell whose row or column no longer exists.
        /// </summary>
        private Boolean isValidCellAddress(Point p)
        {
            return p.Y >= 0 && p.Y < _MonitoredGrid.Rows.Count &&
            p.X >= 0 && p.X < _MonitoredGrid.Columns.Count;
        }

        private void MouseMove(object sender, DataGridViewCellMouseEventArgs e)
        {
            Point currentHoveredCell = new Point(e.ColumnIndex, e.RowIndex);

            if (_hoveredCell != currentHoveredCell) //mouse has moved to another cell
            {
                var isNewRowHover = (currentHoveredCell.Y == DataGridView.NewRowIndex);
                // Only columns of exactly this type count; headers give X = -1 and count as
                // non-interactive.
                var isCurrentColumnInteractive = currentHoveredCell.X > -1 && DataGridView.Columns[currentHoveredCell.X].GetType() == typeof(DataGridViewImageInteractiveColumn);
                var isPreviousColumnInteractive = _hoveredCell.X > -1 && this.DataGridView.Columns[_hoveredCell.X].GetType() == typeof(DataGridViewImageInteractiveColumn);
                // Example: moving from a text column at X=0 to this column at X=2 sets the hand.
                // Moving between two interactive columns leaves the cursor alone, and hovering the
                // new row never changes it.
                var change = isCurrentColumnInteractive != isPreviousColumnInteractive && !isNewRowHover;

                if (change)
                {
                    if (isCurrentColumnInteractive && !isNewRowHover)
                        this.DataGridView.Cursor = Cursors.Hand;
                    else
                        this.DataGridView.Cursor = Cursors.Default;
                }

                if (isValidCellAddress(_hoveredCell))
                    _MonitoredGrid.InvalidateCell(_hoveredCell.X, _hoveredCell.Y); //necessary to make cell image change to not-hover
                _hoveredCell = currentHoveredCell;
                if (isValidCellAddress(_hoveredCell))
                    _MonitoredGrid.InvalidateCell(_hoveredCell.X, _hoveredCell.Y); //necessary to make cell image visible
            }
        }
        #endregion
    }

    public class DataGridViewInteractiveImageCell : DataGridViewImageCell
    {
        static Image _NullBitmap = new Bitmap(1, 1);
        protected override void Paint(
       Graphics graphics,
       Rectangle clipBounds,
       Rectangle cellBounds,
       int rowIndex,
       DataGridViewElementStates elementState,
       object value,
       object formattedValue,
       string errorText,
       DataGridViewCellStyle cellStyle,
       DataGridViewAdvancedBorderStyle advancedBorderStyle,
       DataGridViewPaintParts paintParts)
        {
            // The new row is always blank. Hover wins over selection.
            if (rowIndex != this.DataGridView.NewRowIndex)
            {
                if (this.DataGridView.GetCellDisplayRectangle(this.ColumnIndex, rowIndex, false).Contains(this.DataGridView.PointToClient(Control.MousePosition)))
                    value = ((DataGridViewImageInteractiveColumn)OwningColumn).ActiveImage;
                else if ((elementState & DataGridViewElementStates.Selected) == DataGridViewElementStates.Selected)
                    value = ((DataGridViewImageInteractiveColumn)OwningColumn).Image;
                else
                    value = _NullBitmap;
            }
            else
                value = _NullBitmap;


            // The base paints from formattedValue, so it must be replaced too.
            formattedValue = value;
            base.Paint(
                graphics,
                clipBounds,
                cellBounds,
                rowIndex,
                elementState,
                value,
                formattedValue,
                errorText,
                cellStyle,
                advancedBorderStyle,
                paintParts);
        }
    }
}
