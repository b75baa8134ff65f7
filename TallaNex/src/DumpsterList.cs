/*
 * Holds a bindable list of store entries and converts it to and from XML: a TallaNexDataStores
 * root with one DataStore element per entry, carrying StoreName, ConnectionString, Schema and
 * TimeoutSeconds attributes. LoadSettings takes that XML from the file named by a machine
 * environment variable when the file exists, and otherwise from the per-user STORES setting, and
 * it records which source was used. SaveSettings then writes back to that same source. The
 * preferred store is kept only by name in a separate setting and is looked up in the loaded list,
 * so LoadSettings must run before PreferredStore can find it.
 */
using System;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Xml;

namespace TallaNex
{
	public class DumpsterList : BindingList<Dumpster>
	{

    #region xml serialization methods

    /// <summary>
    /// Set only by LoadSettings; it decides whether SaveSettings writes the shared file or the user
    /// setting.
    /// </summary>
    private bool _IsSharedConfiguration = false;
    public const string TALLANEX_STORES_FILEPATH = "TALLANEX_STORES_FILEPATH";
    
    /// <summary>
    /// Always empties the list first; a null or empty string leaves the list empty instead of
    /// reaching XmlDocument.LoadXml.
    /// </summary>
    public void Deserialize(string xmlString)
    {
      Clear();
      if (String.IsNullOrEmpty(xmlString)) return;

      XmlDocument doc = new XmlDocument();
      doc.LoadXml(xmlString);

      LoadXmlDocument(doc, false);
    }

    /// <summary>
    /// With merge true, the file's entries are appended to the current ones and duplicate store
    /// names are not checked.
    /// </summary>
    public void LoadFile(string fileName, bool merge = false)
    {
      XmlDocument doc = new XmlDocument();
      doc.Load(fileName);
      LoadXmlDocument(doc, merge);
    }

    /// <summary>
    /// The root is taken from doc.DocumentElement, so an XML declaration or comment placed before the
    /// root element is skipped.
    /// </summary>
    private void LoadXmlDocument(XmlDocument doc, bool merge)
    {
      if (!merge)
        Clear();
      XmlElement root = doc.DocumentElement;
      foreach (XmlElement node in root.ChildNodes)
      {
        // Every child element is read the same way whatever its name; a missing or non-numeric
        // TimeoutSeconds makes Int32.Parse throw, leaving the entries added so far in the list.
        SQLDumpster s = new SQLDumpster(node.GetAttribute("ConnectionString"), node.GetAttribute("Schema"));
        s.StoreName = node.GetAttribute("StoreName");
        s.TimeoutSeconds = Int32.Parse(node.GetAttribute("TimeoutSeconds"));
        Add(s);
      }
    }

    private XmlDocument ToXmlDocument()
    {
      XmlDocument doc = new XmlDocument();
      XmlElement stores = doc.CreateElement("TallaNexDataStores");
      foreach (Dumpster item in Items)
      {
        XmlElement node = doc.CreateElement("DataStore");
        node.SetAttribute("StoreName", item.StoreName);
        node.SetAttribute("ConnectionString", item.ConnectionString);
        node.SetAttribute("Schema", item.Schema);
        node.SetAttribute("TimeoutSeconds", item.TimeoutSeconds.ToString());
        stores.AppendChild(node);
      }
      doc.AppendChild(stores);
      return doc;
    }

    public string Serialize()
    {
      return ToXmlDocument().OuterXml;
    }

    public void SaveAs(string fileName)
    {
      ToXmlDocument().Save(fileName);
    }

    /// <summary>
    /// When the list is shared and OverrideSharedFile is false, the stores are written nowhere and
    /// only the preferred-store name is saved; a null preferredStore clears that name.
    /// </summary>
    public void SaveSettings( bool OverrideSharedFile, Dumpster preferredStore = null)
    {
      if(!IsSharedConfiguration)
        Properties.Settings.Default.STORES = Serialize();
      else if (OverrideSharedFile)
        File.WriteAllText(Environment.GetEnvironmentVariable(TALLANEX_STORES_FILEPATH, EnvironmentVariableTarget.Machine), Serialize());
      if (preferredStore!=null)
        Properties.Settings.Default.PREFFERED_STORE = preferredStore.StoreName;
      else
        Properties.Settings.Default.PREFFERED_STORE = null;
      Properties.Settings.Default.Save();
    }

    public bool IsSharedConfiguration
    {
      get { return _IsSharedConfiguration; }
    }

    /// <summary>
    /// A machine-level TALLANEX_STORES_FILEPATH that points to an existing file wins over the per-user
    /// setting and marks the list as shared.
    /// </summary>
    public void LoadSettings()
    {
      // Read from the machine-level environment, so a user or process variable of the same name is
      // not used.
      string xmlSharedPath = Environment.GetEnvironmentVariable(TALLANEX_STORES_FILEPATH, EnvironmentVariableTarget.Machine);
      string xml = Properties.Settings.Default.STORES;
      _IsSharedConfiguration = false;
      if( !String.IsNullOrEmpty(xmlSharedPath) && File.Exists( xmlSharedPath))
      {
        xml = File.ReadAllText(xmlSharedPath);
        _IsSharedConfiguration = true;
      }
      
      Deserialize(xml);
    }

    
    public Dumpster PreferredStore()
    {
      string name = Properties.Settings.Default.PREFFERED_STORE;
      if (String.IsNullOrEmpty(name))
        return null;
      return this.Items.FirstOrDefault(s => s.StoreName == Properties.Settings.Default.PREFFERED_STORE);
    }

    /// <summary>
    /// Builds a fresh list from the settings only to resolve the preferred entry; returns null when
    /// no name is saved or no entry has that name.
    /// </summary>
    public static Dumpster LoadPreferredStore()
    {
      DumpsterList dl = new DumpsterList();
      dl.LoadSettings();
      return dl.PreferredStore();
    }

    #endregion

  }

}
