/*
 * Lets the user set up a transfer from the columns of a data view to viewer properties, with scope
 * options, a column-to-property mapping grid and a menu location. The constructor binds in a fixed
 * order: the viewer first, which builds the sorted property list used as the grid's Parameter
 * choices; then the view's column names; then the transfer, whose mapped properties are merged
 * into that same list. A placeholder entry is kept first in the list, and picking it in the grid
 * refetches the viewer's properties. Auto mapping adds a mapping for each view column that has
 * none yet.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DalbeTra.Api;
using DalbeTra.Api.Gui;
using Style = DalbeTra.Api.Style;
using Utils = DalbeTra.Api.Gui.GuiUtilities;

namespace PrireZo
{
    public partial class DataTransferViewToParametersUC : UserControl
    {
        #region Fields

        private DataTransferViewToParameters _Transfer;
        private DalbeTraMatchViewer _Viewer;
        private const string LOAD_MORE_PROP = "Load More..";
        /// <summary>
        /// Placeholder entry shown in the Parameter combo; SortViewerProperties always moves it
        /// back to index 0.
        /// </summary>
        private PropertyWrapper _LoadMorePropWrapper = new PropertyWrapper(LOAD_MORE_PROP, "", typeof(string).ToString());
        private SensDataView _View;

        /// <summary>
        /// Shared list behind the Parameter column's choices; created on the first cache update,
        /// then only added to and re-sorted.
        /// </summary>
        private ViewerPropertiesList _ViewerPropertiesCache = null;
        /// <summary>
        /// Keeps the dirty-state handler from running again while it is still handling a change,
        /// such as during its own CancelEdit call.
        /// </summary>
        private bool _IsProcessingEditMode = false;

        #endregion

        #region GUI Events

        /// <summary>
        /// Throws ArgumentException if the viewer does not support ID matching; the viewer must be
        /// bound before the transfer, because BindTransfer adds to the list that BindViewer
        /// creates.
        /// </summary>
        public DataTransferViewToParametersUC(DataTransferViewToParameters transfer, SensDataView view, DalbeTraViewer viewer)
        {
            InitializeComponent();

            Style.ApplyDalbeTraStyle(TCController, true);

            PrepareBindings();

            BindViewer(viewer);
            BindView(view);
            BindTransfer(transfer);
        }

        private void PrepareBindings()
        {
            Style.ApplyDalbeTraStyle(TransferMappingsDG);
            TransferMappingsDG.AutoGenerateColumns = false;

            // The Transformation combo offers every AggregateFunction value.
            AggregationDGC.DataSource = Enum.GetValues(typeof(AggregateFunction));

            ModelPropertyDGC.DisplayMember = "FullName";
            // Cells show FullName and store the object exposed as Self, bound to each mapping's
            // TargetProperty.
            ModelPropertyDGC.ValueMember = "Self";
            ModelPropertyDGC.DataPropertyName = "TargetProperty";

            ViewColumnDGC.DataPropertyName = "SourceName";

        }

        #endregion

        #region Binding

        private void BindTransfer(DataTransferViewToParameters transfer)
        {
            _Transfer = transfer;

            // Adds the properties already used by mappings to the combo's list; a cell whose value
            // is not in its combo's list raises the grid's DataError.
            AddTransferMissingProperties(_Transfer);

            SelectionOnlyCBx.Bind("Checked", _Transfer, nameof (_Transfer.SelectionOnly), DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);
            IgnoreMultiple2CBx.Bind("Checked", _Transfer, nameof(_Transfer.IgnoreMultipleRows), DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);
            IgnoreReadonlyCBx.Bind("Checked", _Transfer, "IgnoreReadOnly", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);
            TerminateOnMissingCBx.Bind("Checked", _Transfer, nameof(_Transfer.ExitOnMissingParameter), DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);

            // The grid edits the transfer's Mappings collection directly, so added or edited rows
            // change the transfer itself.
            TransferMappingsDG.DataSource = _Transfer.Mappings;

            LocationML.BindLocation(_Transfer.MenuLocation);
        }

        private void AddTransferMissingProperties(DataTransferViewToParameters forTransfer)
        {
            _ViewerPropertiesCache.AddRange(forTransfer.Mappings.Select(m => m.TargetProperty), false);
            _ViewerPropertiesCache.AddRange(forTransfer.Mappings.Select(m => m.TargetProperty), false);
            SortViewerProperties();
        }

        private void BindViewer(DalbeTraViewer viewer)
        {
            if (!viewer.IsMatchViewer()) throw new ArgumentException("The viewer must support Id Matching.");
            _Viewer = (DalbeTraMatchViewer)viewer;

            UpdateViewerPropertiesCache();

            ModelPropertyDGC.DataSource = new BindingSource {DataSource = _ViewerPropertiesCache};
        }

        private void UpdateViewerPropertiesCache()
        {
            // The first call creates the list with the placeholder; later calls merge new viewer
            // properties into the existing list.
            if (_ViewerPropertiesCache.IsNullOrEmpty())
            {
                _ViewerPropertiesCache = new ViewerPropertiesList();
                _ViewerPropertiesCache.Add(_LoadMorePropWrapper);
            }

            _ViewerPropertiesCache.AddRange(_Viewer.ViewerProperties, true);
            SortViewerProperties();
        }

        private void SortViewerProperties()
        {
            // Sorting may move the placeholder anywhere, so it is moved back afterwards; for
            // example Width, Area and the placeholder become the placeholder, Area, Width.
            _ViewerPropertiesCache.Sort("FullName", ListSortDirection.Ascending);
            _ViewerPropertiesCache.Move(_LoadMorePropWrapper, 0);
        }

        /// <summary>
        /// On a fetch error a message box is shown and the cached list stays as it was.
        /// </summary>
        private void TryReloadModelProperties()
        {
            try
            {
                _Viewer.FetchViewerProperties(false);

                UpdateViewerPropertiesCache();
            }
            catch (Exception ex)
            {
                MessageBox.Show("Parameters listing error: " + ex.Message, "DalbeTra Exception",
                    MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        private void TransferMappingsDG_CurrentCellDirtyStateChanged(object sender, EventArgs e)
        {
            if (_IsProcessingEditMode) return;

            var grid = (DataGridView)sender;

            try
            {
                _IsProcessingEditMode = true;

                var c = grid.CurrentCell;

                // Only edits in the Parameter column of a data row are checked.
                if (c == null) return;
                if (c.RowIndex < 0) return;
                if (c.ColumnIndex != ModelPropertyDGC.Index) return;

                // When the edited text equals this literal, the edit is cancelled so it is not
                // stored in the mapping, and the property list is refetched.
                if (c.EditedFormattedValue.ToString() == "Load More...")
                {
                    grid.CancelEdit();
                    TryReloadModelProperties();
                }
            }
            finally
            {
                _IsProcessingEditMode = false;
            }
        }

        private void BindView(SensDataView view)
        {
            _View = view;
            // The View Column choices are the view's column names, stored as each mapping's
            // SourceName.
            ViewColumnDGC.DataSource = view.ColumnsNames();
        }

        #endregion

        #region Views

        private void IgnoreMultiple2CBx_CheckedChanged(object sender, EventArgs e)
        {
            // When rows with multiple matches are ignored, the Transformation column is hidden.
            AggregationDGC.Visible = !IgnoreMultiple2CBx.Checked;
        }

        private void IDMatchPreviewBtn_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            try
            {
                // Opens the ID match setup with this view as both the only view and the active
                // one.
                Utils.ConfigureIdMatch(_Viewer, new[] {_View}, _View, null);
            }
            catch (Exception ex)
            {
                MessageBox.Show("ID Match load error: " + ex.Message, "DalbeTra Exception",
                    MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        private void DataTransferViewToParametersUC_ParentChanged(object sender, EventArgs e)
        {
            if (Parent != null)
            {
                Parent.Padding = new Padding(0, 0, 5, 5);
                Parent.BackColor = SystemColors.Control;
            }
        }

        /// <summary>
        /// Handling this event, even with an empty body, stops the grid from showing its default
        /// error dialog for invalid cell values.
        /// </summary>
        private void TransferMappingsDG_DataError(object sender, DataGridViewDataErrorEventArgs e)
        {
        }

        #endregion

        #region Operations

        private void AutoMapBtn_Click(object sender, EventArgs e)
        {
            try
            {
                AutoMapUpdate();
            }
            catch (Exception ex)
            {
                MessageBox.Show("Mapping cannot be infered.\r\n" + ex.Message, "DalbeTra Exception",
                    MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        private void AutoMapUpdate()
        {
            // ToDictionary throws if two viewer properties share a FullName; AutoMapBtn_Click
            // reports that in a message box.
            var candidates = _Viewer.ViewerProperties.ToDictionary(p => p.FullName);

            foreach (var viewColName in _View.ColumnsNames())
            {
                // Columns that already have a mapping are skipped, so repeated clicks add no
                // duplicates; a mapping for "Length" also covers a column named "LENGTH".
                if (!HasMapping(_Transfer, viewColName))
                {
                    _Transfer.Mappings.Add(new ViewToViewerSyncMapping()
                    {
                        TargetProperty = candidates.FuzzyMatch(viewColName),
                        SourceName = viewColName
                    });
                }
            }
        }

        private bool HasMapping(DataTransferViewToParameters transfer, string columnName)
        {
            // Compares names case-insensitively under the current culture.
            return transfer.Mappings.Any(m => string.Equals(m.SourceName, columnName, StringComparison.CurrentCultureIgnoreCase));
        }
        #endregion

    }
}
