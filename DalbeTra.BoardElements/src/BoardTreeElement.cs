/*
 * Defines a board element that shows hierarchical data as a tree, holding an ordered list of tree
 * levels plus behavior and style settings. The canvas control and the three editor controls all
 * receive this instance, so they read and change the same Levels list and properties. Changes to
 * the level list reach subscribers through LevelsChanged. Those changes can be batched between
 * BeginLevelsChanges and EndLevelsChanges, so a group of edits yields one Reset notification.
 * Settings round-trip through XML: scalar settings as attributes on the element, and the border
 * color and the levels as child elements.
 */
using DalbeTra.Api;
using DalbeTra.Api.Gui;
using DalbeTra.BoardElements.Properties;
using DalbeTra.BoardElements.Tree;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using System.Xml;

namespace DalbeTra.BoardElements
{
    [BoardElement("Tree", EmbeddedIcon = "Tree.png", ToolTip = "A tree to manage hierarchical data")]
    public class BoardTreeElement : BoardDataElement, IElementConfigurable
    {
        private DalbeTra.BoardElements.Tree.TreeElementControl _Control;
        /// <summary>
        /// The constructor puts one default level here, and load re-adds one when none were read,
        /// so neither path leaves the list empty.
        /// </summary>
        private BindingList<TreeElementLevel> _Levels = new BindingList<TreeElementLevel>();
        private bool _LevelChanging = false;
        /// <summary>
        /// Set when a list change arrives during a batch. EndLevelsChanges checks it to decide
        /// whether to raise a single Reset.
        /// </summary>
        private bool _PendingLevelChanges;
        private bool _FullBranchSelect = true;
        private bool _ExpandCrossFiltered = true;
        private bool _AllowUserLevels = true;
        private bool _ShowLocalSearch = true;
        private bool _ShowLocalRefresh = false;
        private int _TreeBorderWidth = 0;
        private bool _SpacesAsBlank = false;
        private Color _TreeBorderColor = Color.Black;

        // Xml
        const string XML_BE_TRW_LEVELS = "Levels";
        const string XML_BE_TRW_FULL_BRANCH_SELECT = "FullBranchSelect";
        const string XML_BE_TRW_FULL_EXPAND_CROSSFILTERED = "ExpandCrossFiltered";
        const string XML_BE_TRW_BORDER_WIDTH = "TreeBorderWidth";
        const string XML_BE_TRW_BORDER_COLOR = "TreeBorderColor";
        const string XML_BE_TRW_USER_LEVELS = "AllowUserLevels";
        const string XML_BE_TRW_SHOW_LOCAL_SEARCH = "ShowLocalSearch";
        const string XML_BE_TRW_SHOW_LOCAL_REFRESH = "ShowLocalRefresh";
        const string XML_BE_TRW_SPACE_AS_BLANK = "SpacesAsBlank";

        public BoardTreeElement() : base(true, true, true)
        {
            // This level is added before the handler is hooked, so it raises no LevelsChanged.
            this.Levels.Add(new TreeElementLevel());
            this.Levels.ListChanged += new ListChangedEventHandler(Levels_ListChanged);
        }

        public override Control GetCanvasControl()
        {
            // The control is created on the first request and reused on later calls, so every
            // caller gets the same control bound to this element.
            if (this._Control == null) _Control = new Tree.TreeElementControl(this); return _Control;
        }

        #region Levels

        public BindingList<TreeElementLevel> Levels { get => _Levels; }
        public delegate void LevelsChangedHandler(object sender, ListChangedEventArgs e);
        public event LevelsChangedHandler LevelsChanged;
        private void OnLevelsChanged(ListChangedEventArgs e)
        {
            // Clearing the flag here means any notification that is raised, batched or not,
            // cancels one that is still pending.
            this._PendingLevelChanges = false;
            this.LevelsChanged?.Invoke(this, e);
        }
        public bool LevelChanging { get => _LevelChanging; }
        /// <summary>
        /// This is a plain flag, not a counter, so the first End call closes nested Begin calls.
        /// </summary>
        public void BeginLevelsChanges() { this._LevelChanging = true; }
        /// <summary>
        /// Raises one Reset with index -1 only if at least one change arrived during the batch. A
        /// batch with no changes stays silent.
        /// </summary>
        public void EndLevelsChanges() { this._LevelChanging = false; if (_PendingLevelChanges) OnLevelsChanged(new ListChangedEventArgs(ListChangedType.Reset, -1)); }
        private void Levels_ListChanged(object sender, ListChangedEventArgs e)
        {
            if (this._LevelChanging) this._PendingLevelChanges = true; else OnLevelsChanged(e);
        }
        public void MoveLevel(int from, int to, bool suspendEvent = true)
        {
            // The finally block ends the batch even if the move throws, so the flag is not left
            // set and later changes are not held back.
            try
            {
                if (suspendEvent) BeginLevelsChanges();
                // Wraps the target so callers can step past either end. With 3 levels, to = -1
                // gives (-1+3)%3 = 2, and to = 3 gives 6%3 = 0. The from index is used as given.
                to = (to + Levels.Count) % Levels.Count;
                Levels.Move(from, to);
            }
            finally { if (suspendEvent) EndLevelsChanges(); }

        }

        #endregion

        #region Behavior properties

        /// <summary>
        /// Each setter goes through base SetProperty, passing the same name the XML code uses for
        /// that attribute or element.
        /// </summary>
        public bool FullBranchSelect { get => _FullBranchSelect; set => base.SetProperty(ref _FullBranchSelect, value, XML_BE_TRW_FULL_BRANCH_SELECT); }
        public bool ExpandCrossFiltered { get => _ExpandCrossFiltered; set => base.SetProperty(ref _ExpandCrossFiltered, value, XML_BE_TRW_FULL_EXPAND_CROSSFILTERED); }
        public bool AllowUserLevels { get => _AllowUserLevels; set => base.SetProperty(ref _AllowUserLevels, value, XML_BE_TRW_USER_LEVELS); }
        public bool ShowLocalSearch { get => _ShowLocalSearch; set => base.SetProperty(ref _ShowLocalSearch, value, XML_BE_TRW_SHOW_LOCAL_SEARCH); }
        public bool ShowLocalRefresh { get => _ShowLocalRefresh; set => base.SetProperty(ref _ShowLocalRefresh, value, XML_BE_TRW_SHOW_LOCAL_REFRESH); }
        public int TreeBorderWidth { get => _TreeBorderWidth; set => base.SetProperty(ref _TreeBorderWidth, value, XML_BE_TRW_BORDER_WIDTH); }
        public bool SpacesAsBlank { get => _SpacesAsBlank; set => base.SetProperty(ref _SpacesAsBlank, value, XML_BE_TRW_SPACE_AS_BLANK); }

        #endregion

        #region Style properties

        public System.Drawing.Color TreeBorderColor { get => _TreeBorderColor; set => base.SetProperty(ref _TreeBorderColor, value, XML_BE_TRW_BORDER_COLOR); }

        #endregion

        #region IElementConfigurable Support

        /// <summary>
        /// Returns a single Content section with Data, Hierarchy and Style subsections, each editor
        /// bound to this element. The doubled ampersand is the WinForms escape for a literal
        /// ampersand in control text.
        /// </summary>
        IEnumerable<BoardEditingSection> IElementConfigurable.GetEditingSections()
        {
            var content = new BoardEditingSection("Content");
            content.AddSubSection("Data").AddControl(new TableElementEditor(this));
            content.AddSubSection("Hierarchy").AddControl(new TreeElementEditor(this));
            content.AddSubSection("Style && Interactions").AddControl(new TreeElementBehaviourEditor(this));
            return new[] { content };
        }

        #endregion
        #region IDalbeTraXmlObject Support

        protected override XmlElement GetXmlNamedElement(XmlDocumentEx xmlDoc, string rootName)
        {
            var parent = base.GetXmlNamedElement(xmlDoc, rootName);
            // Booleans are written with bool.ToString as True or False, which bool.Parse reads
            // back case-insensitively on load.
            parent.SetAttribute(XML_BE_TRW_FULL_BRANCH_SELECT, this.FullBranchSelect.ToString());
            parent.SetAttribute(XML_BE_TRW_FULL_EXPAND_CROSSFILTERED, this.ExpandCrossFiltered.ToString());
            parent.SetAttribute(XML_BE_TRW_BORDER_WIDTH, this.TreeBorderWidth.ToString());
            parent.SetAttribute(XML_BE_TRW_USER_LEVELS, this.AllowUserLevels.ToString());
            parent.SetAttribute(XML_BE_TRW_SHOW_LOCAL_SEARCH, this.ShowLocalSearch.ToString());
            parent.SetAttribute(XML_BE_TRW_SHOW_LOCAL_REFRESH, this.ShowLocalRefresh.ToString());
            parent.SetAttribute(XML_BE_TRW_SPACE_AS_BLANK, this.SpacesAsBlank.ToString());
            // The color is stored as a child element rather than an attribute, and load reads it
            // back in its child-node loop.
            parent.AppendChild(xmlDoc.CreateColorElement(XML_BE_TRW_BORDER_COLOR, this.TreeBorderColor));

            // Each level serializes itself. Levels are appended in list order, and load restores
            // that order by adding them back one by one.
            var levels = xmlDoc.CreateElement(XML_BE_TRW_LEVELS);
            foreach (TreeElementLevel l in this.Levels) levels.AppendChild(l.ToXmlDefaultElement(xmlDoc));
            parent.AppendChild(levels);

            return parent;
        }

        protected override void LoadXmlElementData(XmlElement Elt)
        {
            // Base data loads first, and then the level list is replaced.
            base.LoadXmlElementData(Elt);

            // Clear and each Add raise LevelsChanged individually, because loading does not open a
            // batch.
            this.Levels.Clear();
            foreach (XmlNode child in Elt.ChildNodes)
                switch (child.Name)
                {
                    case XML_BE_TRW_LEVELS: foreach (XmlElement levelElt in child.ChildNodes) Levels.Add(new TreeElementLevel(levelElt)); break;
                    case XML_BE_TRW_BORDER_COLOR: this.TreeBorderColor = XmlDocumentEx.ColorFromNode(child); break;
                }
            // An element with no Levels child, or an empty one, still ends with one default level.
            if (this.Levels.Count == 0) this.Levels.Add(new TreeElementLevel());

            // Attributes missing from the XML keep their current values, and unknown names are
            // ignored. A malformed value makes bool.Parse or int.Parse throw FormatException,
            // which stops the load part way.
            foreach (XmlAttribute att in Elt.Attributes)
                switch (att.Name)
                {
                    case XML_BE_TRW_FULL_BRANCH_SELECT: this.FullBranchSelect = bool.Parse(att.Value); break;
                    case XML_BE_TRW_FULL_EXPAND_CROSSFILTERED: this.ExpandCrossFiltered = bool.Parse(att.Value); break;
                    case XML_BE_TRW_USER_LEVELS: this.AllowUserLevels = bool.Parse(att.Value); break;
                    case XML_BE_TRW_SHOW_LOCAL_SEARCH: this.ShowLocalSearch = bool.Parse(att.Value); break;
                    case XML_BE_TRW_SHOW_LOCAL_REFRESH: this.ShowLocalRefresh = bool.Parse(att.Value); break;
                    case XML_BE_TRW_BORDER_WIDTH: this.TreeBorderWidth = int.Parse(att.Value); break;
                    case XML_BE_TRW_SPACE_AS_BLANK: this.SpacesAsBlank = bool.Parse(att.Value); break;
                }
        }

        #endregion
    }
}
