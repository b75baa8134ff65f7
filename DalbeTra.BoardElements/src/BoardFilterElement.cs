/*
 * Defines a board element that filters a view by the values of one column, drawn on the canvas as
 * a FilterElementControl. It holds the column name and a label style. The style object is created
 * once and shared with the editor, the canvas label and XML loading, which all change it in place.
 */
using DalbeTra.Api;
using DalbeTra.Api.Gui;
using System.Collections.Generic;
using System.Xml;

namespace DalbeTra.BoardElements
{
    [BoardElement("Filter", EmbeddedIcon = "Filter.png", ToolTip = "A filter selection pane")]
    public class BoardFilterElement : BoardColumnElement, IElementConfigurable
    {

        private const string XML_BE_FTR_LABEL_STYLE = "LabelStyle";

        private FilterElementControl _Control = null;
        private StyledText _LabelStyle = new StyledText("", 12);


        /// <summary>
        /// Only the title is shown; subtitle and information are hidden.
        /// </summary>
        public BoardFilterElement() : base(true, false, false) { }

        public override System.Windows.Forms.Control GetCanvasControl()
        {
            // Created on the first request and reused, so every caller gets the same control.
            if (_Control == null)
            {
                _Control = new FilterElementControl(this);
            }
            return _Control;
        }

        IEnumerable<BoardEditingSection> IElementConfigurable.GetEditingSections()
        {
            var DataSection = new BoardEditingSection("Content");
            DataSection.AddSubSection("Data", ToggleMode.Expanded).AddControl(new ColumnElementEditor(this));
            // The editor receives the same LabelStyle object, so its edits apply to the element
            // directly; the text and show options are turned off.
            DataSection.AddSubSection("Label", ToggleMode.Expanded).AddControl(new StyledTextEditor(LabelStyle) { EnableShowOption = false, EnableTextOption = false });           

            return new BoardEditingSection[] { DataSection };
        }


        #region IStyle Implementation

        public  StyledText LabelStyle => _LabelStyle;

        #endregion

        #region DalbeTra.XmlSerializable redifinitions

        protected override XmlElement GetXmlNamedElement(XmlDocumentEx xmlDoc, string rootName)
        {
            XmlElement XmlElt = base.GetXmlNamedElement(xmlDoc, rootName);

            // The style is written as a child element, while the column name from the base class
            // is an attribute.
            XmlElt.AppendChild(LabelStyle.ToXmlNamedElement(xmlDoc, XML_BE_FTR_LABEL_STYLE));

            return XmlElt;
        }
  
        protected override void LoadXmlElementData(XmlElement Elt)
        {
            base.LoadXmlElementData(Elt);            

            // A missing LabelStyle child keeps the style set at construction.
            foreach (XmlNode tmpChild in Elt.ChildNodes)
            {
                switch (tmpChild.Name)
                {               
                    case XML_BE_FTR_LABEL_STYLE:
                        LabelStyle.LoadXmlElement((XmlElement)tmpChild);
                        break;
                }
            }
        }
        #endregion

    }
}
