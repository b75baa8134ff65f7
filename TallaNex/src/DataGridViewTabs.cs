/*
 * A DataGridView that mirrors an attached TabControl as a strip of icon rows, one per tab page.
 * Assigning Tabs subscribes to page add, remove and selection events and rebuilds the rows.
 * Selecting a tab selects the matching row. Selecting a row swaps its icon for the next ImageList
 * image and makes that page current. Selected rows get a coloured bar painted in their first cell,
 * and the designer turns design-time clicks into row selection.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using System.Windows.Forms.Design;


namespace TallaNex
{
    [Designer(typeof(TabbedGridViewDesigner))]
    public class DataGridViewTabs : DataGridView
    {
        /// <summary>
        /// Inset of the highlight bar from the cell's top and bottom edges.
        /// </summary>
        private int _HighlightVerticalMargin = 2;
        public int HighlightVerticalMargin
        {
            get { return _HighlightVerticalMargin; }
            set { _HighlightVerticalMargin = value; }
        }
        /// <summary>
        /// Shifts only the bar's left edge; the width shrinks by the same amount, so the bar still
        /// reaches the right edge. E.g. cell X=0, width 20, margin 6 gives a bar from 6 to 20.
        /// </summary>
        private int _HighlightBorderMargin = 6;
        public int HighlightBorderMargin
        {
            get { return _HighlightBorderMargin; }
            set { _HighlightBorderMargin = value; }
        }

        /// <summary>
        /// The brush is rebuilt from this colour whenever HighlightColor is set.
        /// </summary>
        private Color _HighlightColor = Color.FromArgb(110, 155, 170);
        private Brush _HighlightBrush;

        public DataGridViewTabs()
        {
            DoubleBuffered = true;
            _HighlightBrush = new SolidBrush(_HighlightColor);
        }

        private TabControl _Tabs;
        public TabControl Tabs
        {
            get { return _Tabs; }
            set
            {
                // Reassigning the same control returns early, which avoids subscribing its
                // handlers twice.
                if (_Tabs == value)
                    return;

                // Detach from the previous control so its events stop rebuilding this grid.
                if (_Tabs != null)
                {
                    _Tabs.ControlAdded -= SyncTabsHandler;
                    _Tabs.ControlRemoved -= SyncTabsHandler;
                    _Tabs.SelectedIndexChanged -= SyncTabSelection;
                }

                _Tabs = value;
                if (_Tabs != null)
                {
                    _Tabs.ControlAdded += SyncTabsHandler;
                    _Tabs.ControlRemoved += SyncTabsHandler;
                    _Tabs.SelectedIndexChanged += SyncTabSelection;
                }

                // Rebuild at once; assigning null just clears the rows.
                SyncTabs();
            }
        }

        #region Synchronization
        private void SyncTabsHandler(object sender, ControlEventArgs e)
        {
            SyncTabs();
        }

        /// <summary>
        /// Needs at least two columns: column 1 takes the page's image and the page text as
        /// tooltip, and column 0 stays null. With no pages or no ImageList the grid is left empty.
        /// </summary>
        private void SyncTabs()
        {
            Rows.Clear();
            if (!HasTabPages() || _Tabs.ImageList == null) return;
            foreach (TabPage tp in _Tabs.TabPages)
            {
                Rows.Add(null, _Tabs.ImageList.Images[tp.ImageIndex]);
                Rows[Rows.Count - 1].Cells[1].ToolTipText = tp.Text;
            }
        }
        private void SyncTabSelection(object sender, EventArgs e)
        {
            if (!HasTabPages()) return;
            int currentIndex = _Tabs.SelectedIndex;
            // Skips selection when the rows lag behind the pages, e.g. when no ImageList let any
            // rows be built.
            if (Rows.Count <= currentIndex) return;
            Rows[currentIndex].Selected = true;
        }
        /// <summary>
        /// A selected row shows image ImageIndex+1, so the ImageList must hold each page's normal
        /// icon followed by its selected icon. E.g. ImageIndex 2 shows image 2 normally and 3 when
        /// selected. Setting SelectedTab can raise SelectedIndexChanged back into SyncTabSelection,
        /// which reselects the same row.
        /// </summary>
        protected override void OnSelectionChanged(EventArgs e)
        {
            base.OnSelectionChanged(e);
            if (!HasTabPages() || _Tabs.ImageList == null) return;
            foreach (DataGridViewRow row in Rows)
            {
                // Rows beyond the page count have no page to map to.
                if (_Tabs.TabPages.Count <= row.Index) break;
                TabPage tp = _Tabs.TabPages[row.Index];
                row.Cells[1].Value = row.Selected ?
                    _Tabs.ImageList.Images[tp.ImageIndex + 1] :
                    _Tabs.ImageList.Images[tp.ImageIndex];
                if (row.Selected) _Tabs.SelectedTab = tp;
            }
        }

        private bool HasTabPages()
        {
            return _Tabs?.TabPages != null && _Tabs.TabPages.Count > 0;
        }
        #endregion

        public Color HighlightColor
        {
            get { return _HighlightColor; }
            set
            {
                _HighlightColor = value;
                _HighlightBrush = new SolidBrush(value);
            }
        }
        /// <summary>
        /// Drawn after the base painting so the bar lies over the cell content, and only for
        /// selected data rows.
        /// </summary>
        protected override void OnRowPostPaint(DataGridViewRowPostPaintEventArgs e)
        {
            base.OnRowPostPaint(e);
            if (e.RowIndex < 0 ||
                (e.State & DataGridViewElementStates.Selected) != DataGridViewElementStates.Selected) return;

            Rectangle rect = GetCellDisplayRectangle(0, e.RowIndex, false);
            rect = new Rectangle(
                rect.X + HighlightBorderMargin, rect.Y + HighlightVerticalMargin,
                rect.Width - HighlightBorderMargin, rect.Height - 2 * HighlightVerticalMargin);
            e.Graphics.FillRectangle(_HighlightBrush, rect);
        }
    }

    /// <summary>
    /// At design time, swallows left-button-down and selects the row under the cursor instead of
    /// passing the click on.
    /// </summary>
    public class TabbedGridViewDesigner : ControlDesigner
    {
        private const int WM_LBUTTONDOWN = 0x0201;
        protected override void WndProc(ref Message m)
        {
            if (m.Msg == WM_LBUTTONDOWN)
            {
                SelectTab();
            }
            else base.WndProc(ref m);
        }
        private void SelectTab()
        {
            // Converts the screen mouse position to client coordinates for HitTest; clicks outside
            // any row give RowIndex -1 and are ignored.
            Point p = Control.PointToClient(Control.MousePosition);
            DataGridView dgv = Control as DataGridView;
            var result = dgv.HitTest(p.X, p.Y);
            if (result.RowIndex >= 0)
                dgv.Rows[result.RowIndex].Selected = true;
        }
    }
}
