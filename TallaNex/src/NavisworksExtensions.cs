/*
 * Extension methods that turn a list of ComponentRule objects into a Navisworks Search, run it
 * against the active document and push the matches into the current selection. They also convert
 * VariantData property values to and from .NET values, unit labels and meter-scaled numbers.
 * GetNavisworksSearch builds one condition per rule through GetNavisworksCondition and groups the
 * conditions by GroupId. Every unit conversion reads the units of Application.ActiveDocument at
 * call time, so these methods need an open active document and give different numbers when its
 * units change.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using System.Windows.Forms;
using Autodesk.Navisworks.Api;
using NWUnits = Autodesk.Navisworks.Api.Units;

namespace TallaNex
{
  public static class NavisworksExtensions
  {
    /// <summary>
    /// Maps the display names a rule may use for Item.Icon to the NamedConstant stored in that
    /// property, because the icon is matched as a named constant rather than as text. Keys are
    /// compared case-sensitively, so 'geometry' is rejected.
    /// </summary>
    private static Dictionary<string, NamedConstant> _IconLookup = new Dictionary<string, NamedConstant>()
    {
      { "File", new NamedConstant(1,"LcOaNodeIcon") },
      { "Layer", new NamedConstant(2,"LcOaNodeIcon") },
      { "Collection", new NamedConstant(3,"LcOaNodeIcon") },
      { "Group", new NamedConstant(4,"LcOaNodeIcon") },
      { "Composite Object", new NamedConstant(5,"LcOaNodeIcon") },
      { "Insert Group", new NamedConstant(6,"LcOaNodeIcon") },
      { "Insert Geometry", new NamedConstant(7,"LcOaNodeIcon") },
      { "Geometry", new NamedConstant(8,"LcOaNodeIcon") }
    };


    // #ref ComponentRule
    public static SearchCondition GetNavisworksCondition(this ComponentRule cic)
    {
      // Picks one of three conditions by how much of the rule is filled in. A Value gives an
      // equality test on Category.Property, a Property without a Value only requires the property
      // to exist, and a rule with neither only requires the category. Example: Category 'Element'
      // with no Property gives HasCategoryByDisplayName('Element').
      SearchCondition SearchCondition;
      if (!string.IsNullOrEmpty(cic.Value))
      {
        if (cic.Category == "Item" && cic.Property == "Icon")
        {
          // An unknown icon name fails here with an ArgumentException, which propagates out of
          // GetNavisworksSearch and SelectItems.
          if (!_IconLookup.ContainsKey(cic.Value))
            throw new ArgumentException($"Value '{cic.Value}' is not valid for 'Item.Icon', use display values like 'File' or 'Geometry'.");
          SearchCondition = SearchCondition.HasPropertyByDisplayName("Item", "Icon")
              .EqualValue(new VariantData(_IconLookup[cic.Value]));
        }
        else
        {
          // Every other value is wrapped as a DisplayString variant, whatever the property's own
          // data type is.
          SearchCondition = SearchCondition.HasPropertyByDisplayName(cic.Category, cic.Property)
          .EqualValue(cic.Value.VariantFromString(VariantDataType.DisplayString));
        }
      }
      else if (!string.IsNullOrEmpty(cic.Property))
      {
        SearchCondition = SearchCondition.HasPropertyByDisplayName(cic.Category, cic.Property);
      }
      else
      {
        SearchCondition = SearchCondition.HasCategoryByDisplayName(cic.Category);
      }

      // Include=false turns whichever condition was built into its negation, for example 'not in
      // category X'.
      if (!cic.Include) SearchCondition = SearchCondition.Negate();

      return SearchCondition;
    }

    // #ref NamedConstant
    public static bool IsNamedConstant(this ComponentRule cic)
    {
      // Accepts '::' followed by an integer, so '::8' is true while '::', '::x' and '8' are false;
      // a null or empty Value is false.
      if (string.IsNullOrEmpty(cic.Value)) return false;
      return cic.Value.StartsWith("::") && int.TryParse(cic.Value.Substring(2, cic.Value.Length - 2), out _);
    }

    public static int ConstantValue(this ComponentRule cic)
    {
      // Assumes IsNamedConstant returned true, so '::42' gives 42; any other Value makes Substring
      // or int.Parse throw.
      return int.Parse(cic.Value.Substring(2, cic.Value.Length - 2));
    }

    public static Search GetNavisworksSearch(this IEnumerable<ComponentRule> list)
    {
      // A null or empty rule list yields null rather than a search, so callers must check for it.
      if (list == null || list.Count() == 0) return null;

      // Builds one condition group per distinct GroupId, in order of first appearance. Navisworks
      // ANDs the conditions inside a group and ORs the groups, so rules sharing a GroupId must all
      // hold, while different ids are alternatives.
      var groups = list.Select(c => c.GroupId).Distinct().ToArray();
      // PruneBelowMatch stops the search from also returning the descendants of an item that
      // already matched.
      var search = new Search
      {
        Locations = SearchLocations.DescendantsAndSelf,
        PruneBelowMatch = true
      };

      foreach (int g in groups)
      {
        search.SearchConditions.AddGroup(
            list.Where(c => c.GroupId == g)
            .Select(c => c.GetNavisworksCondition())
        );
      }

      return search;
    }

    public static int SelectItems(this IEnumerable<ComponentRule> list, bool WarnOnEmpty, bool makeSearchCurrent)
    {
      var search = list.GetNavisworksSearch();
      var count = 0;
      if (search != null)
      {
        // Sets the search scope to the whole model before the search runs.
        search.Selection.SelectAll();
        var newCurrent = search.FindAll(Autodesk.Navisworks.Api.Application.ActiveDocument, false);
        // The result replaces the current selection rather than adding to it, and the returned
        // count is the number of matched items.
        Autodesk.Navisworks.Api.Application.ActiveDocument.CurrentSelection.CopyFrom(newCurrent);
        count = newCurrent.Count;
        if (makeSearchCurrent)
          Autodesk.Navisworks.Api.Application.ActiveDocument.CurrentSearch.CopyFrom(search);
      }
      // The warning also appears when the rule list was null or empty, because count stays 0 then.
      if (count == 0 & WarnOnEmpty)
        System.Windows.Forms.MessageBox.Show(Autodesk.Navisworks.Api.Application.Gui.MainWindow, "Search returned no result.", "No Match", MessageBoxButtons.OK, MessageBoxIcon.Information);
      return count;
    }

    public static object FrameworkTypeValue(this VariantData data, bool si)
    {
      // Unboxes the variant into the matching .NET type. With si true, lengths, areas and volumes
      // are multiplied by the meter scale factor to the power 1, 2 or 3. Example: in a millimeter
      // document (factor 0.001), an area of 2,500,000 becomes 2,500,000 × 0.001² = 2.5. Any
      // unlisted type comes back as the VariantData itself.
      switch (data.DataType)
      {
        case VariantDataType.Boolean: return data.ToBoolean();
        case VariantDataType.DateTime: return data.ToDateTime();
        case VariantDataType.DisplayString: return data.ToDisplayString();
        case VariantDataType.Double: return data.ToDouble();
        case VariantDataType.DoubleAngle: return data.ToDoubleAngle();
        case VariantDataType.DoubleLength: return si ? data.ToDoubleLength().InMeters(1) : data.ToDoubleLength();
        case VariantDataType.DoubleArea: return si ? data.ToDoubleArea().InMeters(2) : data.ToDoubleArea();
        case VariantDataType.DoubleVolume: return si ? data.ToDoubleVolume().InMeters(3) : data.ToDoubleVolume();
        case VariantDataType.IdentifierString: return data.ToIdentifierString();
        case VariantDataType.Int32: return data.ToInt32();
        case VariantDataType.NamedConstant: return data.ToNamedConstant();
      }
      return data;
    }

    public static bool IsIgnored(this VariantData data,  string[] IgnoredValues)
    {
      
      // Compares the non-SI string form, so entries in IgnoredValues must be written in document
      // units and use the current culture's number format.
      return IgnoredValues.Contains(data.FrameworkStringValue(false));
    }

    public static string FrameworkStringValue(this VariantData data, bool si) => data.FrameworkTypeValue(si).ToString();

    public static double InMeters(this double value, int exponent = 1)
    {
      // Raising the factor to the exponent lets one method serve lengths (1), areas (2) and
      // volumes (3); for example, 10 feet with factor 0.3048 gives 3.048.
      return value * Math.Pow(UnitScaleFactor(), exponent);
    }

    public static double UnitScaleFactor()
    {
      return UnitConversion.ScaleFactor(Autodesk.Navisworks.Api.Application.ActiveDocument.Units, NWUnits.Meters);
    }

    public static VariantData VariantFromString(this string value, VariantDataType targettype)
    {
      // Parses the text into a variant of the requested type. Boolean, DateTime, double and int
      // parsing use the current culture and throw FormatException on text they cannot parse.
      // Unlisted types fall back to a display string.
      switch (targettype)
      {
        case VariantDataType.Boolean:
          return VariantData.FromBoolean(bool.Parse(value));
        case VariantDataType.DateTime:
          return VariantData.FromDateTime(DateTime.Parse(value));
        case VariantDataType.DisplayString:
          return VariantData.FromDisplayString(value);
        case VariantDataType.NamedConstant:
          return VariantData.FromNamedConstant(new NamedConstant(value));
        case VariantDataType.Double:
          return VariantData.FromDouble(double.Parse(value));
        case VariantDataType.DoubleAngle:
          return VariantData.FromDoubleAngle(double.Parse(value));
        case VariantDataType.DoubleArea:
          return VariantData.FromDoubleArea(double.Parse(value));
        case VariantDataType.DoubleLength:
          return VariantData.FromDoubleLength(double.Parse(value));
        case VariantDataType.DoubleVolume:
          return VariantData.FromDoubleVolume(double.Parse(value));
        case VariantDataType.IdentifierString:
          return VariantData.FromIdentifierString(value);
        case VariantDataType.Int32:
          return VariantData.FromInt32(int.Parse(value));
        default:
          return VariantData.FromDisplayString(value);
      }

    }

    public static Type FrameworkType(this VariantDataType type)
    {
      switch (type)
      {
        case VariantDataType.Boolean: return typeof(Boolean);
        case VariantDataType.DateTime: return typeof(DateTime);
        case VariantDataType.DisplayString: return typeof(string);
        case VariantDataType.Double: return typeof(double);
        case VariantDataType.DoubleAngle: return typeof(double);
        case VariantDataType.DoubleArea: return typeof(double);
        case VariantDataType.DoubleLength: return typeof(double);
        case VariantDataType.DoubleVolume: return typeof(double);
        case VariantDataType.IdentifierString: return typeof(string);
        case VariantDataType.Int32: return typeof(int);
        default: return typeof(string);
      }
    }

    public static string Unit(this DataProperty prop, bool si) => prop.Value.Unit(si);

    private static Dictionary<NWUnits, string> _NWUnitsMap = new Dictionary<NWUnits, string>()
    {
      { NWUnits.Centimeters, "cm" },
      { NWUnits.Feet, "ft" },
      { NWUnits.Inches, "in" },
      { NWUnits.Kilometers, "km" },
      { NWUnits.Meters, "m" },
      { NWUnits.Microinches, "µin" },
      { NWUnits.Micrometers, "µm" },
      { NWUnits.Miles, "mi" },
      { NWUnits.Millimeters, "mm" },
      { NWUnits.Mils, "mil" },
      { NWUnits.Yards, "yd" }
    };

    public static string Unit(this VariantData value, bool si)
    {
      // Returns the label that matches FrameworkTypeValue for the same si flag: SI gives m, m2 or
      // m3, and otherwise the document unit gets 2 or 3 appended, so a foot area reads 'ft2'.
      // Document units missing from _NWUnitsMap throw KeyNotFoundException, and types without a
      // unit give an empty string.
      switch (value.DataType)
      {
        case VariantDataType.DoubleAngle: return "rad";
        case VariantDataType.DoubleLength: return si ? "m" : _NWUnitsMap[Autodesk.Navisworks.Api.Application.ActiveDocument.Units];
        case VariantDataType.DoubleArea: return si ? "m2" : _NWUnitsMap[Autodesk.Navisworks.Api.Application.ActiveDocument.Units] + "2";
        case VariantDataType.DoubleVolume: return si ? "m3" : _NWUnitsMap[Autodesk.Navisworks.Api.Application.ActiveDocument.Units] + "3";
        default: return "";
      }
    }

    /// <summary>
    /// Get the bounding box of the items, converted to meters
    /// </summary>
    /// <param name="Items">The Navisworks items</param>
    /// <returns>The bounding box in meters</returns>
    public static BoundingBox3D GetMetersBounds(this ModelItemCollection Items)
    {
      var bounds = Items.BoundingBox(true);
      // Coordinates are lengths, so each corner is scaled by the plain factor rather than a power
      // of it.
      double scale = UnitConversion.ScaleFactor(Autodesk.Navisworks.Api.Application.ActiveDocument.Units, NWUnits.Meters);
      return new BoundingBox3D(
          new Point3D(bounds.Min.X * scale, bounds.Min.Y * scale, bounds.Min.Z * scale),
          new Point3D(bounds.Max.X * scale, bounds.Max.Y * scale, bounds.Max.Z * scale));
    }



    public static bool HasTriangles(this ModelItem item)
    {
      // Tests only the Triangles bit of the primitive flags, so geometry that mixes triangles with
      // lines or points still counts.
      if (item.HasGeometry &&
          (item.Geometry.PrimitiveTypes & PrimitiveTypes.Triangles) == PrimitiveTypes.Triangles)
      {
        return true;
      }
      else
      {
        // Otherwise searches the children depth-first and stops at the first one with triangles;
        // an item with no geometry and no children gives false.
        foreach (var child in item.Children)
        {
          if (HasTriangles(child))
            return true;
        }
        return false;
      }
    }

    /// <summary>
    /// Joins the index path with dots, so a path of 0, 3, 1 becomes '0.3.1'.
    /// </summary>
    public static string Path(this ModelItem item) => string.Join(".", Autodesk.Navisworks.Api.Application.ActiveDocument.Models.CreateIndexPath(item));

    /// <summary>
    /// Falls back on the class display name when the item's display name is empty.
    /// </summary>
    public static string SafeName(this ModelItem item) => item.DisplayName == "" ? item.ClassDisplayName : item.DisplayName;
  }
}
