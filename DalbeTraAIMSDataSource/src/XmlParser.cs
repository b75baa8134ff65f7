using DalbeTra.Api;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml;

namespace DalbeTraAIMSDataSource
{
  /// <summary>
  /// Flattens nested asset elements into one list.
  /// </summary>
  public static class XmlParser
  {
    /// <summary>
    /// These names are dropped both from node attributes and from location attribute types.
    /// Matching is exact and case-sensitive.
    /// </summary>
    public static string[] EXCLUDED_ATTRIBUTES = new string[] { "xmlns", "xsi", "xmlns:xsi", "uri", "userURI",  "desEntry" };


    public static List<Asset> Assets(XmlDocument doc, int maxLevel)
    {
      List<Asset> Assets = new List<Asset>();
      // Only top-level nodes named "asset" are read, so a document whose root has another name
      // gives an empty list.
      ExtractAssets(doc.ChildNodes, Assets, maxLevel);
      return Assets;
    }

    /// <summary>
    /// Recursion only follows asset, then constituents, then asset. Level counts from 0 at the top.
    /// </summary>
    private static void ExtractAssets(XmlNodeList nodes, List<Asset> Assets, int maxLevel, int Level = 0, string primaryUaid = null, string parentUaid = null)
    {
      foreach (XmlNode n in nodes)
      {
        if (n.Name == "asset")
        {
          var asset = XmlParser.Asset(n);
          var uaid = ((XmlElement)n).GetAttribute(AssetAttributeDefinition.UAID);

          // Record primary UAID if level 0
          if (Level == 0) primaryUaid = uaid;
          asset.Attributes.Add(new AssetAttribute(AssetAttributeDefinition.PRIM_UAID) { Value = primaryUaid });

          // Record this attributes parentUAID if there is one
          asset.Attributes.Add(new AssetAttribute(AssetAttributeDefinition.PARENT_UAID) { Value = parentUaid });

          // Record the level is at within the tree
          asset.Attributes.Add(new AssetAttribute(AssetAttributeDefinition.LEVEL) { Value = Level.ToString() });

          // Add this asset to the result
          Assets.Add(asset);

          // Loop through all the child elements
          if (Level < maxLevel)
          {
            foreach (XmlNode child in n.ChildNodes)
            {
              // Find constituents child
              if (child.Name == "constituents")
              {
                // Loop through each constituent and call ourseleves to process it
                ExtractAssets(child.ChildNodes, Assets, maxLevel, Level + 1, primaryUaid, uaid);
              }
            }
          }
        }

      }
    }

    public static Asset Asset(XmlNode n)
    {
      var asset = new Asset();

      // Add all node attributes to the asset (ignoring those in the ignore list)
      asset.Attributes.AddRange(XmlParser.AssetAttributesFromXmlNodeAttributes(n));


      // Loop through the children of the element
      foreach (XmlNode nChild in n.ChildNodes)
      {
        if (nChild.Name == "assetLocation")
        {
          // Create asset location on the asset
          var location = new AssetLocation(asset);

          // Add all node attributes to the location (ignoring those in the ignore list)
          location.Attributes.AddRange(XmlParser.AssetAttributesFromXmlNodeAttributes(nChild));


          // Loop for attribute child nodes
          location.Attributes.AddRange(((XmlElement)nChild)
            .GetElementsByTagName("attribute")
            .Cast<XmlNode>()
            // Exclude any attribues on the excluded list
            .Where(attNode => !XmlParser.IsExcluded(attNode.Attributes.GetNamedItem("type").Value))
            // Get the attribute from the node
            .Select(attNode => XmlParser.AssetAttributeFromAttributeNode(attNode)));

          // Add the location to the asset
          asset.Locations.Add(location);
        }
        else if (nChild.Name == "cadElements")
        {
          // <cadElements count="4">
          //<cadElement elementID="BF09_0_0_9001-1" name="BF09_0_0_9001-1" layer="BF09_0_0_9001" component="BF09_0_0_9001">

          var i = 1;
          // Add the elementId of the cell element in the folder to the parent asset's attributes, used to match back to AIMS tree
          foreach (XmlNode cadElement in nChild.ChildNodes)
          {
            // Add the name
            asset.Attributes.Add(new AssetAttribute(AssetAttributeDefinition.MODEL_ELEMENT_ID_DISP + (i == 1 ? "" : ("-" + i)))
              { Value = cadElement.Attributes["elementID"]?.Value });

            i++;
          }

        }


      }
      return asset;

    }
    public static IEnumerable<AssetAttribute> AssetAttributesFromXmlNodeAttributes(XmlNode n)
    {
      return n.Attributes
      .Cast<XmlAttribute>()
      // Exclude any attribues on the excluded list
      .Where(att => !XmlParser.IsExcluded(att.Name))
      // Get the attribute from the node
      .Select(att => new AssetAttribute(att.Name) { Value = att.Value });
    }

    public static AssetAttribute AssetAttributeFromAttributeNode(XmlNode node)
    {
      var name = ((XmlElement)node).GetAttribute("type");
      return new AssetAttribute(name) {Value = ((XmlElement)node).GetAttribute("value") };
    }

    public static bool IsExcluded(string Code)
    {
      return XmlParser.EXCLUDED_ATTRIBUTES.Contains(Code);
    }


  }

}
