/*
 * Holds the HTML content settings of a board element and exposes them to the board canvas, the
 * editing panel and XML persistence. The settings are static HTML text, a document-column flag, a
 * display mode and a filtered-when-no-selection flag. The canvas gets one lazily created
 * HtmlElementControl and the editing panel gets an HtmlElementEditor, and both receive this
 * element. Each property setter passes its own XML attribute name to SetProperty.
 * GetXmlNamedElement writes the same names and LoadXmlElementData matches them, so the four
 * settings round-trip through XML.
 */
using System.Collections.Generic;
using System.Windows.Forms;
using System.Xml;
using DalbeTra.Api;
using DalbeTra.Api.Gui;
using DalbeTra.BoardElements;

namespace DalbeTra.BoardElements
{
    [BoardElement("Html/Text", EmbeddedIcon="Text.png", ToolTip="A static or interactive text formatting box")]
    public class BoardHtmlElement : BoardColumnElement, IElementConfigurable
    {
        /// <summary>
        /// These attribute names are used both to write and to read the XML, so renaming one stops
        /// boards saved under the old name from loading that setting.
        /// </summary>
        private const string XML_BE_HML_STATIC_HTML =   "StaticHtml";
        private const string XML_BE_HML_IS_DOCUMENT =   "IsDocumentColumn";
        private const string XML_BE_HML_DISPLAY_MODE =  "DisplayMode";
        private const string XML_BE_HML_USE_FILTER_WHEN_NOSEL = "UseFilteredWhenNoSelection";


        private HtmlElementControl _HtmlControl = null;
        private string _StaticHtml = null;
        private bool _IsDocumentColumn = false;
        /// <summary>
        /// These defaults are what a loaded element keeps when its XML lacks the matching
        /// attribute, because loading only assigns attributes it finds.
        /// </summary>
        private HtmlElementViewerMode  _DisplayMode = HtmlElementViewerMode.Static;
        private bool _UseFilteredWhenNoSelection = true;

        public BoardHtmlElement() : base(true, false, false) {}
        
        public override Control GetCanvasControl()
        {
            // The control is created on the first request and reused afterwards, so every call
            // returns the same control bound to this element.
            if (_HtmlControl == null)
            {
                _HtmlControl = new HtmlElementControl(this);
            }
            return _HtmlControl;

        }

        /// <summary>
        /// Sections de configuration dans le panneau d'édition
        /// </summary>
        IEnumerable<BoardEditingSection> IElementConfigurable.GetEditingSections()
        {
            BoardEditingSection dataSection = new BoardEditingSection("Content");
            // There is one section titled Content, with a single Data subsection that hosts the
            // HTML editor for this element.
            dataSection.AddSubSection("Data", ToggleMode.Always).AddControl(new HtmlElementEditor(this));

            return new[] { dataSection };
        }


        #region Properties


        public string StaticHtml
        {
            get
            {
                return _StaticHtml;
            }
            set
            {
                SetProperty(ref _StaticHtml, value, XML_BE_HML_STATIC_HTML);
            }
        }

        public bool IsDocumentColumn { 
            get 
            {
                return _IsDocumentColumn;
            }
            set 
            {
                SetProperty(ref _IsDocumentColumn, value, XML_BE_HML_IS_DOCUMENT);
            }
        }

        public HtmlElementViewerMode DisplayMode
        {
            get
            {
                return _DisplayMode;
            }
            set
            {
                SetProperty(ref _DisplayMode, value,  XML_BE_HML_DISPLAY_MODE);
            }
        }

        public bool UseFilteredWhenNoSelection
        {
            get => _UseFilteredWhenNoSelection;
            set => SetProperty(ref _UseFilteredWhenNoSelection, value, XML_BE_HML_USE_FILTER_WHEN_NOSEL);
        }

        #endregion

        #region Xml Support

        protected override XmlElement GetXmlNamedElement(XmlDocumentEx xmlDoc, string  rootName)
        {
            XmlElement xmlElt = base.GetXmlNamedElement(xmlDoc, rootName);

            xmlElt.SetAttribute(XML_BE_HML_STATIC_HTML, this.StaticHtml);
            // Booleans and the enum are written with ToString, giving values such as True or
            // Static that bool.Parse and the enum conversion in LoadXmlElementData read back.
            xmlElt.SetAttribute(XML_BE_HML_IS_DOCUMENT, this.IsDocumentColumn.ToString());
            xmlElt.SetAttribute(XML_BE_HML_DISPLAY_MODE, this.DisplayMode.ToString());
            xmlElt.SetAttribute(XML_BE_HML_USE_FILTER_WHEN_NOSEL, this.UseFilteredWhenNoSelection.ToString());

            return xmlElt;

        }
        protected override void LoadXmlElementData(XmlElement Elt)
        {
            // Base data loads first. The loop then walks every attribute, including ones the base
            // already handled, and the switch skips names it does not know.
            base.LoadXmlElementData(Elt);

            // Surcharge pour l'imlémentation spécifique du HMTL 
            foreach (XmlAttribute attribute in Elt.Attributes)
            {
                switch (attribute.Name)
                {
                    case XML_BE_HML_STATIC_HTML:
                        this.StaticHtml = attribute.Value;
                        break;
                    case XML_BE_HML_IS_DOCUMENT:
                        // bool.Parse accepts True or False in any letter case and throws on
                        // anything else, such as an empty value, which stops the load at that
                        // attribute.
                        this.IsDocumentColumn = bool.Parse(attribute.Value);
                        break;
                    case XML_BE_HML_DISPLAY_MODE:
                        this.DisplayMode = ConvertUtils.EnumFromString<HtmlElementViewerMode>(attribute.Value);
                        break;
                    case XML_BE_HML_USE_FILTER_WHEN_NOSEL:
                        this.UseFilteredWhenNoSelection = bool.Parse(attribute.Value);
                        break;

                }
            }
        }


        #endregion

    }
}
