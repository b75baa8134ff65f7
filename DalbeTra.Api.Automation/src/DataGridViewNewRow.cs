/*
 * A DataGridView that styles its new-row placeholder. Cells in that row are painted with an extra
 * style and no bottom border, and one chosen column shows a caption in place of its value. The
 * three properties hold the caption, the column index and the style. Each setter repaints the new
 * row if it exists, so changes show at once.
 */
using DalbeTra.Api.Gui;
using System.Windows.Forms;
using System.ComponentModel;

namespace DalbeTra.Api.Automation
{
    internal class DataGridViewNewRow : DataGridView
    {
        //fields.
        private string _NewRowLabel = "Add Row...";
        private int _NewRowLabelColumnIndex = 0;

        private DataGridViewCellStyle _NewRowStyle = new DataGridViewCellStyle();

        //-- properties.

        [Category("New Row")]
        public string NewRowLabel
        {
            get
            { 
                return _NewRowLabel;
            }
            set
            {
                _NewRowLabel = value;
                // NewRowIndex is -1 when the grid has no new row, so the repaint is skipped then.
                if (NewRowIndex >= 0) InvalidateRow(NewRowIndex);
            }
        }

        [Category("New Row")]
        public int NewRowLabelColumnIndex
        {
            get
            {
                return _NewRowLabelColumnIndex;
            }
            set
            {
                _NewRowLabelColumnIndex = value;
                if (NewRowIndex >= 0) InvalidateRow(NewRowIndex);
            }
        }


        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content), Category("New Row")]
        public DataGridViewCellStyle NewRowStyle
        {
            get
            {
                return _NewRowStyle;
            }
            set
            {
                _NewRowStyle = value;
                if (NewRowIndex >= 0) InvalidateRow(NewRowIndex);
            }
        }

        //-- 'special' painting.

        protected override void OnCellPainting(DataGridViewCellPaintingEventArgs e)
        {
            // The RowIndex >= 0 test keeps header cells out, since their index of -1 would match
            // NewRowIndex whenever no new row exists.
            if (e.RowIndex >= 0 && e.RowIndex == NewRowIndex)
            {
                e.AdvancedBorderStyle.Bottom = DataGridViewAdvancedCellBorderStyle.None;
                e.CellStyle.Override(NewRowStyle, false);
            }

            base.OnCellPainting(e);
        }

        //-- set the 'New Row' caption.

        protected override void OnCellFormatting(DataGridViewCellFormattingEventArgs e)
        {
            // Only string formatting is replaced, and only in the column matching
            // NewRowLabelColumnIndex, which is the first column by default.
            if (e.RowIndex == NewRowIndex && e.DesiredType == typeof(string) && e.ColumnIndex == NewRowLabelColumnIndex)
            {
                e.Value = NewRowLabel;
                e.FormattingApplied = true;
            }

            base.OnCellFormatting(e);
        }

}
}
