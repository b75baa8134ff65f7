/*
 * Holds the settings of one tree level (its type, the fields it reads, how nodes are displayed and
 * how hierarchical keys are split) and saves and loads them as XML attributes. Each property
 * setter goes through SetProperty from the XmlSerializable base, and loading assigns through those
 * same setters. GetXmlNamedElement writes all seven values as attributes of one element, and
 * LoadXmlElementData reads them back by attribute name.
 */
using DalbeTra.Api;
using System;
using System.Xml;

namespace DalbeTra.BoardElements
{
    public class TreeElementLevel : XmlSerializable
    {
        /// <summary>
        /// These defaults apply to a new level and to any attribute missing from loaded XML, since
        /// loading only assigns attributes that are present.
        /// </summary>
        private TreeLevelType _Type = TreeLevelType.GroupBy;
        private string _Field;
        private string _ParentField;
        private string _DisplayNameField;
        private NodeDisplayMode _DisplayMode = NodeDisplayMode.Key;
        /// <summary>
        /// Default separator characters: dot, dash, underscore, space, backslash and slash.
        /// </summary>
        private string _HierarchySeparators = ".-_ \\/";
        private bool _ConcatenateHierearchy = true;

        /// <summary>
        /// Root element name returned by XML_ROOT; the other constants are attribute names and also
        /// the names handed to SetProperty.
        /// </summary>
        public const string XML_TEL_NAME = "TreeElementLevel";
        private const string XML_TEL_TYPE = "Type";
        private const string XML_TEL_FIELD = "Field";
        private const string XML_TEL_PARENTFIELD = "ParentField";
        private const string XML_TEL_DISPLAYFIELD = "DisplayNameField";
        private const string XML_TEL_DISPLAYMODE = "DisplayMode";
        private const string XML_TEL_SEPARATOR = "HierarchySeparators";
        private const string XML_TEL_CONCATENATE = "ConcatenateHierarchy";

        public TreeElementLevel() { }
        /// <summary>
        /// Builds a level straight from XML through the base LoadXmlElement; properties absent from
        /// the element keep the field defaults.
        /// </summary>
        public TreeElementLevel(XmlElement elt) => LoadXmlElement(elt);


        public TreeLevelType Type
        {
            get { return _Type; }
            // Each setter passes its XML attribute name to SetProperty, so one name identifies the
            // value both in the XML and in SetProperty.
            set { SetProperty(ref _Type, value, XML_TEL_TYPE); }
        }

        public string Field
        {
            get { return _Field; }
            set { SetProperty(ref _Field, value, XML_TEL_FIELD); }
        }

        public string ParentField
        {
            get { return _ParentField; }
            set { SetProperty(ref _ParentField, value, XML_TEL_PARENTFIELD); }
        }

        public string DisplayNameField
        {
            get { return _DisplayNameField; }
            set { SetProperty(ref _DisplayNameField, value, XML_TEL_DISPLAYFIELD); }
        }

        public NodeDisplayMode DisplayMode
        {
            get { return _DisplayMode; }
            set { SetProperty(ref _DisplayMode, value, XML_TEL_DISPLAYMODE); }
        }

        public string HierarchySeparators
        {
            get { return _HierarchySeparators; }
            set { SetProperty(ref _HierarchySeparators, value, XML_TEL_SEPARATOR); }
        }

        public bool ConcatenateHierarchy
        {
            get { return _ConcatenateHierearchy; }
            set { SetProperty(ref _ConcatenateHierearchy, value, XML_TEL_CONCATENATE); }
        }

        #region XML

        public override string XML_ROOT
        {
            get { return XML_TEL_NAME; }
        }

        protected override XmlElement GetXmlNamedElement(XmlDocumentEx xmlDoc, string rootName)
        {
            // Uses the rootName argument rather than XML_TEL_NAME, so the caller chooses the
            // element name.
            XmlElement eRoot = xmlDoc.CreateElement(rootName);

            // Enums are written by name and the boolean as True or False, the forms
            // LoadXmlElementData parses back.
            eRoot.SetAttribute(XML_TEL_TYPE, Type.ToString());
            eRoot.SetAttribute(XML_TEL_FIELD, Field);
            eRoot.SetAttribute(XML_TEL_PARENTFIELD, ParentField);
            eRoot.SetAttribute(XML_TEL_DISPLAYFIELD, DisplayNameField);
            eRoot.SetAttribute(XML_TEL_DISPLAYMODE, DisplayMode.ToString());
            eRoot.SetAttribute(XML_TEL_SEPARATOR, HierarchySeparators?.ToString());
            eRoot.SetAttribute(XML_TEL_CONCATENATE, ConcatenateHierarchy.ToString());

            return eRoot;
        }

        protected override void LoadXmlElementData(XmlElement Elt)
        {
            foreach (XmlAttribute attr in Elt.Attributes)
            {
                // Attributes are matched by exact name; unknown ones are skipped and their order
                // does not matter.
                switch (attr.Name)
                {
                    case XML_TEL_TYPE:
                        Type = ConvertUtils.EnumFromString<TreeLevelType>(attr.Value);
                        break;
                    case XML_TEL_FIELD:
                        Field = attr.Value;
                        break;
                    case XML_TEL_PARENTFIELD:
                        ParentField = attr.Value;
                        break;
                    case XML_TEL_DISPLAYFIELD:
                        DisplayNameField = attr.Value;
                        break;
                    case XML_TEL_DISPLAYMODE:
                        DisplayMode = ConvertUtils.EnumFromString<NodeDisplayMode>(attr.Value);
                        break;
                    case XML_TEL_SEPARATOR:
                        HierarchySeparators = attr.Value;
                        break;
                    case XML_TEL_CONCATENATE:
                        // bool.Parse accepts True or False in any letter case and throws
                        // FormatException on any other text.
                        ConcatenateHierarchy = bool.Parse(attr.Value);
                        break;
                }
            }
        }

        #endregion // XML
    }
}
