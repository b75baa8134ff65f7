/*
 * Shows a data view in a table control that is created on first request, and carries six toolbar
 * settings between this element, that control and the element's XML. GetCanvasControl builds the
 * control once, hands it the current View, Layout and settings, and binds each setting by name.
 * OnPropertyChanged passes later View and Layout changes on to the control. The control's
 * LayoutApplied event writes layouts back into Layout. GetXmlNamedElement saves the settings as
 * attributes, and LoadXmlElementData reads them back through the property setters.
 */
using System.Collections.Generic;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using DalbeTra.Api;
using DalbeTra.Api.Gui;

namespace DalbeTra.BoardElements
{
    [BoardElement("Table", EmbeddedIcon = "Table.png", ToolTip = "A table with grouping, pivot and layout options")]
    public class BoardTableElement : BoardDataElement, IElementConfigurable
    {
        #region Constants


        /// <summary>
        /// Each constant is used three ways: as an XML attribute name, as the name given to
        /// SetProperty, and as the member name in both sides of a binding. Every value equals its
        /// property's name, so renaming a property or a constant alone breaks binding or change
        /// notification.
        /// </summary>
        private const string XML_BE_TBL_TOOLBAR_VISIBILITY = "Toolbarvisibility";
        private const string XML_BE_TBL_SHOW_REFRESH = "ShowRefresh";
        private const string XML_BE_TBL_SHOW_SEARCH = "ShowSearch";
        private const string XML_BE_TBL_SHOW_TRANFERS = "ShowTransfers";
        private const string XML_BE_TBL_SHOW_COLORFILTERS = "ShowColorFilters";
        private const string XML_BE_TBL_SHOW_ACTIONS = "ShowActions";
        #endregion

        /// <summary>
        /// Stays null until the canvas control is first requested. Until then OnPropertyChanged
        /// forwards nothing, and the control picks up current values when it is built.
        /// </summary>
        private DalbeTraDataControl _Control = null;

        #region Constructors

        public BoardTableElement() : base(true, true, true)
        {
        }
        #endregion

        #region Private Methods
        public override Control GetCanvasControl()
        {
            // Returns the same control on every later call, so the setup below runs once per
            // element.
            if(_Control == null)
            {
                // The viewer is reached through two optional parents, so the control gets null
                // when either parent is missing.
                _Control = new DalbeTraDataControl(View, Board.Parent?.Parent?.Viewer);
                // The layout is applied before LayoutApplied is subscribed, so any event raised by
                // this first apply is not written back into Layout.
                _Control.ApplyLayout(Layout);
                _Control.LayoutApplied += Control_LayoutApplied;
                BindControl(_Control);
            }
            return _Control;
        }
        /// <summary>
        /// Each setting is copied onto the control before its binding is made, so the control
        /// starts from the element's value. The bindings use update on property change in both
        /// directions.
        /// </summary>
        private void BindControl(DalbeTraDataControl control)
        {
            if (control == null)
                return;
            control.Toolbarvisibility = Toolbarvisibility;
            GuiUtils.Bind(control, XML_BE_TBL_TOOLBAR_VISIBILITY, this, XML_BE_TBL_TOOLBAR_VISIBILITY, DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);
            control.ShowRefresh = ShowRefresh;
            GuiUtils.Bind(control, XML_BE_TBL_SHOW_REFRESH, this, XML_BE_TBL_SHOW_REFRESH, DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);
            control.ShowSearch = ShowSearch;
            GuiUtils.Bind(control, XML_BE_TBL_SHOW_SEARCH, this, XML_BE_TBL_SHOW_SEARCH, DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);
            control.ShowColorFilters = ShowColorFilters;
            GuiUtils.Bind(control, XML_BE_TBL_SHOW_COLORFILTERS, this, XML_BE_TBL_SHOW_COLORFILTERS, DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);
            control.ShowTransfers = ShowTransfers;
            GuiUtils.Bind(control, XML_BE_TBL_SHOW_TRANFERS, this, XML_BE_TBL_SHOW_TRANFERS, DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);
            control.ShowActions = ShowActions;
            GuiUtils.Bind(control, XML_BE_TBL_SHOW_ACTIONS, this, XML_BE_TBL_SHOW_ACTIONS, DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);
        }

        /// <summary>
        /// The base notification runs first, then the change is forwarded to a live control. A View
        /// change replaces the control's DataView and a Layout change reapplies the layout. The
        /// toolbar settings are not handled here and are left to the bindings.
        /// </summary>
        protected override void OnPropertyChanged([CallerMemberName] string PropertyName = null)
        {
            base.OnPropertyChanged(PropertyName);
            if(_Control != null)
            {
                if(PropertyName == nameof(View))
                {
                    _Control.DataView = View;
                }
                else if(PropertyName == nameof(Layout))
                {
                    _Control.ApplyLayout(Layout);
                }
            }
        }

        /// <summary>
        /// Copies a layout applied inside the control back into the element, so the element's
        /// Layout holds it for saving.
        /// </summary>
        private void Control_LayoutApplied(object sender, SensLayoutAppliedEventArgs e)
        {
            Layout = e.Layout;
        }
        #endregion


        /// <summary>
        /// Returns one "Content" section with two subsections, both shown open: a data editor and a
        /// toolbar editor. Each editor is given this element.
        /// </summary>
        IEnumerable<BoardEditingSection> IElementConfigurable.GetEditingSections()
        {   
            var cfgSection = new BoardEditingSection("Content");
            cfgSection.AddSubSection("Data", ToggleMode.Open).AddControl(new TableElementEditor(this));
            cfgSection.AddSubSection("Toolbar", ToggleMode.Open).AddControl(new TableControlsElementEditor(this));
            return new BoardEditingSection[] { cfgSection };
        }
        #region Properties

        /// <summary>
        /// Defaults used when an attribute is absent from the XML: toolbar at the bottom, refresh
        /// and search hidden, transfers, color filters and actions shown.
        /// </summary>
        private DalbeTra.Api.Gui.DataControlToolbarVisibility _Toolbarvisibility = DalbeTra.Api.Gui.DataControlToolbarVisibility.Bottom;
        public DalbeTra.Api.Gui.DataControlToolbarVisibility Toolbarvisibility
        {
            get
            {
                return _Toolbarvisibility;
            }
            set
            {
                SetProperty(ref _Toolbarvisibility, value, XML_BE_TBL_TOOLBAR_VISIBILITY);
            }
        }


        private bool _ShowRefresh = false;
        public bool ShowRefresh
        {
            get
            {
                return _ShowRefresh;
            }
            set
            {
                SetProperty(ref _ShowRefresh, value, XML_BE_TBL_SHOW_REFRESH);
            }
        }

        private bool _ShowSearch = false;
        public bool ShowSearch
        {
            get
            {
                return _ShowSearch;
            }
            set
            {
                SetProperty(ref _ShowSearch, value, XML_BE_TBL_SHOW_SEARCH);
            }
        }
        private bool _ShowTransfers = true;
        public bool ShowTransfers
        {
            get
            {
                return _ShowTransfers;
            }
            set
            {
                SetProperty(ref _ShowTransfers, value, XML_BE_TBL_SHOW_TRANFERS);
            }
        }
        private bool _ShowColorFilters = true;
        public bool ShowColorFilters
        {
            get
            {
                return _ShowColorFilters;
            }
            set
            {
                SetProperty(ref _ShowColorFilters, value, XML_BE_TBL_SHOW_COLORFILTERS);
            }
        }

        private bool _ShowActions = true;
        public bool ShowActions
        {
            get
            {
                return _ShowActions;
            }
            set
            {
                SetProperty(ref _ShowActions, value, XML_BE_TBL_SHOW_ACTIONS);
            }
        }

        #endregion

        #region Xml management
        protected override System.Xml.XmlElement GetXmlNamedElement(XmlDocumentEx xmlDoc, string rootName)
        {

            System.Xml.XmlElement elt = base.GetXmlNamedElement(xmlDoc, rootName);
            // The enum is written by name, and bool.ToString writes "True" or "False", which
            // bool.Parse accepts again on load.
            elt.SetAttribute(XML_BE_TBL_TOOLBAR_VISIBILITY, this.Toolbarvisibility.ToString());
            elt.SetAttribute(XML_BE_TBL_SHOW_REFRESH, this.ShowRefresh.ToString());
            elt.SetAttribute(XML_BE_TBL_SHOW_SEARCH, this.ShowSearch.ToString());
            elt.SetAttribute(XML_BE_TBL_SHOW_TRANFERS, this.ShowTransfers.ToString());
            elt.SetAttribute(XML_BE_TBL_SHOW_COLORFILTERS, this.ShowColorFilters.ToString());
            elt.SetAttribute(XML_BE_TBL_SHOW_ACTIONS, this.ShowActions.ToString());

            return elt;
        }

        protected override void LoadXmlElementData(System.Xml.XmlElement Elt)
        {
            base.LoadXmlElementData(Elt);
            // Attributes are matched by exact name, and names not listed here are skipped. A
            // boolean attribute whose text is not "true" or "false" in any letter case makes
            // bool.Parse throw a FormatException.
            foreach (System.Xml.XmlAttribute att in Elt.Attributes)
            {
                switch (att.Name)
                {
                    case XML_BE_TBL_TOOLBAR_VISIBILITY:
                        // The value is set through the property rather than the field, so
                        // SetProperty runs as it does for any edit.
                        this.Toolbarvisibility = ConvertUtils.EnumFromString<DalbeTra.Api.Gui.DataControlToolbarVisibility>(att.Value);
                        break;
                    case XML_BE_TBL_SHOW_REFRESH:
                        this.ShowRefresh = bool.Parse(att.Value);
                        break;
                    case XML_BE_TBL_SHOW_SEARCH:
                        this.ShowSearch = bool.Parse(att.Value);
                        break;
                    case XML_BE_TBL_SHOW_TRANFERS:
                        this.ShowTransfers = bool.Parse(att.Value);
                        break;
                    case XML_BE_TBL_SHOW_COLORFILTERS:
                        this.ShowColorFilters = bool.Parse(att.Value);
                        break;
                    case XML_BE_TBL_SHOW_ACTIONS:
                        this.ShowActions = bool.Parse(att.Value);
                        break;
                }
            }
        }
        #endregion
    }
}
