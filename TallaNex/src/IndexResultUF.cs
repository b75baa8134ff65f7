/*
 * Dialog that reports an indexing run: labels show the title and message, a read-only box holds
 * the log, and a details grid binds an IndexMonitor array. The errors tab is removed at
 * construction and added back only when non-empty error text is set. The grid colours the status
 * cell and shortens file paths to their file name. From its first visibility change onward, it
 * enlarges the selected row.
 */
using System;
using System.IO;
using System.Windows.Forms;

namespace TallaNex
{
    public partial class IndexResultUF : Form
    {
        bool _loaded = false;

        public IndexResultUF()
        {
            InitializeComponent();

            // The errors tab stays hidden until the Errors setter receives text.
            LogTC.TabPages.Remove(ErrorsTP);
        }

        public string Title
        {
            get { return TitleLbl.Text; }
            set { TitleLbl.Text = value; }
        }

        public string Message
        {
            get { return MessageLbl.Text; }
            set { MessageLbl.Text = value; }
        }

        public string Errors
        {
            get { return errorsTB.Text; }
            set
            {
                errorsTB.Text = value;

                // A TabCount of 2 means the errors tab is still out, so it is added once and later
                // non-empty sets do not add it again.
                if (!string.IsNullOrEmpty(value) && LogTC.TabCount == 2)
                    LogTC.TabPages.Add(ErrorsTP);
            }
        }

        public string Log
        {
            get { return LogTB.Text; }
            set { LogTB.Text = value; }
        }

        public IndexMonitor[] Monitors
        {
            set
            {
                // Only the designer columns, matched by DataPropertyName, are shown.
                MonitorsDGV.AutoGenerateColumns = false;
                MonitorsDGV.DataSource = value;
            }
        }

        private void MonitorsDGC_CellPainting(object sender, DataGridViewCellPaintingEventArgs e)
        {
            // RowIndex -1 is the header row, which keeps its default look.
            if (e.ColumnIndex == StatusDGC.Index && e.RowIndex >= 0)
            {
                if (e.Value.ToString() == IndexStatus.Error.ToString())
                {
                    e.CellStyle.BackColor = System.Drawing.Color.FromArgb(252, 157, 157);
                    e.CellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(252, 157, 157);
                }
                else if (e.Value.ToString() == IndexStatus.Success.ToString())
                {
                    e.CellStyle.BackColor = System.Drawing.Color.FromArgb(148, 209, 175);
                    e.CellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(148, 209, 175);
                }
            }
        }

        private void MonitorsDGV_SelectionChanged(object sender, EventArgs e)
        {
            DataGridViewRow row = null;

            if (MonitorsDGV.SelectedRows.Count > 0)
                row = MonitorsDGV.SelectedRows[0];

            foreach (DataGridViewRow r in MonitorsDGV.Rows)
            {
                // The selected row grows to 180 pixels, and every other row returns to the
                // 30-pixel template height.
                if (r == row)
                    r.Height = 180;
                else
                    r.Height = MonitorsDGV.RowTemplate.Height;
            }
        }

        private void MonitorsDGV_VisibleChanged(object sender, EventArgs e)
        {
            if (_loaded)
                return;

            // Selection is cleared before the handler is attached, so no row starts enlarged;
            // _loaded limits this to the first visibility change.
            MonitorsDGV.ClearSelection();
            MonitorsDGV.SelectionChanged += MonitorsDGV_SelectionChanged;

            _loaded = true;
        }

        private void MonitorsDGV_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            if (e.ColumnIndex == FileNameDGC.Index && e.RowIndex >= 0)
            {
                try
                {
                    // The full path goes to the tooltip and the cell shows only the name, e.g.
                    // C:\models\a.ifc becomes a.ifc; any exception leaves the value unformatted.
                    MonitorsDGV.Rows[e.RowIndex].Cells[e.ColumnIndex].ToolTipText = e.Value.ToString();
                    e.Value = Path.GetFileName(e.Value.ToString());
                    e.FormattingApplied = true;
                }
                catch (Exception) { }
            }
        }
    }
}
