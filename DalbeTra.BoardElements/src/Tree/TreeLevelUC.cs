/*
 * A WinForms control that edits one tree level: its combo boxes and fields are bound to a
 * TreeElementLevel, and rows are shown or hidden to match the chosen level type and label mode.
 * The control registers itself as an application-wide message filter so it can highlight itself
 * and reveal its add buttons while the cursor is over it. Add, move and delete clicks become
 * events carrying this control as the source, so a host can change its list of levels. Dispose
 * removes the filter that init adds.
 */
using DalbeTra.Api;
using DalbeTra.Api.Gui;
using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace DalbeTra.BoardElements.Tree
{
    public partial class TreeLevelUC : UserControl, System.Windows.Forms.IMessageFilter
    {
        private const int WM_MOUSEMOVE = 0x0200;
        /// <summary>
        /// Remembers whether the cursor was inside on an earlier message, so colors and buttons
        /// change only when the cursor crosses the edge.
        /// </summary>
        private bool __MOUSE_IN = false;

        /// <summary>
        /// Runs for messages in the application's message loop and always returns false, so no
        /// message is consumed. It tests the screen cursor position against the client area rather
        /// than the message coordinates, so it still sees the cursor while it is over a child
        /// control.
        /// </summary>
        public bool PreFilterMessage(ref Message m)
        {
            // While hidden, disabled or on a form that cannot take focus, the hover state is left
            // unchanged.
            if (!Visible || !Enabled || ParentForm == null || !ParentForm.Visible || !ParentForm.CanFocus)
                return false;

            Point pos = Control.MousePosition;

            // Leaving is acted on only for a mouse-move message, while entering is acted on for
            // any message that finds the cursor inside.
            if (!ClientRectangle.Contains(PointToClient(pos)))
            {
                if (__MOUSE_IN && m.Msg == WM_MOUSEMOVE)
                {
                    __MOUSE_IN = false;
                    ControlsTylt.BackColor = Parent.BackColor;
                    AddAfterBtn.Visible = false;
                    AddBeforeBtn.Visible = false;
                }
            }
            else
            {
                if (!__MOUSE_IN)
                {
                    __MOUSE_IN = true;
                    ControlsTylt.BackColor = Color.WhiteSmoke;
                    AddAfterBtn.Visible = true;
                    AddBeforeBtn.Visible = true;
                }
            }

            return false;
        }

        public delegate void AddBeforeHandler(object source, EventArgs e);
        public delegate void AddAfterHandler(object source, EventArgs e);
        public delegate void MoveUpHandler(object source, EventArgs e);
        public delegate void MoveDownHandler(object source, EventArgs e);
        public delegate void DeleteHandler(object source, EventArgs e);

        /// <summary>
        /// With no level bound, the index shows "?", the separator lines are hidden and the bottom
        /// add strip is shown.
        /// </summary>
        public TreeLevelUC()
        {
            InitializeComponent();
            init();

            IndexLbl.Text = "?";
            SeparatorPnl1.Visible = false;
            SeparatorPnl2.Visible = false;
            AddAfterBottomPnl.Visible = true;
        }

        /// <summary>
        /// The index is zero-based: for index 0 the label reads "#1", both separator lines stay
        /// hidden, and the top strip loses its vertical padding.
        /// </summary>
        public TreeLevelUC(SensDataView view, TreeElementLevel level, int index, bool isLast)
        {
            InitializeComponent();
            init();

            IndexLbl.Text = $"#{index + 1}";
            SeparatorPnl1.Visible = index > 0;
            SeparatorPnl2.Visible = index > 0;
            AddAfterBottomPnl.Visible = isLast;

            if (index == 0)
                TopSeparatorContainer.Padding = new Padding(TopSeparatorContainer.Padding.Left, 0, TopSeparatorContainer.Padding.Right, 0);

            BindLevel(view, level);
        }

        /// <summary>
        /// The enum lists are filled here, before any binding, so a bound SelectedItem has values
        /// to match against.
        /// </summary>
        private void init()
        {
            Application.AddMessageFilter(this);

            LabelModeCB.DataSource = Enum.GetValues(typeof(NodeDisplayMode));

            TypeCB.DataSource = Enum.GetValues(typeof(TreeLevelType));
        }

        /// <summary>
        /// Pressing Delete clears the selection.
        /// </summary>
        private void CB_KeyUp(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Delete)
                ((ComboBox)sender).SelectedItem = null;
        }

        /// <summary>
        /// Existing bindings are cleared first, so a control that is bound again does not stay tied
        /// to the level it had before. A null view gives a null column list.
        /// </summary>
        public void BindLevel(SensDataView view, TreeElementLevel level)
        {
            this.ClearBinding();

            TypeCB.SelectedItem = null;
            TypeCB.Bind("SelectedItem", level, "Type", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);

            var colNames = view?.ColumnsNames();
            bool hasCols = !colNames.IsNullOrEmpty();

            ColumnCB.DataSource = colNames;
            ColumnCB.SelectedItem = null;
            ColumnCB.Enabled = hasCols;
            ColumnCB.Bind("SelectedItem", level, "Field", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged).FormattingEnabled = true;

            // The other column combos each wrap the same list in their own BindingSource. Combos
            // that share one list object share a currency manager, so picking an item in one would
            // move the others.
            ParentColumnCB.DataSource = new BindingSource() { DataSource = colNames };
            ParentColumnCB.SelectedItem = null;
            ParentColumnCB.Enabled = hasCols;
            ParentColumnCB.Bind("SelectedItem", level, "ParentField", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged).FormattingEnabled = true;

            SplitTB.Bind("Text", level, "HierarchySeparators", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);
            ConcatenateCbx.Bind("Checked", level, "ConcatenateHierarchy", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);

            LabelModeCB.SelectedItem = null;
            LabelModeCB.Bind("SelectedItem", level, "DisplayMode", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);

            DisplayNameCB.DataSource = new BindingSource() { DataSource = colNames };
            DisplayNameCB.SelectedItem = null;
            DisplayNameCB.Enabled = hasCols;
            DisplayNameCB.Bind("SelectedItem", level, "DisplayNameField", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged).FormattingEnabled = true;
        }

        /// <summary>
        /// TypeCB and LabelModeCB keep their enum lists from init. Only the column combos lose
        /// their data source and are disabled.
        /// </summary>
        public void ClearBinding()
        {
            TypeCB.DataBindings.Clear();

            ColumnCB.DataBindings.Clear();
            ColumnCB.DataSource = null;
            ColumnCB.Enabled = false;

            ParentColumnCB.DataBindings.Clear();
            ParentColumnCB.DataSource = null;
            ParentColumnCB.Enabled = false;

            DisplayNameCB.DataBindings.Clear();
            DisplayNameCB.DataSource = null;
            DisplayNameCB.Enabled = false;

            SplitTB.DataBindings.Clear();
            ConcatenateCbx.DataBindings.Clear();

            LabelModeCB.DataBindings.Clear();
        }

        /// <summary>
        /// The label field row is shown only when a mode is selected and it is not None.
        /// </summary>
        private void LabelModeCB_SelectedIndexChanged(object sender, EventArgs e)
        {
            bool visible = LabelModeCB.SelectedItem != null && (NodeDisplayMode)LabelModeCB.SelectedItem != NodeDisplayMode.None;

            LabelLbl.Visible = visible;
            DisplayNameCB.Visible = visible;
        }

        /// <summary>
        /// The parent key row is shown only for ParentChild. The split text and the concatenate box
        /// are shown only for Split, and every other type hides both.
        /// </summary>
        private void TypeCB_SelectedIndexChanged(object sender, EventArgs e)
        {
            bool isDefined = TypeCB.SelectedItem != null;
            bool isParentChild = isDefined && (TreeLevelType)TypeCB.SelectedItem == TreeLevelType.ParentChild;
            bool isSplit = isDefined && (TreeLevelType)TypeCB.SelectedItem == TreeLevelType.Split;

            ParentLbl.Visible = isParentChild;
            ParentColumnCB.Visible = isParentChild;

            SplitLbl.Visible = isSplit;
            SplitTB.Visible = isSplit;
            ConcatenateCbx.Visible = isSplit;
        }

        public event AddBeforeHandler AddBefore;
        private void AddBeforeBtn_Click(object sender, EventArgs e) => AddBefore?.Invoke(this, EventArgs.Empty);

        public event AddAfterHandler AddAfter;
        private void AddAfterBtn_Click(object sender, EventArgs e) => AddAfter?.Invoke(this, EventArgs.Empty);

        public event MoveUpHandler MoveUp;
        private void MoveUpBtn_Click(object sender, EventArgs e) => MoveUp?.Invoke(this, EventArgs.Empty);

        public event MoveDownHandler MoveDown;
        private void MoveDownBtn_Click(object sender, EventArgs e) => MoveDown?.Invoke(this, EventArgs.Empty);

        public event DeleteHandler Delete;
        private void DeleteBtn_Click(object sender, EventArgs e) => Delete?.Invoke(this, EventArgs.Empty);

        /// <summary>
        /// Removing the filter stops the application from calling PreFilterMessage on this control
        /// after it is disposed.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                Application.RemoveMessageFilter(this);

                components?.Dispose();
            }

            base.Dispose(disposing);
        }
    }
}
