/*
 * A WinForms panel edits a BoardDataElement's external project path, view and layout through a
 * text box and two combo boxes. BindElement subscribes to the element, binds the path text, and
 * then BindView and BindLayout fill the lists in a chain. The view list comes from the board's
 * parent for the current path, and the layout list comes from the selected view. Clearing runs
 * down the same chain: clearing views clears layouts first. ElementPropertyChanged rebinds views
 * when the path changes and rebinds layouts when the view changes, and the link handlers open
 * dialogs and then reassign element properties.
 */
using System;
using System.Windows.Forms;
using System.ComponentModel;
using DalbeTra.Api;
using DalbeTra.Api.Gui;
using System.Drawing.Design;

namespace DalbeTra.BoardElements
{
    public partial class TableElementEditor : UserControl
    {
        /// <summary>
        /// Element currently bound, or null. ClearElementBinding reads it to unsubscribe before a
        /// new element replaces it.
        /// </summary>
        BoardDataElement _Element;
        public TableElementEditor()
        {
            InitializeComponent();
        }
        /// <summary>
        /// InitializeComponent must run before BindElement, because binding touches the
        /// designer-created controls.
        /// </summary>
        public TableElementEditor(BoardDataElement Element)
        {
            InitializeComponent();
            BindElement(Element);
        }

        /// <summary>
        /// Returns null when the list has no data source or no selection; the `as` cast also gives
        /// null for an item that is not a SensDataView.
        /// </summary>
        public SensDataView SelectedView
        {
            get
            {
                if(ViewCB.DataSource == null || ViewCB.SelectedItem == null)
                    return null;
                else
                    return ViewCB.SelectedItem as SensDataView;
            }
        }

        public SensLayout SelectedLayout
        {
            get
            {
                if(LayoutCB.DataSource == null || LayoutCB.SelectedItem == null)
                    return null;
                else
                    return LayoutCB.SelectedItem as SensLayout;
            }
        }
        /// <summary>
        /// Runs from BindElement before switching elements and from Dispose. It undoes the view and
        /// layout bindings, the path binding and the PropertyChanged subscription, so the old
        /// element no longer drives this control.
        /// </summary>
        private void ClearElementBinding()
        {
            ClearViewBinding();
            XRefPathTB.DataBindings.Clear();
            if(_Element != null) _Element.PropertyChanged -= ElementPropertyChanged;
            SetXrefVisibility();
        }
        public void BindElement(BoardDataElement Element)
        {
            // Rebinding the same element does nothing, so current selections are not reset; a
            // second null call also returns here.
            if(object.Equals(_Element, Element)) return;

            ClearElementBinding();
            _Element = Element;

            // A null element leaves both combo boxes empty and disabled, as ClearViewBinding left
            // them.
            if(_Element == null) return;
            
            _Element.PropertyChanged += ElementPropertyChanged;
            GuiUtils.Bind(XRefPathTB, "Text", _Element, "ExternalProjectPath", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);

            SetXrefVisibility();
            BindView();
        }

        /// <summary>
        /// Layouts depend on the selected view, so they are cleared first. The handler is detached
        /// before DataSource is nulled so that clearing does not trigger BindLayout.
        /// </summary>
        private void ClearViewBinding()
        {
            ClearLayoutBinding();
            ViewCB.SelectedIndexChanged -= ViewCB_SelectedItemChanged;
            ViewCB.DataBindings.Clear();
            ViewCB.DataSource = null;
            ViewCB.Enabled = false;
        }
        private void BindView()
        {
            ClearViewBinding();
            // With no board or no board parent there is no source of views, and the view box stays
            // empty and disabled.
            var sDataRoot = _Element?.Board?.Parent;
            if(sDataRoot == null)
                return;

            ViewCB.DataSource = sDataRoot.GetViews(_Element.ExternalProjectPath);
            ViewCB.DisplayMember = "FullPath";
            ViewCB.Enabled = ViewCB.Items.Count > 0;
            GuiUtils.Bind(ViewCB, "SelectedItem", _Element, "View", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged).FormattingEnabled = true;

            BindLayout();
            // The handler is attached only after binding and the explicit BindLayout call, so
            // filling and selecting the list here does not run BindLayout a second time.
            ViewCB.SelectedIndexChanged += ViewCB_SelectedItemChanged;
        }

        private void ViewCB_SelectedItemChanged(object sender, EventArgs e)
        {
            ConfigureViewLbl.Enabled = ViewCB.SelectedItem != null;
            BindLayout();
        }

        private void ClearLayoutBinding()
        {
            LayoutCB.DataBindings.Clear();
            LayoutCB.DataSource = null;
            LayoutCB.Enabled = false;
        }
        /// <summary>
        /// SelectedView feeds the layout list: with no view, DataSource is null, Items.Count is 0
        /// and the box is disabled.
        /// </summary>
        private void BindLayout()
        {
            ClearLayoutBinding();
            LayoutCB.DataSource = SelectedView?.Layouts;
            // A combo box given a data source selects its first entry. Clearing it keeps a layout
            // from looking chosen just because it is listed first.
            LayoutCB.SelectedItem = null;
            LayoutCB.DisplayMember = "Name";
            LayoutCB.Enabled = LayoutCB.Items.Count > 0;
            GuiUtils.Bind(LayoutCB, "SelectedItem", _Element, "Layout", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged).FormattingEnabled = true;

            // Adding needs only a selected view; editing needs a selected layout.
            AddLayoutBtn.Enabled = ViewCB.SelectedItem != null;
            EditLayoutBtn.Enabled = LayoutCB.SelectedItem != null;
        }

        private void LayoutCB_SelectedIndexChanged(object sender, EventArgs e)
        {
            EditLayoutBtn.Enabled = LayoutCB.SelectedItem != null;
        }

        /// <summary>
        /// A path change rebuilds the whole chain, since BindView ends with BindLayout; a view
        /// change rebuilds only the layout list.
        /// </summary>
        private void ElementPropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            if(e.PropertyName == "ExternalProjectPath")
                BindView();
            if(e.PropertyName == "View")
                BindLayout();
        }
        /// <summary>
        /// When visibility changes, any selection the element does not hold is cleared; with no
        /// element both boxes are cleared.
        /// </summary>
        protected override void OnVisibleChanged(EventArgs e)
        {
            base.OnVisibleChanged(e);
            if(_Element?.View == null)
                ViewCB.SelectedItem = null;
            if(_Element?.Layout == null)
                LayoutCB.SelectedItem = null;
        }
        /// <summary>
        /// Shared by both combo boxes: Delete clears the selection of whichever box raised the key
        /// event.
        /// </summary>
        private void CB_KeyUp(object sender, KeyEventArgs e)
        {
            if(e.KeyCode == Keys.Delete)
                ((ComboBox)sender).SelectedItem = null;
        }

        //------------------
        // LAYOUT LINK CLICKS
        //------------------

        private void ConfigureViewLbl_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            try
            {
                if(_Element.View == null || _Element.View == null) return;

                using(var f = new DataViewConfigurationUF(_Element.View))
                {
                    if(f.ShowDialog() == DialogResult.OK)
                    {
                        // Layout is saved first because resetting View rebuilds the layout list.
                        // Setting View to null and back raises change notifications so the bound
                        // controls pick up the reconfigured view, and Layout is then restored.
                        var currLayout = _Element.Layout;
                        var currView = _Element.View;
                        _Element.View = null;
                        _Element.View = currView;
                        _Element.Layout = currLayout;
                    }
                }

            }
            catch(Exception ex)
            {
                // Any error from the dialog or the reassignment is reported here instead of
                // escaping the event handler.
                MessageBox.Show(
                    "An error occured while editing the View: " + ex.Message,
                    "DalbeTra Exception",
                    MessageBoxButtons.OK,
                    MessageBoxIcon.Error);
            }
        }

        private void AddLayoutBtn_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            try
            {
                // Data is loaded before the dialog opens; the finally block restores the cursor
                // even if Refresh throws.
                if(_Element.View == null) return;

                //Get the data first since it may be time consuming
                if(!_Element.View.DataLoaded)
                {
                    try
                    {
                        Cursor = Cursors.WaitCursor;
                        _Element.View.Refresh(RefreshReason.Basic);
                    }
                    finally
                    {
                        Cursor = Cursors.Default;
                    }
                }

                // The new layout starts with an empty name. It is added to the view's Layouts and
                // selected only when the dialog returns OK, so Cancel leaves the list unchanged.
                var newLayout = _Element.View.NewLayout("");

                using(var d = new LayoutConfigurationUF(newLayout))
                {
                    if(d.ShowDialog() == DialogResult.OK)
                    {
                        _Element.View.Layouts.Add(newLayout);
                        _Element.Layout = newLayout;
                    }
                }

            }
            catch(Exception ex)
            {
                MessageBox.Show(
                    "An error occured while adding the Layout: " + ex.Message,
                    "DalbeTra Exception",
                    MessageBoxButtons.OK,
                    MessageBoxIcon.Error);
            }
        }

        private void EditLayoutBtn_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            try
            {
                if(_Element.View == null || _Element.Layout == null) return;

                using(var d = new LayoutConfigurationUF(_Element.Layout))
                {
                    if(d.ShowDialog() == DialogResult.OK)
                    {
                        //Notify Change
                        var curLayout = _Element.Layout;
                        // Assigning null and then the same layout raises change notifications for
                        // an object whose reference did not change, so the bound combo box shows
                        // the edits.
                        _Element.Layout = null;
                        _Element.Layout = curLayout;
                    }
                }
            }
            catch(Exception ex)
            {
                MessageBox.Show(
                    "An error occured while editing the Layout: " + ex.Message,
                    "DalbeTra Exception",
                    MessageBoxButtons.OK,
                    MessageBoxIcon.Error);
            }
        }


        //-----------
        // EXTERNAL PROJECT XREF
        //-----------
        private void XRefPathTB_TextChanged(object sender, EventArgs e)
        {
            try
            {
                SetXrefVisibility();
            }
            catch   //pass
            {
            }
        }
        /// <summary>
        /// Focus is part of the visibility rule, so leaving an empty path box hides the path
        /// controls again.
        /// </summary>
        private void XRefPathTB_Leave(object sender, EventArgs e)
        {
            try
            {
                SetXrefVisibility();
            }
            catch   //pass
            {
            }
        }
        private void XRefPathBtn_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            try
            {
                // An empty result leaves the path unchanged. A non-empty path is stored on the
                // element, and its PropertyChanged then rebinds the views.
                var path = GuiUtils.GetUserFile("Select the Reference Project", "Project Files|*.bsxp|All Files|*.*", true);
                if(!string.IsNullOrEmpty(path))
                    _Element.ExternalProjectPath = path;
                SetXrefVisibility();
            }
            catch(Exception ex)
            {
                MessageBox.Show(
                    "An error occured while browsing for external project: " + ex.Message,
                    "DalbeTra Exception",
                    MessageBoxButtons.OK,
                    MessageBoxIcon.Error);
            }
        }
        private void UseLocalProjectBtn_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            try
            {
                // The path binding updates on property change, so clearing the text writes an
                // empty path to the element. Focus is moved off the text box so that
                // SetXrefVisibility sees it unfocused.
                XRefPathTB.Text = "";
                UseLocalProjectBtn.Focus();
                SetXrefVisibility();
            }
            catch(Exception ex)
            {
                MessageBox.Show(
                    "An error occured while switching project: " + ex.Message,
                    "DalbeTra Exception",
                    MessageBoxButtons.OK,
                    MessageBoxIcon.Error);
            }
        }
        private void SetXrefVisibility()
        {
            // Example: with an empty path and the box unfocused, isVisible is false, so the path
            // label, text box and local-project link hide while the browse link and layout edit
            // links show. A non-empty path reverses this and hides the layout edit links.
            var isVisible = !string.IsNullOrEmpty(_Element?.ExternalProjectPath) ||
                XRefPathTB.Focused
                ;

            XRefPathLbl.Visible = isVisible;
            XRefPathTB.Visible = isVisible;
            UseLocalProjectBtn.Visible = isVisible;

            XRefPathBtn.Visible = !isVisible;
            LayoutEditPnl.Visible = !isVisible;
        }

    }
}
