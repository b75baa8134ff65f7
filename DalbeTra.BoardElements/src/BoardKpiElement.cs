using DalbeTra.Api;
using DalbeTra.Api.Gui;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using System.Xml;

namespace DalbeTra.BoardElements
{
    /// <summary>
    /// A KPI to aggregate values and trends.
    /// </summary>
    [BoardElement("KPI", EmbeddedIcon = "KPI.png", ToolTip = "A KPI to aggregate values and trends")]
    public class BoardKpiElement : BoardColumnElement, IElementConfigurable
    {
        const string XML_BE_KPI_AGGREGATION = "Aggregation";
        const string XML_BE_KPI_FILTER_SELECTION = "FilterSelection";
        const string XML_BE_KPI_LABEL_STYLE = "LabelStyle";
        const string XML_BE_KPI_FORMAT = "Format";

        private KpiElementControl _Control = null;
        private AggregateFunction _Aggregation = AggregateFunction.Count;
        private bool _FilterSelection = true;
        private StyledText _LabelStyle = new StyledText("", 12, default(Color), default(Color), false, false, true);
        private string _Format = "";

        /// <summary>
        /// Creates a new <see cref="BoardKpiElement" /> instance.
        /// </summary>
        public BoardKpiElement() 
            : base(true, false, false)
        {
        }

        #region Api Methods
        /// <summary>
        /// Gets the Canvas' UserControl used for this element.
        /// </summary>
        public override System.Windows.Forms.Control GetCanvasControl()
        {
            // The canvas control is created lazily once and reused, so every caller gets the same
            // instance.
            if (_Control == null) { _Control = new KpiElementControl(this); }
            return _Control;
        }

        /// <summary>
        /// Gets the Editing Sections to be shown to edit current element.
        /// </summary>
        public IEnumerable<BoardEditingSection> GetEditingSections()
        {
            // A new editor and a new style editor are built on every call; the style editor edits
            // the shared LabelStyle instance directly.
            var contentSec = new BoardEditingSection("Content");
            var dataPnl = new KpiElementEditor(this);
            contentSec.AddSubSection("Data", ToggleMode.KeepExpanded).AddControl(dataPnl);
            // Only the style can be edited here; the label text and the show flag are hidden.
            var labelStyle = new StyledTextEditor(LabelStyle) { EnableShowOption = false, EnableTextOption = false }; // Style only not text nor show
            contentSec.AddSubSection("Label", ToggleMode.KeepExpanded).AddControl(labelStyle);

            return new BoardEditingSection[] { contentSec,};
        }
        #endregion
        #region Properties
        /// <summary>
        /// Gets or sets the aggregation function used for the Kpi.
        /// </summary>
        public AggregateFunction Aggregation
        {
            get => _Aggregation;
            // Values are set through SetProperty with the XML attribute name as the property key,
            // so the key and the saved attribute name stay the same.
            set => SetProperty(ref _Aggregation, value, XML_BE_KPI_AGGREGATION);

        }

        /// <summary>
        /// Gets or sets whether the selection is filtered.
        /// </summary>
        public bool FilterSelection
        {
            get => _FilterSelection;
            set => SetProperty(ref _FilterSelection, value, XML_BE_KPI_FILTER_SELECTION);
        }

        /// <summary>
        /// Gets the label style. 
        /// </summary>
        public StyledText LabelStyle
        {
            // There is no setter, so XML loading and the editor change this instance in place
            // instead of replacing it.
            get { return _LabelStyle; }
        }

        /// <summary>
        /// Gets or sets the format to use for numbers. Follows Microsoft standarts format.
        /// See https://msdn.microsoft.com/en-us/library/dwhawy9k(v=vs.110).aspx
        /// </summary>
        public string Format
        {
            get => _Format;
            set => SetProperty(ref _Format, value, XML_BE_KPI_FORMAT);
        }
        #endregion

        #region XML Import-Export
        /// <summary>
        /// Produces a corresponding <see cref="XmlElement"/> node for current instance.
        /// </summary>
        protected override XmlElement GetXmlNamedElement(XmlDocumentEx xmlDoc, string rootName)
        {
            XmlElement elemt = base.GetXmlNamedElement(xmlDoc, rootName);
            elemt.SetAttribute(XML_BE_KPI_AGGREGATION, Aggregation.ToString());
            elemt.SetAttribute(XML_BE_KPI_FILTER_SELECTION, FilterSelection.ToString());
            // The format is written even when empty, so the round trip restores the empty string.
            elemt.SetAttribute(XML_BE_KPI_FORMAT, Format);
            // The label style is saved as a child element named LabelStyle, not as an attribute.
            elemt.AppendChild(LabelStyle.ToXmlNamedElement(xmlDoc, XML_BE_KPI_LABEL_STYLE));
            return elemt;
        }

        /// <summary>
        /// Loads current instance from the corresponding <see cref="XmlElement"/> node.
        /// </summary>
        protected override void LoadXmlElementData(XmlElement Elt)
        {
            base.LoadXmlElementData(Elt);

            // Child nodes with other names are ignored, as are ones the base class handles.
            foreach (XmlNode cn in Elt.ChildNodes)
            {
                switch (cn.Name)
                {
                    // The cast throws if a non-element node is named LabelStyle.
                    case XML_BE_KPI_LABEL_STYLE: LabelStyle.LoadXmlElement((XmlElement)cn); break;
                }
            }

            foreach (XmlAttribute at in Elt.Attributes)
            {
                switch (at.Name)
                {

                    // Before parsing, the stored text goes through Upgrade(), so values written in
                    // older forms can still map to an AggregateFunction.
                    case XML_BE_KPI_AGGREGATION: Aggregation = ConvertUtils.EnumFromString<AggregateFunction>(at.Value.Upgrade()); break;
                    // bool.Parse accepts only "True" or "False" (any case, surrounding whitespace
                    // allowed). Any other value throws and stops loading the remaining attributes.
                    case XML_BE_KPI_FILTER_SELECTION: FilterSelection = bool.Parse(at.Value); break;
                    // Setting properties through their setters here raises the same change
                    // handling as an edit made in the user interface.
                    case XML_BE_KPI_FORMAT: Format = at.Value; break;

                }
            }
        }
        #endregion
    }
}
