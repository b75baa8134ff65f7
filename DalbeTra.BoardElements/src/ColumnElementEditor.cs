/*
 * Lets the user pick, for a column element, an optional external project path, a view from the
 * board's parent node and a column from that view. The pickers form a chain: BindElement binds the
 * path box and calls BindView, which fills the view list and calls BindColumn, which fills the
 * column list from the selected view. Each Bind step first runs its matching Clear step, and each
 * Clear step also clears everything below it. The element's PropertyChanged event and the view
 * combo's SelectedIndexChanged event rerun the affected part of the chain. Derived editors can
 * append their own controls with AddControlRow.
 */
using System;
using System.Linq.Expressions;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DalbeTra.Api;
using DalbeTra.Api.Gui;

namespace DalbeTra.BoardElements
{
    public partial class ColumnElementEditor : UserControl
    {
        /// <summary>
        /// The element being edited; while it is null, the combos stay cleared and disabled.
        /// </summary>
        protected BoardColumnElement _Element;


        public ColumnElementEditor()
        {
            InitializeComponent();
        }
        public ColumnElementEditor(BoardColumnElement Element)
        {
            InitializeComponent();
            BindElement(Element);
        }

        #region Properties
        public SensDataView SelectedView
        {
            get
            {
                // Returns null when there is no list or no selection, and the as cast also gives
                // null if the selected item is not a SensDataView.
                if (ViewCB.DataSource == null || ViewCB.SelectedItem == null)
                    return null;
                else
                    return ViewCB.SelectedItem as SensDataView;

            }
        }

        public string SelectedColumn
        {
            get
            {
                if (ColumnCB.DataSource == null || ColumnCB.SelectedItem == null)
                    return null;
                else
                    return ColumnCB.SelectedItem.ToString();

            }
        }
        #endregion

        #region Binding

        private void ClearElementBinding()
        {
            ClearViewBinding();

            XRefPathTB.DataBindings.Clear();

            // Detaching the handler stops the previous element from driving this editor after a
            // rebind; Dispose calls this method too.
            if (_Element != null)
                _Element.PropertyChanged -= ElementPropertyChanged;
            SetXrefVisibility();
        }

        public void BindElement(BoardColumnElement Element)
        {
            // Binding the same element again does nothing, so the PropertyChanged handler is never
            // attached twice.
            if (object.Equals(_Element, Element))
                return;
            ClearElementBinding();
            _Element = Element;
            if (null == _Element)
                return;

            _Element.PropertyChanged += ElementPropertyChanged;

            GuiUtils.Bind(XRefPathTB, "Text", _Element, "ExternalProjectPath");
            SetXrefVisibility();

            BindView();

        }

        private void ClearViewBinding()
        {
            ClearColumnBinding();

            // The selection handler stays detached while the list is rebuilt, and BindView
            // reattaches it only after the data source and binding are set, so filling the list
            // does not fire extra BindColumn calls.
            ViewCB.SelectedIndexChanged -= ViewCB_SelectedItemChanged;
            ViewCB.DataBindings.Clear();
            ViewCB.DataSource = null;
            ViewCB.Enabled = false;
        }

        private void BindView()
        {

            ClearViewBinding();


            // Views come from the board's parent node; with no element, board or parent, the
            // method stops with both combos cleared and disabled.
            SensDataNode board = _Element?.Board?.Parent;
            if (board == null)
                return;

            ViewCB.DataSource = board.GetViews(_Element.ExternalProjectPath);
            ViewCB.DisplayMember = "FullPath";
            ViewCB.Enabled = ( ViewCB.Items.Count >0 );


            GuiUtils.Bind(ViewCB,"SelectedItem", _Element, "View").FormattingEnabled = true;

            BindColumn();

            ViewCB.SelectedIndexChanged += ViewCB_SelectedItemChanged;
        }

        private void ViewCB_SelectedItemChanged(object sender, EventArgs e)
        {
            BindColumn();
        }


        private void ClearColumnBinding()
        {
            ColumnCB.DataBindings.Clear();
            ColumnCB.DataSource = null;
            ColumnCB.Enabled = false ;
        }

        private void BindColumn()
        {
            ClearColumnBinding();

            // On utilise les entêtes pour récupérer la liste des attributs directement dans la vue : 
            if (SelectedView != null // Si on a une vue en cours
                && !SelectedView.DataLoaded ) // qui n'a pas été chargée
            {
                // A selected view that has not loaded its data is refreshed first so that
                // ColumnsNames can return its column headers; the wait cursor is restored in
                // finally even if the refresh throws.
                try
                {
                    Cursor = Cursors.WaitCursor;
                    SelectedView.Refresh(RefreshReason.ExplicitCurrentViewRefresh);
                }
                finally
                {
                    Cursor = Cursors.Default;
                }
            }

            // With no selected view the data source becomes null, so the column list stays empty
            // and disabled.
            ColumnCB.DataSource = SelectedView?.ColumnsNames();

            // Assigning a data source selects its first item; clearing the selection here keeps a
            // column from looking chosen before the binding to ColumnName is applied.
            ColumnCB.SelectedItem = null;
            ColumnCB.Enabled = (ColumnCB.Items.Count > 0);

            GuiUtils.Bind(ColumnCB, "SelectedItem", _Element, "ColumnName").FormattingEnabled = true;


        }

        private void ElementPropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            // A new project path rebuilds the view list and, through BindView, the column list; a
            // new view only rebuilds the columns.
            if (e.PropertyName == nameof(BoardColumnElement.ExternalProjectPath))
            {
                BindView();
            }
            if (e.PropertyName == nameof(BoardColumnElement.View))
            {
                BindColumn();
            }

        }


        #endregion

        #region View Related Events
        protected override void OnVisibleChanged(EventArgs e)
        {
            base.OnVisibleChanged(e);

            // When the editor is shown, a combo is cleared if the element has no view or no
            // column, so the list does not show an item the element does not hold.
            if (_Element?.View == null )
                ViewCB.SelectedItem = null;
            if (_Element?.ColumnName == null )
                ColumnCB.SelectedItem = null;

        }


        private void CB_KeyUp(object sender, KeyEventArgs e)
        {
            // Both combos use this handler, so Delete clears the selection of whichever one raised
            // the key event.
            if  (e.KeyCode == Keys.Delete)
                (sender as ComboBox).SelectedItem = null;
        }
        #endregion

        #region XrefPath Support
        private void XRefPathTB_TextChanged(object sender, EventArgs e)
        {
            // Errors from updating visibility while typing or leaving the box are swallowed, so
            // editing the path never shows an error.
            try
            {
                SetXrefVisibility();

            }
            catch { }
        }

        private void XRefPathTB_Leave(object sender, EventArgs e)
        {
            try
            {
                SetXrefVisibility();

            }
            catch { }
        }

        private void XRefPathBtn_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            try
            {
                string userFile = GuiUtils.GetUserFile("Select the Reference Project", "Project Files|*.bsxp|All Files|*.*", true);

                // An empty result, as from a cancelled dialog, leaves the current path unchanged.
                if (!string.IsNullOrEmpty(userFile))
                    _Element.ExternalProjectPath = userFile;

                SetXrefVisibility();
            }
            catch (Exception ex)
            {
                MessageBox.Show("An error occured while browsing for external project: " + ex.Message, 
                    "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }

        }
        private void UseLocalProjectBtn_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            try
            {
                XRefPathTB.Text = "";
                // Focus must move off the text box before SetXrefVisibility runs, because the path
                // row stays visible while the box is focused; this lets the panel fall back to the
                // browse link alone.
                UseLocalProjectBtn.Focus();
                SetXrefVisibility();
            }
            catch (Exception ex)
            {
                MessageBox.Show("An error occured while switching project: " + ex.Message,
                    "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }

        }

        private void SetXrefVisibility()
        {
            // The path row shows when a path is set or the box has focus, and the browse link
            // shows otherwise. For example, an empty path with the box unfocused hides the label,
            // the box and Use Current Project, and shows only Browse.
            bool visible = !string.IsNullOrEmpty(_Element?.ExternalProjectPath) || XRefPathTB.Focused;

            XRefPathLbl.Visible = visible;
            XRefPathTB.Visible = visible;
            UseLocalProjectBtn.Visible = visible;
            XRefPathBtn.Visible = !visible;


        }
        #endregion

        protected void AddControlRow(Control control, string name=null)
        {
            // Each call adds two rows: a 5-pixel spacer and an auto-sized row with the control in
            // column 1 and the optional label in column 0. Starting from the designer's 5 rows, a
            // first call gives RowCount 7 and places the control in row 6, and the two new row
            // styles follow the designer's five.
            ControlsTylt.RowCount += 2;
            ControlsTylt.Controls.Add(control, 1, ControlsTylt.RowCount - 1);

            if (!string.IsNullOrEmpty(name))
            {
                Label label = new Label() { Text = name, Margin = new Padding(0), Dock = DockStyle.Fill, TextAlign = System.Drawing.ContentAlignment.MiddleLeft, AutoSize = true };
                ControlsTylt.Controls.Add(label, 0, ControlsTylt.RowCount - 1);
            }
            ControlsTylt.RowStyles.Add(new RowStyle(SizeType.Absolute, 5));
            ControlsTylt.RowStyles.Add(new RowStyle(SizeType.AutoSize));

        }

    }
}
