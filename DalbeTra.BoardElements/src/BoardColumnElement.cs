/*
 * Adds a column name to a board data element, kept as a property and stored as an XML attribute.
 * Subclasses get the attribute write and the attribute read by calling these overrides through
 * base.
 */
using DalbeTra.Api;
using System.Xml;

namespace DalbeTra.BoardElements
{
    public abstract class BoardColumnElement : BoardDataElement
    {
        /// <summary>
        /// Serves both as the XML attribute name and as the name passed to SetProperty; its value
        /// matches the property name FilterElementControl tests for.
        /// </summary>
        private const string XML_BE_COL_COLUMN_NAME = "ColumnName";

        private string _ColumnName = null;

        public BoardColumnElement(bool TitleVisible = true, bool SubTitleVisible = true, bool InformationVisible = true) 
            : base(TitleVisible, SubTitleVisible, InformationVisible) { }

        public string ColumnName 
        { 
            get => _ColumnName; 
            set => SetProperty(ref  _ColumnName, value, XML_BE_COL_COLUMN_NAME); 
        }

        protected override XmlElement GetXmlNamedElement(XmlDocumentEx xmlDoc, string rootName)
        {
            XmlElement XmlElt = base.GetXmlNamedElement(xmlDoc, rootName);

            XmlElt.SetAttribute(XML_BE_COL_COLUMN_NAME, ColumnName);

            return XmlElt;
        }

        protected override void LoadXmlElementData(XmlElement Elt)
        {
            base.LoadXmlElementData(Elt);
            

            foreach (XmlAttribute tmpAtt in Elt.Attributes)
            {
                switch (tmpAtt.Name)
                {
                    case XML_BE_COL_COLUMN_NAME:
                       // Assigning through the property routes the loaded value through
                       // SetProperty; an absent attribute leaves the current value, null on a new
                       // element.
                       ColumnName = tmpAtt.Value; 
                        break;
                    default:
                        break;

                }
            }
        }


    }
}
