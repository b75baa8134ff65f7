/*
 * Builds a dalbeTraLoad XML document holding one newAsset, whose child elements are named after
 * the action's arguments and filled with their values. It hands that document to the owning view's
 * source to be posted. XML_ROOT supplies the element name the action is saved under.
 */
using System.Linq;
using System.Xml;
using DalbeTra.Api;

namespace DalbeTraAIMSDataSource
{
    /// <summary>
    /// The Create Asset action of an AIMS view: posts a newAsset made of the action's arguments (parentUaid,
    /// modelElementID, class, name, route) to the server.
    /// </summary>
    public class AIMSActionable : Actionable
    {
        public const string XML_AMA_ROOT = "AIMSActionable";

        public AIMSActionable() { }

        public AIMSActionable(AIMSDataView Parent, string Name, bool isDefault, ActionableType type, string description, ActionLocations locations)
            : base(Parent, Name, isDefault, type, description, locations) { }

        public override string XML_ROOT => XML_AMA_ROOT;

        protected override void OnExecuteAction()
        {
            XmlDocument xml = new XmlDocument();
            xml.AppendChild(xml.CreateXmlDeclaration("1.0", "UTF-8", null));
            XmlElement root = (XmlElement)xml.AppendChild(xml.CreateElement("dalbeTraLoad", "http://assetdb.example/dalbetra"));
            // Chains the wrapper newAssets and its single newAsset, both in the root's namespace,
            // so each argument element sits at dalbeTraLoad/newAssets/newAsset.
            XmlElement asset = (XmlElement)root.AppendChild(xml.CreateElement("newAssets", root.NamespaceURI)).AppendChild(xml.CreateElement("newAsset", root.NamespaceURI));
            foreach (ActionArgument arg in Arguments)
                asset.AppendChild(xml.CreateElement(arg.Name, root.NamespaceURI)).InnerText = arg.Value?.ToString();
            ((AIMSDataView)Parent).ParentSource.PostXmlPayLoad(xml.OuterXml);
        }
    }
}
