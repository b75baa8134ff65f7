/*
 * Holds a name/value pair that becomes a "name=value" query fragment and round-trips through an
 * XML element carrying Name and Value attributes. Public setters pass through SetProperty with the
 * matching XML attribute name, while the constructors and XML loading assign the fields directly.
 */
using System.Xml;
using System.Xml.XPath;
using DalbeTra.Api;


/// <summary>
/// Common classes used by the AIMS Data Source
/// </summary>
namespace DalbeTraAIMSDataSource
{
  public class UrlParameter : XmlSerializable
  {
    #region *** CONSTANTS ***

    public const string XML_AMPARAM_URLPARAMETER = "UrlParameter";
    public const string XML_AMPARAM_NAME = "Name";
    public const string XML_AMPARAM_VALUE = "Value";
    #endregion

    #region *** PRIVATE VARIABLES ***
    private string _Name = null;
    private string _Value = null;
    #endregion

    #region *** CREATION & DISTRUCTION METHODS ***

    /// <summary>
    /// Create a new url parameter
    /// </summary>
    public UrlParameter()
    {
    }

    /// <summary>
    /// Create a new url parameter from a xml element
    /// </summary>
    /// <param name="Elt"></param>
    public UrlParameter(System.Xml.XmlElement Elt)
    {
      LoadXmlElement(Elt);
    }

    /// <summary>
    /// Assigns the fields directly, so SetProperty is not invoked for these initial values.
    /// </summary>
    public UrlParameter(string Name, string Value)
    {
      _Name = Name;
      _Value = Value;
    }

    #endregion

    #region *** PUBLIC PROPERTIES ***

    public string Name
    {
      get { return _Name; }
      set { SetProperty(ref _Name, value, XML_AMPARAM_NAME); }
    }


    public string Value
    {
      get { return _Value; }
      set { SetProperty(ref _Value, value, XML_AMPARAM_VALUE); }
    }

    public string AsUrlParameter
    {
      // The parts are joined as they stand, with no escaping; Name "id" and Value "7" give "id=7",
      // and a null Value gives "id=".
      get { return this.Name + "=" + this.Value;  }
    }

    public override string XML_ROOT
    {
      get { return XML_AMPARAM_URLPARAMETER; }
    }

    protected override System.Xml.XmlElement GetXmlNamedElement(XmlDocumentEx xmlDoc, string rootName)
    {
      XmlElement Elem = xmlDoc.CreateElement(rootName);

      Elem.SetAttribute(XML_AMPARAM_NAME, Name);
      Elem.SetAttribute(XML_AMPARAM_VALUE, Value);

      return Elem;
    }

    protected override void LoadXmlElementData(System.Xml.XmlElement Elt)
    {
      // Attributes with other names are ignored, and a missing attribute leaves its field at its
      // current value.
      foreach (XmlAttribute Att in Elt.Attributes)
      {
        switch (Att.Name)
        {
          case XML_AMPARAM_NAME: _Name = Att.Value; break;
          case XML_AMPARAM_VALUE: _Value = Att.Value; break;
        }
      }
    }

    #endregion
  }

}
