/*
 * Shows the rows of a bound data view as a tree whose branches come from the element's ordered
 * levels, and pushes tree selections back to the view. Binding an element wires data bindings that
 * set DataView and AppliedLayout; the view's refresh, filter and close events, level changes and
 * the quick search all end in RebuildTree or ClearTree. RebuildTree caches one node path per row
 * in _TreeAddresses, built by RowTreePath from the per-level path builders, then adds each
 * filtered row that passes the search under its path with AddAtPath. The color-filter methods
 * paint a colored stripe image on nodes, while the toolbar, context menu and levels panel call
 * back into the element and view to refresh, edit rows or reorder levels.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using System.Windows.Forms.VisualStyles;

using DalbeTra.Api;
using DalbeTra.Api.Gui;

namespace DalbeTra.BoardElements.Tree
{
    public partial class TreeElementControl : UserControl
    {
        /// <summary>
        /// Changed only through BindElement, which moves the event handlers from the old element to
        /// the new one.
        /// </summary>
        private BoardTreeElement _TreeElement = null;
        /// <summary>
        /// Path of every row of the view's full record set, rebuilt only when empty or when a
        /// rebuild asks for it; RebuildTree looks up each filtered row here, so the cache must have
        /// been built from a row set that contains them.
        /// </summary>
        private Dictionary<DataRow, List<NodeInfo>> _TreeAddresses = new Dictionary<DataRow, List<NodeInfo>>();
        /// <summary>
        /// Field name to (field value text to rows) lookups shared by the parent-child and split
        /// path builders; an entry, once made, is reused for that field until the view changes,
        /// refreshes or closes.
        /// </summary>
        private Dictionary<string, Dictionary<string, List<DataRow>>> _Indexes = new Dictionary<string, Dictionary<string, List<DataRow>>>();
        private SensDataView _DataView = null;
        private SensLayout _AppliedLayout = null;
        private Debouncer _searchDebouncer;      

        public TreeElementControl(BoardTreeElement Element)
            : base()
        {
            this.InitializeComponent();
            // The debounced search rebuild reuses the cached paths and expands every node so
            // matches are visible.
            this._searchDebouncer = new Debouncer(() => this.RebuildTree(false, true), 250);
            this.MainTS.ApplyDalbeTraStyle();
            // Set after the controls and the debouncer, because binding the element rebuilds the
            // tree, and before the compact-layout binding, whose first push (at once under Mono)
            // syncs the toolbar from the element.
            this.TreeElement = Element;
            // One-way binding from the global compact flag; each push lands in the CompactLayout
            // setter, which only resyncs the toolbar.
            GuiUtils.Bind(this, nameof(CompactLayout), DalbeTra.Api.Gui.AppUI.ActiveUI, nameof(AppUI.Compact), DataSourceUpdateMode.Never);
        }

        /// <summary>
        /// The setter always rebinds, even when given the element that is already bound.
        /// </summary>
        public BoardTreeElement TreeElement
        {
            get => _TreeElement;
            set
            {
                BindElement(value);
            }
        }

        /// <summary>
        /// Per-node data: rows whose path ends at this node, a lazily filled cache of rows in the
        /// node and all its descendants, and the path entry the node was created from.
        /// </summary>
        private class NodeTag
        {
            public List<DataRow> rows = new List<DataRow>();
            public List<DataRow> branchRows = new List<DataRow>();
            public NodeInfo pathInfo = null;
        }

        /// <summary>
        /// Moves handlers to the new element, then recreates every binding against it; the DataView
        /// binding reaches BindView and so rebuilds the tree.
        /// </summary>
        private void BindElement(BoardTreeElement Element)
        {
            if (_TreeElement != null)
            {
                _TreeElement.PropertyChanged -= Element_PropertyChanged;               
                _TreeElement.LevelsChanged -= Tree_LevelsChanged;
            }

            _TreeElement = Element;

            if (_TreeElement != null)
            {
                _TreeElement.LevelsChanged += Tree_LevelsChanged;
                _TreeElement.PropertyChanged += Element_PropertyChanged;                
            }

            GuiUtils.Bind(this, nameof(DataView), _TreeElement, nameof(BoardTreeElement.View)).FormattingEnabled = true;
            GuiUtils.Bind(this, nameof(AppliedLayout), _TreeElement, nameof(BoardTreeElement.Layout)).FormattingEnabled = true;
            // Color and visibility bindings use DataSourceUpdateMode.Never so values flow only
            // from the element into the controls.
            GuiUtils.Bind(this.MainTvw, nameof(BackColor), _TreeElement, nameof(BoardTreeElement.BackColor), DataSourceUpdateMode.Never);
            GuiUtils.Bind(this, nameof(this.ToolbarColor), _TreeElement, nameof(BoardTreeElement.BackColor), DataSourceUpdateMode.Never);
            GuiUtils.Bind(this.BorderPnl, nameof(this.BackColor), _TreeElement, nameof(BoardTreeElement.TreeBorderColor), DataSourceUpdateMode.Never);
            GuiUtils.Bind(this, nameof(this.TreeBorderWidth), _TreeElement, nameof(BoardTreeElement.TreeBorderWidth), DataSourceUpdateMode.Never);                     
            GuiUtils.Bind(this.LevelsBtn, nameof(Visible), _TreeElement, nameof(BoardTreeElement.AllowUserLevels));
            // Reads TreeElement.Levels, so the element must not be null at this point.
            this.EnableLevelBtn();
            GuiUtils.Bind(this.QuickSearchBtn, nameof(Visible), _TreeElement, nameof(BoardTreeElement.ShowLocalSearch));
            GuiUtils.Bind(this.RefreshDataBtn, nameof(Visible), _TreeElement, nameof(BoardTreeElement.ShowLocalRefresh));
        }        

        /// <summary>
        /// Setting the view that is already bound does nothing, so repeated binding pushes of one
        /// view do not rebuild.
        /// </summary>
        public SensDataView DataView
        {
            get
            {
                return _DataView;
            }
            set
            {
                if (!object.Equals(value, _DataView))
                    BindView(value);
            }
        }

        /// <summary>
        /// Moves the refresh, filter and close handlers to the new view and rebuilds with fresh
        /// paths, since cached paths hold rows of the old view.
        /// </summary>
        private void BindView(SensDataView view)
        {
            if (_DataView != null)
            {
                _DataView.ViewRefreshed -= DataView_Refreshed;
                _DataView.RowFilterChanged -= DataView_RowFilterChanged;
                _DataView.ViewClosed -= DataView_ViewClosed;
            }

            _DataView = view;

            if (_DataView != null)
            {
                _DataView.ViewRefreshed += DataView_Refreshed;
                _DataView.RowFilterChanged += DataView_RowFilterChanged;
                _DataView.ViewClosed += DataView_ViewClosed;
            }

            // Indexes hold the rows of the previous view, so they must go before the rebuild.
            this._Indexes.Clear();
            this.RebuildTree(true);
        }

        /// <summary>
        /// A refresh brings new rows, so both the field indexes and the row paths are thrown away;
        /// the indexes must go first because RowsIndex returns a cached index without reading the
        /// rows it is given.
        /// </summary>
        private void DataView_Refreshed(object sender, SensDataViewRefreshEventArgs e)
        {
            this._Indexes.Clear();
            this.RebuildTree(rebuildAddresses:true);
        }

        /// <summary>
        /// A filter change only hides or shows rows, so the cached paths are reused; it is skipped
        /// while data is unloaded or a refresh runs, as the refresh event rebuilds everything
        /// afterward.
        /// </summary>
        private void DataView_RowFilterChanged(object sender, RowFilterChangeEventArgs e)
        {
            if (this.DataView == null || !this.DataView.DataLoaded || this.DataView.IsRefreshing)
                return;
            this.RebuildTree(false);
        }

        /// <summary>
        /// Indexes are dropped even on a disposed control, while the tree is only cleared when the
        /// control still exists.
        /// </summary>
        private void DataView_ViewClosed(object sender, SensDataViewEventArgs e)
        {
            this._Indexes.Clear();

            if (this.IsDisposed || this.Disposing)
                return;

            ClearTree();
        }

        /// <summary>
        /// Any level change alters every row's path, so addresses are always rebuilt; only
        /// structural changes can alter the level count that EnableLevelBtn checks.
        /// </summary>
        private void Tree_LevelsChanged(object sender, ListChangedEventArgs e)
        {
            if (e.ListChangedType.StructureChanged())
                EnableLevelBtn();

            this.RebuildTree(true);
        }

        /// <summary>
        /// Reordering needs at least two levels, so the Levels button is enabled only then; with no
        /// levels the shuffle panel is hidden.
        /// </summary>
        private void EnableLevelBtn()
        {
            LevelsBtn.Enabled = TreeElement.Levels.Count > 1;
            if (TreeElement.Levels.Count == 0) LevelsPnl.Visible = false;
        }

        /// <summary>
        /// Same equality guard as DataView: assigning the current layout does not rebind.
        /// </summary>
        public SensLayout AppliedLayout
        {
            get => _AppliedLayout;
            set
            {
                if (!object.Equals(value, _AppliedLayout))
                    BindLayout(value);
            }
        }

        /// <summary>
        /// Moves the property-changed handler to the new layout and reapplies coloring, since the
        /// color filters come from the layout.
        /// </summary>
        private void BindLayout(SensLayout layout)
        {
            if (_AppliedLayout != null)
                _AppliedLayout.PropertyChanged -= Layout_PropertyChanged;

            _AppliedLayout = layout;

            if (_AppliedLayout != null)
                _AppliedLayout.PropertyChanged += Layout_PropertyChanged;

            this.SetTreeColorFilter();
        }

        private void Layout_PropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            this.SetTreeColorFilter();
        }

        /// <summary>
        /// Toolbar-related properties only resync the toolbar; SpacesAsBlank changes which parent
        /// keys are skipped and how node keys are converted, so it needs fresh paths.
        /// </summary>
        private void Element_PropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            switch (e.PropertyName)
            {
                case nameof(BoardElement.BackColor):
                    SyncToolBarState();
                    break;
                case nameof(BoardTreeElement.ShowLocalRefresh):
                    SyncToolBarState();
                    break;
                case nameof(BoardTreeElement.ShowLocalSearch):
                    SyncToolBarState();
                    break;
                case nameof(BoardTreeElement.AllowUserLevels):
                    SyncToolBarState();
                    break;
                case nameof(BoardTreeElement.SpacesAsBlank):
                    RebuildTree(rebuildAddresses: true);
                    break;
            }
        }

        /// <summary>
        /// The getter reads the global UI flag and the setter ignores its value, so it serves only
        /// as a trigger for SyncToolBarState.
        /// </summary>
        public bool CompactLayout
        {
            get => AppUI.ActiveUI.Compact;
            set => SyncToolBarState();
        }

        /// <summary>
        /// Same trigger pattern: the setter ignores its value and SyncToolBarState copies
        /// TreeElement.BackColor into the renderer itself.
        /// </summary>
        public Color ToolbarColor
        {
            get => ((DalbeTraToolStripRenderer)this.MainTS.Renderer).CheckedColorTable.ToolStripColor;
            set => SyncToolBarState();
        }

        private void SyncToolBarState()
        {
            // The toolbar shows when refresh or search is shown or user levels are allowed; with
            // all three false it hides and the early return skips the styling below.
            bool visible = !(!TreeElement.ShowLocalRefresh && !TreeElement.ShowLocalSearch) || TreeElement.AllowUserLevels;
            MainTS.Visible = visible;
            if (!visible) return;
            ((DalbeTraToolStripRenderer)this.MainTS.Renderer).CheckedColorTable.ToolStripColor = TreeElement.BackColor;

            // Compact mode lets the strip size itself with no padding; otherwise it gets a fixed
            // height of 35 with 2 pixels of padding above and below.
            if (CompactLayout)
            {
                MainTS.AutoSize = true;
                this.MainTS.Padding = new Padding(0);
            }
            else
            {
                this.MainTS.Padding = new Padding(0, 2, 0, 2);
                this.MainTS.AutoSize = false;
                this.MainTS.Height = 35;
            }

            // The separator only sits between the refresh and search buttons, so it shows only
            // when both are shown.
            RefreshSeparator.Visible = TreeElement.ShowLocalRefresh && TreeElement.ShowLocalSearch;
            SetItemCompactLayout(LevelsBtn, CompactLayout);
        }

        /// <summary>
        /// Compact items show only their image with no margin; full items show image and text with
        /// 10 pixels of right margin.
        /// </summary>
        private void SetItemCompactLayout(ToolStripItem item, bool compact)
        {
            if (compact)
            {
                item.DisplayStyle = ToolStripItemDisplayStyle.Image;
                item.Margin = new Padding(0);
            }
            else
            {
                item.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText;
                item.Margin = new Padding(0, 0, 10, 0);
            }
        }

        /// <summary>
        /// BorderPnl is painted in the border color and holds the tree, so its padding shows as a
        /// border of this width on all four sides; the getter reads Top because the setter makes
        /// every side equal.
        /// </summary>
        public int TreeBorderWidth
        {
            get => BorderPnl.Padding.Top;
            set => BorderPnl.Padding = new Padding(value);
        }

        /// <summary>
        /// Pass suspendLayout false when the caller already holds BeginUpdate on the tree.
        /// </summary>
        private void ClearTree(bool suspendLayout = true)
        {
            try
            {
                if (suspendLayout)
                    this.MainTvw.BeginUpdate();
                this.MainTvw.Nodes.Clear();
                // Resets the image list to one blank 8 by 16 bitmap keyed "null", which PaintNodes
                // gives to nodes without a color so they keep an image of the same size.
                TreeIL.Images.Clear();
                TreeIL.Images.Add("null", new Bitmap(width: 8, height: 16));
            }
            finally
            {
                if (suspendLayout)
                    this.MainTvw.EndUpdate();
            }
        }


        /// <summary>
        /// Clears and refills the tree from the view's filtered rows, recomputing every row's path
        /// first when rebuildAddresses is true or the cache is empty.
        /// </summary>
        private void RebuildTree(bool rebuildAddresses, bool expand = false)
        {
            // No view, unloaded data or no levels leaves an empty tree; past this check there is
            // at least one level, so every row path has at least one entry.
            if (this.DataView == null || !this.DataView.DataLoaded || TreeElement.Levels.IsNullOrEmpty())
            {
                ClearTree();
                return;
            }

            var bottomLvl = TreeElement.Levels.Last();

            bool foundField = this.DataView.HasColumn(bottomLvl.Field);
            bool foundLabelField = this.DataView.HasColumn(bottomLvl.DisplayNameField);

            // Paths are computed for every record, not just filtered ones, so later filter changes
            // can reuse them; the full set is also what parent lookups search.
            if (_TreeAddresses.Count == 0 || rebuildAddresses)
            {
                _TreeAddresses.Clear();
                var allRows = _DataView.AllRecords();
                foreach (var dr in allRows)
                    _TreeAddresses.Add(dr, RowTreePath(_TreeElement.Levels, dr, allRows));
            }

            try
            {
                this.MainTvw.BeginUpdate();
                this.ClearTree(suspendLayout: false);

                // A row is kept when any node text on its path contains the search, ignoring case;
                // for example "wall" keeps a row whose path is Level 1 then Walls, along with all
                // its ancestor nodes.
                var search = this.QuickSearchTB.Text;
                var searchEmpty = string.IsNullOrEmpty(search);

                var Rows = _DataView.FilteredRecords();

                foreach (var r in Rows)
                {
                    var thisRowPath = _TreeAddresses[r];

                    if (searchEmpty || thisRowPath.Any(p => p.Text.Contains(search, StringComparison.InvariantCultureIgnoreCase)))
                        AddAtPath(r, thisRowPath);
                }

                // Clearing the tree reset the image list, so colors must be reapplied to the new
                // nodes.
                SetTreeColorFilter();
            }
            finally
            {
                // Expands when the caller asks (the search rebuild) or, if the element expands on
                // cross filtering, when either cross filter string is non-empty.
                if (expand || TreeElement.ExpandCrossFiltered && (!string.IsNullOrEmpty(DataView.FilterBuilder.ColumnsCrossRowFilter) || !string.IsNullOrEmpty(DataView.FilterBuilder.ColumnsCrossSelectionRowFilter)))
                    this.MainTvw.ExpandAll();
                this.MainTvw.EndUpdate();
                // The levels panel is rebuilt only when shown and the levels may have changed,
                // which is when addresses were rebuilt.
                if (LevelsPnl.Visible & rebuildAddresses) BuildShuffle();
            }
        }

        #region ColorFilter
        /// <summary>
        /// Colors only when the view has color filters and the layout has a column filter for some
        /// level field, or for the parent field of a parent-child level; otherwise the image list
        /// is detached so nodes show no image space.
        /// </summary>
        private void SetTreeColorFilter()
        {
            var shouldColorize =
                DataView != null &&
                AppliedLayout != null &&
                !DataView.ColorFilters.IsNullOrEmpty() &&
                TreeElement.Levels.Any(l => AppliedLayout.GetColumnColorFilter(l.Field) != null ||
                                            (l.Type == TreeLevelType.ParentChild && AppliedLayout.GetColumnColorFilter(l.ParentField) != null));
            if (!shouldColorize)
            {
                MainTvw.ImageList = null;
            }
            else
            {
                MainTvw.ImageList = TreeIL;
                PaintNodes(MainTvw.Nodes);
            }


        }

        /// <summary>
        /// Walks the whole tree depth first, giving each node its color key or the blank "null"
        /// image for both normal and selected states.
        /// </summary>
        private void PaintNodes(TreeNodeCollection nodes)
        {
            foreach (TreeNode n in nodes)
            {
                string key = GetNodeImageKey(n);
                if (string.IsNullOrEmpty(key))
                {
                    n.ImageKey = "null"; n.SelectedImageKey = "null";
                }
                else
                {
                    n.ImageKey = key; n.SelectedImageKey = key;
                }

                if (n.Nodes.Count > 0)
                    PaintNodes(n.Nodes);
            }
        }

        /// <summary>
        /// The filter is looked up by the field stored on the node, which for parent-child
        /// ancestors is the parent field; a key the filter doesn't match gets no color unless the
        /// filter applies its appearance to all other values.
        /// </summary>
        private string GetNodeImageKey(TreeNode node)
        {
            var tag = node.Tag as NodeTag;
            var colorFilter = AppliedLayout.GetColumnColorFilter(tag.pathInfo.Field);
            if (colorFilter == null)
                return null;
            var colorValue = new ColorValue(tag.pathInfo.Key);

            if (!colorFilter.SetColorFromReferenceList(ref colorValue, colorFilter.GetColorValues()) &&
                !colorFilter.ApplyAppearanceToTheRest)
                return null;

            var thisColor = colorValue.Color;

            // The key is the color's ARGB value as text, so one image is built per distinct color
            // and shared; opaque red, for example, gives "-65536".
            var key = thisColor.ToArgb().ToString();


            if (!TreeIL.Images.ContainsKey(key))
                TreeIL.Images.Add(key, TreeIcon(colorValue.Color));

            return key;
        }

        /// <summary>
        /// Fills columns 3 to 7 of every row and leaves columns 0 to 2 untouched, drawing a 5-pixel
        /// colored stripe with a 3-pixel gap on its left.
        /// </summary>
        private Bitmap TreeIcon(Color c)
        {
            var btm = new Bitmap(width: 8, height: 16);
            for (int y = 0; y < 16; y++)
            {
                for (int x = 3; x < 8; x++)
                {
                    btm.SetPixel(x, y, c);
                }
            }

            return btm;
        }
        #endregion
        /// <summary>
        /// Retrieves the path of a row in a collection
        /// </summary>
        private List<NodeInfo> RowTreePath(IEnumerable<TreeElementLevel> levels, DataRow dr, IEnumerable<DataRow> allRows)
        {
            List<NodeInfo> keyPath = new List<NodeInfo>();

            foreach (TreeElementLevel lvl in _TreeElement.Levels)
            {
                switch (lvl.Type)
                {
                    case TreeLevelType.ParentChild:
                        keyPath.AddRange(PathByParentChild(lvl, dr, allRows));
                        break;
                    case TreeLevelType.Split:
                        keyPath.AddRange(PathBySplit(lvl, dr, allRows));
                        break;
                    default:
                        keyPath.Add(PathByGroup(lvl, dr));
                        break;
                }

            }

            return keyPath;
        }
        /// <summary>
        /// Get the full key path of a node formatted as a parent/child relashionship
        /// </summary>
        private List<NodeInfo> PathByParentChild(TreeElementLevel lvl, DataRow dr, IEnumerable<DataRow> allRows)
        {
            bool foundKeyField = DataView.HasColumn(lvl.Field);
            Dictionary<string, List<DataRow>> rowIndex = null;

            // With no key field named there is no index, so thisRow becomes null and the walk
            // stops after the first parent.
            if (!string.IsNullOrEmpty(lvl.Field))
                rowIndex = RowsIndex(lvl.Field, allRows);

            bool foundParentField = DataView.HasColumn(lvl.ParentField);
            bool foundLabelField = DataView.HasColumn(lvl.DisplayNameField);

            string thisKey = SafeRowField(dr, lvl.Field, foundKeyField);
            string thisLabel = NodeText(dr, lvl, foundKeyField, foundLabelField);
            List<NodeInfo> keyPath = new List<NodeInfo> { new NodeInfo(lvl.Field, thisKey, thisLabel) };
            IEnumerable<DataRow> thisRow = new List<DataRow>() { dr };
            var skippedKeys = new HashSet<string>();

            do
            {
                // The "Parent" label makes a missing parent column show as "Parent:name??" instead
                // of "Field:name??".
                thisKey = SafeRowField(thisRow.ElementAt(0), lvl.ParentField, foundParentField, missingLabel: "Parent");

                // A key already on the path means a cycle; a marker node naming the last key and
                // the repeated one ends the walk, so A with parent B and B with parent A yields a
                // marker "Loop!!B->A".
                if (keyPath.Any(p => p.Key == thisKey))
                {
                    //Prevent a loop parent-child
                    keyPath.Add(new NodeInfo(lvl.ParentField, "Loop!!" + keyPath.Last().Key + "->" + thisKey));
                    break;
                }

                // A parent key with no matching row is still added, labelled with the key itself,
                // and the walk then ends.
                thisRow = (rowIndex != null && rowIndex.ContainsKey(thisKey)) ? rowIndex[thisKey] : null;

                //keep each level in the convoluted path that is make of one id that is the key of its parent in the vector
                //so we can add tree leaves that correctly symbolize the relationship
                thisLabel = thisRow.IsNullOrEmpty() ? thisKey : NodeText(thisRow.ElementAt(0), lvl, foundKeyField, foundLabelField);

                // Empty keys, and with SpacesAsBlank whitespace-only keys, add no node but the
                // walk continues through any rows having that key.
                if (!string.IsNullOrEmpty(thisKey) && (!_TreeElement.SpacesAsBlank || !string.IsNullOrWhiteSpace(thisKey)))
                {
                    keyPath.Add(new NodeInfo(lvl.ParentField, thisKey, thisLabel));
                    skippedKeys.Clear();
                }
                // A skipped key seen again with no key added since would repeat the same rows
                // forever, so the walk ends there.
                else if (!skippedKeys.Add(thisKey))
                    break;

            }
            while (!thisRow.IsNullOrEmpty());

            // The walk collected the row first and the root last; the tree needs root first.
            keyPath.Reverse();

            return keyPath;
        }
        /// <summary>
        /// Retrieves nodes in a path split by the separator character, tipically used for object hierarchy in Revit.
        /// </summary>
        private List<NodeInfo> PathBySplit(TreeElementLevel lvl, DataRow dr, IEnumerable<DataRow> allRows)
        {
            bool foundKeyField = DataView.HasColumn(lvl.Field);

            if (!foundKeyField)
                return new List<NodeInfo> { new NodeInfo(lvl.Field, $"Field:{lvl.Field}??") };

            bool foundLabelField = DataView.HasColumn(lvl.DisplayNameField);
            //In a path like  /T1/LV1/Walls it isolates T1: T1/LV1, until it reach Walls: T1/LV1/Walls
            List<NodeInfo> path = new List<NodeInfo>();

            StringBuilder actualKey = new StringBuilder();
            var fullKey = dr[lvl.Field].ToString();

            char[] stopChars = lvl.HierarchySeparators.ToCharArray();

            var rowsDic = RowsIndex(lvl.Field, allRows);

            foreach (Char c in fullKey.ToCharArray())
            {
                // ^ \ etc.
                if (stopChars.Contains(c))
                {
                    string thisKey = actualKey.ToString();
                    // An intermediate segment takes its label from a row whose whole field value
                    // equals the accumulated key, or shows the key when none exists; separators
                    // next to each other give an empty-key node.
                    string thisNameText = rowsDic.ContainsKey(thisKey) ? NodeText(rowsDic[thisKey][0], lvl, foundKeyField, foundLabelField) : thisKey;
                    path.Add(new NodeInfo(lvl.Field, thisKey, thisNameText));

                    if (lvl.ConcatenateHierarchy)
                        actualKey.Append(c);
                    else
                        actualKey.Clear();

                }
                else
                    actualKey.Append(c);
            }

            //Add last rest of the path
            path.Add(GetNodeInfo(dr, lvl, actualKey.ToString(), foundLabelField));

            return path;
        }

        /// <summary>
        /// A plain grouping level gives one node from the row's own field value.
        /// </summary>
        private NodeInfo PathByGroup(TreeElementLevel lvl, DataRow dr)
            => GetNodeInfo(dr, lvl, DataView.HasColumn(lvl.Field), DataView.HasColumn(lvl.DisplayNameField));

        /// <summary>
        /// Propagates the Selection of Tree Elements to the View. Only leaves in the treeview can define selections in the view.
        /// </summary>
        private void TreeView_AfterSelect(object sender, TreeViewEventArgs e)
        {
            var rows = new List<DataRow>();

            foreach (TreeNode n in this.MainTvw.SelectedNodes)
                rows.AddRange(FetchNodeRows(n, TreeElement.FullBranchSelect));

            if (rows.IsNullOrEmpty())
                DataView.ClearSelection();
            else
                DataView.SetSelection(rows.ToArray());
        }

        /// <summary>
        /// Recursive calls cache the branch rows in the node tag and return that same list on later
        /// calls; the cache lasts until the tree is rebuilt, since rebuilding creates new nodes and
        /// tags.
        /// </summary>
        private List<DataRow> FetchNodeRows(TreeNode n, bool recursive)
        {
            List<DataRow> ret = new List<DataRow>();
            var dta = n.Tag as NodeTag;

            if (recursive && !dta.branchRows.IsNullOrEmpty())
                return dta.branchRows;

            ret.AddRange(dta.rows);

            if (recursive)
            {
                foreach (TreeNode c in n.Nodes)
                    ret.AddRange(FetchNodeRows(c, recursive));

                dta.branchRows = ret;
            }

            return ret;
        }

        /// <summary>
        /// Groups rows by the text of a field's value, with DBNull grouped under the empty string;
        /// a missing column gives one placeholder key holding every row.
        /// </summary>
        private Dictionary<string, List<DataRow>> RowsIndex(string FieldName, IEnumerable<DataRow> allRows)
        {
            // Indexes are cached per field name, and later calls ignore allRows. The cache is
            // cleared only on view change, refresh or close.
            if (_Indexes.ContainsKey(FieldName)) return _Indexes[FieldName];

            var retIndex = new Dictionary<string, List<DataRow>>();

            if (DataView.HasColumn(FieldName))
            {
                foreach (var dr in allRows)
                {
                    var thisKey = dr[FieldName].ToString();
                    if (retIndex.ContainsKey(thisKey)) retIndex[thisKey].Add(dr);
                    else retIndex.Add(thisKey, new List<DataRow>() { dr });
                }
            }
            else
                retIndex.Add($"Field:{FieldName}??", allRows.ToList());


            _Indexes.Add(FieldName, retIndex);

            return retIndex;
        }

        /// <summary>
        /// Descends from the root, reusing a sibling with the same key or creating it with the path
        /// entry as tag, and attaches the row only to the last node; intermediate nodes keep empty
        /// row lists.
        /// </summary>
        private TreeNode AddAtPath(System.Data.DataRow dr, IEnumerable<NodeInfo> path)
        {
            TreeNodeCollection nds = MainTvw.Nodes;
            TreeNode cNode = null;

            foreach (var n in path)
            {
                // Keys and texts both pass through the same conversion with the element's
                // SpacesAsBlank flag; sibling key lookup in a TreeNodeCollection ignores case, so
                // keys differing only in case share a node.
                string key = Api.ConvertUtils.ToStringNullBlank(n.Key, this._TreeElement.SpacesAsBlank);
                if (nds.ContainsKey(key))
                    cNode = nds[key];
                else
                {
                    cNode = nds.Add(key, Api.ConvertUtils.ToStringNullBlank(n.Text, this._TreeElement.SpacesAsBlank));
                    cNode.Tag = new NodeTag() { pathInfo = n };
                }

                nds = cNode.Nodes;
            }
            ((NodeTag)cNode.Tag).rows.Add(dr);
            return cNode;
        }

        /// <summary>
        /// Builds a node from the level's key field with the text chosen by display mode: Label
        /// shows the display field, Both joins them as "W1 - Wall", any other mode shows the key.
        /// </summary>
        private NodeInfo GetNodeInfo(DataRow r, TreeElementLevel Formatting, bool isValidKey, bool isValidLabel)
        {
            var nodeKey = SafeRowField(r, Formatting.Field, isValidKey);
            string nodeLabel;

            if (Formatting.DisplayMode == NodeDisplayMode.Label)
                nodeLabel = SafeRowField(r, Formatting.DisplayNameField, isValidLabel);
            else if (Formatting.DisplayMode == NodeDisplayMode.Both)
                nodeLabel = NodeCombinedText(nodeKey, SafeRowField(r, Formatting.DisplayNameField, isValidLabel));
            else
                nodeLabel = nodeKey;

            return new NodeInfo(Formatting.Field, nodeKey, nodeLabel);
        }

        /// <summary>
        /// Same as above with a key computed by the caller, used for the last segment of a split
        /// path.
        /// </summary>
        private NodeInfo GetNodeInfo(DataRow r, TreeElementLevel Formatting, string key, bool isValidLabel)
        {
            string nodeLabel;

            if (Formatting.DisplayMode == NodeDisplayMode.Label)
                nodeLabel = SafeRowField(r, Formatting.DisplayNameField, isValidLabel);
            else if (Formatting.DisplayMode == NodeDisplayMode.Both)
                nodeLabel = NodeCombinedText(key, SafeRowField(r, Formatting.DisplayNameField, isValidLabel));
            else
                nodeLabel = key;

            return new NodeInfo(Formatting.Field, key, nodeLabel);
        }

        /// <summary>
        /// Text-only form of the display-mode choice, used for ancestors whose key is already
        /// known.
        /// </summary>
        private string NodeText(DataRow r, TreeElementLevel Formatting, bool isValidKey, bool isValidLabel)
        {
            if (Formatting.DisplayMode == NodeDisplayMode.Label)
                return SafeRowField(r, Formatting.DisplayNameField, isValidLabel);
            else if (Formatting.DisplayMode == NodeDisplayMode.Both)
                return NodeCombinedText(SafeRowField(r, Formatting.Field, isValidKey),
                    SafeRowField(r, Formatting.DisplayNameField, isValidLabel));
            else
                return SafeRowField(r, Formatting.Field, isValidKey);
        }

        private string NodeCombinedText(string key, string label) => key + " - " + label;


        /// <summary>
        /// A missing column gives the text "Field:name??", or whatever label the caller passes,
        /// instead of reading the row.
        /// </summary>
        private string SafeRowField(DataRow r, string fieldName, bool isValidField, string missingLabel = "Field")
            => isValidField ? r[fieldName].ToString() : $"{missingLabel}:{fieldName}??";

        /// <summary>
        /// Hiding the box clears its text, which fires TextChanged and schedules a rebuild without
        /// the search.
        /// </summary>
        private void QuickSearchBtn_Click(object sender, EventArgs e)
        {
            this.QuickSearchTB.Visible = !this.QuickSearchTB.Visible;
            if (this.QuickSearchTB.Visible)
                this.QuickSearchTB.Focus();
            else
                this.QuickSearchTB.Text = "";
        }

        private void QuickSearchTB_TextChanged(object sender, EventArgs e)
            => _searchDebouncer.DebounceAction();
        

        /// <summary>
        /// Return schedules the rebuild without waiting for another edit; Escape clears and hides
        /// the box, which also rebuilds via TextChanged.
        /// </summary>
        private void QuickSearchTB_KeyDown(object sender, KeyEventArgs e)
        {
            try
            {
                if (e.KeyCode == Keys.Return)
                {
                    _searchDebouncer.DebounceAction();
                    e.Handled = true;      // consume event
                    e.SuppressKeyPress = true; // block WinForms beep
                }
                else if (e.KeyCode == Keys.Escape)
                {
                    this.QuickSearchTB.Text = "";
                    this.QuickSearchTB.Visible = false;
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("Search failed:" + ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// The box hides on leaving only when empty, so an active search stays visible.
        /// </summary>
        private void QuickSearchTB_Leave(object sender, EventArgs e)
        {
            if (string.IsNullOrEmpty(this.QuickSearchTB.Text))
                this.QuickSearchTB.Visible = false;
        }

        private void ClearShuffle() { LevelsPnl.Controls.Clear(); }

        /// <summary>
        /// Stickers are added from last level to first and each docks at the top; LevelOf undoes
        /// the reversal when mapping a sticker back to its level.
        /// </summary>
        private void BuildShuffle()
        {
            try
            {
                LevelsPnl.SuspendLayout();
                ClearShuffle();

                foreach (var level in TreeElement.Levels.Reverse())
                {
                    var lvl = new TreeLevelSticker { Label = level.Field, Dock = DockStyle.Top };
                    MonitorLevelControl(lvl);
                    LevelsPnl.Controls.Add(lvl);
                }
            }
            finally
            {
                LevelsPnl.ResumeLayout(true);
            }
        }

        /// <summary>
        /// Unsubscribing first keeps the handlers from being attached twice to the same sticker.
        /// </summary>
        private void MonitorLevelControl(TreeLevelSticker sk)
        {
            ReleaseLevelControl(sk);
            sk.MoveUp += LevelUC_MoveUp;
            sk.MoveDown += LevelUC_MoveDown;
        }

        private void ReleaseLevelControl(TreeLevelSticker sk)
        {
            sk.MoveUp -= LevelUC_MoveUp;
            sk.MoveDown -= LevelUC_MoveDown;
        }

        /// <summary>
        /// Moving the first level up asks MoveLevel for position -1; any exception it throws is
        /// shown to the user.
        /// </summary>
        private void LevelUC_MoveUp(object sender, EventArgs e)
        {
            try
            {
                var newPos = LevelOf(sender);
                TreeElement.MoveLevel(newPos, newPos - 1);
            }
            catch (Exception ex)
            {
                MessageBox.Show("Can't reorganise levels: " + ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error); ;
            }
        }

        private void LevelUC_MoveDown(object sender, EventArgs e)
        {
            try
            {
                var newPos = LevelOf(sender);
                TreeElement.MoveLevel(newPos, newPos + 1);
            }
            catch (Exception ex)
            {
                MessageBox.Show("Can't reorganise levels: " + ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error); ;
            }
        }

        /// <summary>
        /// With 3 levels the stickers sit at indexes 2, 1, 0 for levels 0, 1, 2, so index 2 gives 3
        /// - 2 - 1 = 0.
        /// </summary>
        private int LevelOf(object sender) => TreeElement.Levels.Count - LevelsPnl.Controls.IndexOf((Control)sender) - 1;

        /// <summary>
        /// Right-clicking selects the clicked node, or clears the selection on empty space, so the
        /// menu acts on what the user sees selected.
        /// </summary>
        private void MainCM_Opening(object sender, CancelEventArgs e)
        {
            var NodeRightclicked = MainTvw.RightClickedNode;
            bool nodeExists = NodeRightclicked != null;

            if (NodeRightclicked != null)
                MainTvw.SelectedNode = MainTvw.RightClickedNode;
            else
                this.MainTvw.ClearSelection();

            FocusBtn.Visible = nodeExists;
            FocusSeparator.Visible = nodeExists;

            string msg = "";

            // Editing is offered only on a node in an edit view where at least one level field is
            // editable.
            bool editable = nodeExists && DataView.IsEditView() && TreeElement.Levels.Any(l => DataView.AsEditView().CanEditColumn(l.Field, ref msg));

            EditBtn.Visible = editable;
            EditBtn.Enabled = nodeExists && MainTvw.RightClickedNode.Tag != null;//If tag is null there is no record info to select: this node is an empty group.
            // Branch editing is offered only when the node has children.
            EditBranchBtn.Visible = editable && MainTvw.RightClickedNode.Nodes.Count > 0;
            EditSeparator.Visible = editable;
        }

        private void EditBtn_Click(object sender, EventArgs e) => TryEditNodes();
        private void EditBranchBtn_Click(object sender, EventArgs e) => TryEditNodes(true);


        /// <summary>
        /// Builds an edit form holding each level field, gathers the node's rows (with descendants
        /// for a branch), and on OK writes the edits and refreshes the view with the Edit reason.
        /// </summary>
        private void TryEditNodes(bool branch = false)
        {
            try
            {
                var node = MainTvw.RightClickedNode;
                if (node == null) return;

                var editView = DataView.AsEditView();
                if (editView == null) return;

                SensForm frm = new SensForm(editView);
                var rows = FetchNodeRows(node, branch);

                // A group node without own rows in non-branch mode has nothing to edit, so no
                // dialog is shown.
                if (rows.IsNullOrEmpty())
                    return;

                foreach (var lvl in TreeElement.Levels)
                    frm.AddField(lvl.Field);

                using (EditFormUF uf = new EditFormUF(rows, frm, null))
                {
                    if (uf.ShowDialog() == DialogResult.OK)
                    {
                        editView.EditRows(rows.ToArray(), frm);
                        editView.Refresh(RefreshReason.Edit);
                    }
                }

            }
            catch (Exception ex)
            {
                MessageBox.Show("Operation failed: " + ex.Message, "DalbeTra Exception", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Expands the right-clicked node and all its descendants, or the whole tree when no node
        /// was clicked.
        /// </summary>
        private void ExpandAllBtn_Click(object sender, EventArgs e)
        {
            try
            {
                var node = MainTvw.RightClickedNode;
                if (node == null)
                    MainTvw.ExpandAll();
                else
                {
                    node.ExpandAll();
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("Operation failed: " + ex.Message, "DalbeTra Exception", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand);
            }
        }

        private void CollapseAllBtn_Click(object sender, EventArgs e)
        {
            try
            {
                var node = MainTvw.RightClickedNode;
                if (node == null)
                    MainTvw.CollapseAll();
                else
                {
                    // Passing false collapses the node's descendants as well as the node.
                    node.Collapse(false);
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("Operation failed: " + ex.Message, "DalbeTra Exception", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Collapses everything, then EnsureVisible expands only the node's ancestors and scrolls
        /// to it, leaving it as the sole selection.
        /// </summary>
        private void FocusBtn_Click(object sender, EventArgs e)
        {
            try
            {
                var node = MainTvw.RightClickedNode;
                if (node == null) return;

                MainTvw.CollapseAll();
                node.EnsureVisible();
                this.MainTvw.ClearSelection();
                this.MainTvw.SelectedNode = node;
            }
            catch (Exception ex)
            {
                MessageBox.Show("Operation failed: " + ex.Message, "DalbeTra Exception", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// The panel is built each time it is shown, so it matches the current level order.
        /// </summary>
        private void LevelsBtn_Click(object sender, EventArgs e)
        {
            LevelsPnl.Visible = !LevelsPnl.Visible;
            if (LevelsPnl.Visible)
                BuildShuffle();
        }

        private void RefreshDataBtn_Click(object sender, EventArgs e)
        {
            try
            {
                // With no view bound, nothing is refreshed.
                DataView?.Refresh(RefreshReason.UserRequest);
            }
            catch (Exception ex)
            {
                MessageBox.Show("Refresh failed: " + ex.Message, "DalbeTra Exception", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand);
            }
        }



    }
}
