using System;
using Autodesk.Navisworks.Api;
using Gltf.Schema;

namespace NavisworksGltfExporter
{
    /// <summary>A model item with geometry and the glTF node made for it.</summary>
    public class MeshNode
    {
        public MeshNode(ModelItem item, Node node)
        {
            Item = item;
            Node = node;
        }

        public ModelItem Item { get; }
        public Node Node { get; }
    }

    public static class ModelItemExtensions
    {
        /// <summary>The display name, or the class name when the item has none.</summary>
        public static string SafeDisplayName(this ModelItem item) => string.IsNullOrEmpty(item.DisplayName) ? item.ClassDisplayName : item.DisplayName;

        /// <summary>
        /// The property found by category and property display names on the item, or, with
        /// inherit, on its nearest ancestor that has it; null when none has it.
        /// </summary>
        public static DataProperty GetItemProperty(this ModelItem item, ModelProperty property, bool inherit)
        {
            for (var current = item; current != null; current = inherit ? current.Parent : null)
            {
                var found = current.PropertyCategories.FindPropertyByDisplayName(property.Category, property.Property);
                if (found != null) return found;
            }
            return null;
        }

        /// <summary>The value as the .NET type it holds, for JSON output.</summary>
        public static object AsBaseType(this VariantData value)
        {
            switch (value.DataType)
            {
                case VariantDataType.Boolean: return value.ToBoolean();
                case VariantDataType.Int32: return value.ToInt32();
                case VariantDataType.Double:
                case VariantDataType.DoubleLength:
                case VariantDataType.DoubleArea:
                case VariantDataType.DoubleVolume:
                case VariantDataType.DoubleAngle: return value.ToDouble();
                case VariantDataType.DateTime: return value.ToDateTime();
                case VariantDataType.DisplayString: return value.ToDisplayString();
                case VariantDataType.IdentifierString: return value.ToIdentifierString();
                case VariantDataType.NamedConstant: return value.ToNamedConstant().DisplayName;
                case VariantDataType.None: return null;
                default: return value.ToString();
            }
        }
    }
}
