/*
 * Plain in-memory model of assets. An Asset holds attribute code/value pairs and a list of
 * locations, and each AssetLocation keeps a reference to its asset. GetAllAttributes can therefore
 * return the asset's attributes together with the location's own. ToString shows an asset by its
 * uaid attribute when one is present.
 */
using System.Collections.Generic;
using System.Linq;

namespace DalbeTraAIMSDataSource
{
    public class Asset
    {
        public List<AssetAttribute> Attributes { get; set; } = new List<AssetAttribute>();
        public List<AssetLocation> Locations { get; set; } = new List<AssetLocation>();

        public override string ToString()
        {
            // Only the first attribute with the code uaid is used; without one the text is
            // Unknown.
            AssetAttribute uaid = Attributes.FirstOrDefault(a => a.Code == "uaid");
            if (uaid != null)
                return uaid.Value;
            else
                return "Unknown";
        }
    }

    public class AssetLocation
    {
        public AssetLocation(Asset Parent)
        {
            this.Parent = Parent;
        }

        public Asset Parent { get; }
        public List<AssetAttribute> Attributes { get; set; } = new List<AssetAttribute>();

        public IEnumerable<AssetAttribute> GetAllAttributes()
        {
            // AssetAttribute does not override equality, so Union removes only repeated
            // references, not repeated codes. Asset attributes come before location attributes.
            return Parent.Attributes.Union(Attributes);
        }
    }

    public class AssetAttribute
    {
        public AssetAttribute(string code)
        {
            Code = code;
        }

        public string Code { get; }
        public string Value { get; set; }

        public override string ToString()
        {
            return Code + "=" + Value;
        }
    }
}
