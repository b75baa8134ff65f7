using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using DalbeTra.Api;

namespace DalbeTraAIMSDataSource
{
  /// <summary>
  /// Describes how an attribute can be written
  /// </summary>
  public enum AttributeWriteMode
  {
    ReadOnly,   // Cannot be written to
    Root,       // Attribute directly under <asset> root node
    Properties, // Attribute under <properties> node
    CadElement  // Attribute in the <cadElements> collection
  }

  /// <summary>
  /// Describes the AIMS Attribute
  /// </summary>
  public class AssetAttributeDefinition
  {
    // AIMS field/attribute names are case sensitive
    public const string UAID = "uaid"; // Asset UAID
    public const string PRIM_UAID = "primaryUaid"; // Primary Asset UAID
    public const string PARENT_UAID = "parentUaid"; // Parent UAID
    public const string MODEL_ELEMENT_ID = "modelElementID";
    /// <summary>
    /// Base name for CAD element ids. The first element keeps it bare and later ones get a suffix,
    /// e.g. elementID, elementID-2, elementID-3.
    /// </summary>
    public const string MODEL_ELEMENT_ID_DISP = "elementID"; // Display model element system ID without -1

    /// <summary>
    /// Depth from the top asset. The top asset is 0 and its constituents are 1.
    /// </summary>
    public const string LEVEL = "level"; // Level within the tree

    // Data types
    public const string DATATYPE_STR = "strAttr"; // Text
    /// <summary>
    /// Any DataType other than these two is treated as text by FrameworkType and GetTypedValue.
    /// </summary>
    public const string DATATYPE_DEC = "numAttr"; // Decimal
    public const string DATATYPE_INT = "intAttr"; // Integer

    /// <summary>
    /// Create an attribute with only a read name
    /// </summary>
    /// <param name="ReadName"></param>
    /// <param name="DisplayName"></param>
    public AssetAttributeDefinition(string ReadName, string DisplayName = "")
    {
      // WriteName and Group stay null, and DataType keeps its strAttr default.
      this.ReadName = ReadName;
      this.WriteMode = AttributeWriteMode.ReadOnly;
      this.DisplayName = DisplayName;
    }

    /// <summary>
    /// Create an attribute with a read and write name, and describe how to write it
    /// </summary>
    /// <param name="ReadName"></param>
    /// <param name="DisplayName"></param>
    /// <param name="WriteName"></param>
    /// <param name="WriteMode"></param>
    public AssetAttributeDefinition(string ReadName, string DisplayName, string WriteName, AttributeWriteMode WriteMode)
    {
      // Group stays null, and DataType keeps its strAttr default.
      this.ReadName = ReadName;
      this.WriteName = WriteName;
      this.WriteMode = WriteMode;
      this.DisplayName = DisplayName;
    }

    /// <summary>
    /// Create an attribute with a read and write name, and describe how to write it
    /// Also specify the attribute group and data type
    /// </summary>
    /// <param name="ReadName"></param>
    /// <param name="DisplayName"></param>
    /// <param name="WriteName"></param>
    /// <param name="WriteMode"></param>
    /// <param name="GroupName"></param>
    /// <param name="DataType"></param>
    public AssetAttributeDefinition(string ReadName, string DisplayName, string WriteName, AttributeWriteMode WriteMode, string GroupName, string DataType)
    {
      this.ReadName = ReadName;
      this.WriteName = WriteName;
      this.WriteMode = WriteMode;
      this.DisplayName = DisplayName;
      this.Group = GroupName;
      this.DataType = DataType;
    }

    /// <summary>
    /// Attribute's name in AIMS
    /// </summary>
    public string ReadName { get; }

    /// <summary>
    /// Attribute's group as a descriptive name for the attribute
    /// </summary>
    public string Group { get; }

    /// <summary>
    /// Attribute's user friendly name used when displaying to users
    /// </summary>
    public string DisplayName { get; }

    /// <summary>
    /// Full description of the attribute (display name only if the attribute has no group)
    /// </summary>
    public string GroupedDisplayName { get { string s =  String.IsNullOrEmpty(this.DisplayName) ? this.ReadName : this.DisplayName;
        // Null and empty are treated alike. With Group "Ids", an empty DisplayName and ReadName
        // "uaid", this gives "Ids\r\nuaid"; with no group it gives "uaid".
        return String.IsNullOrEmpty(this.Group) ? s : this.Group + "\r\n" + s; } }

    /// <summary>
    /// Attribute's name in AIMS (when writing back to AIMS)
    /// </summary>
    public string WriteName { get; }
    public AttributeWriteMode WriteMode { get; } = AttributeWriteMode.ReadOnly;

    /// <summary>
    /// Attribute's data type in AIMS (text, number, or integer)
    /// </summary>
    public string DataType { get; } = DATATYPE_STR;

    /// <summary>
    /// Attribute's data type mapped to framework data type
    /// </summary>
    public Type FrameworkType
    {
      get
      {
        switch (this.DataType)
        {
          case DATATYPE_DEC: return typeof(Decimal);
          case DATATYPE_INT: return typeof(int);
          default: return typeof(string);
        }
      }
    }

    /// <summary>
    /// Collection of allowed values for this attribute
    /// </summary>
    public List<FieldAllowedValue> Values { get; } = new List<FieldAllowedValue>();

    /// <summary>
    /// Returns the value parsed to the field's framework data type
    /// </summary>
    /// <param name="value"></param>
    /// <returns></returns>
    public object GetTypedValue(string value)
    {
      if (this.DataType == DATATYPE_INT)
      {
        // Uses the current culture. It throws on null, on non-integer text and on values outside
        // the Int32 range.
        return Int32.Parse(value);
      }
      else if (this.DataType == DATATYPE_DEC)
      {
        // Invariant culture makes "1.5" parse the same on any machine. The comma is read as a
        // group separator, so "1,5" gives 15.
        return Decimal.Parse(value, CultureInfo.InvariantCulture);
      }
      else
      {
        // Text comes back unchanged, and null stays null.
        return value;
      }
    }
    public override string ToString()
    {
      // For example "(uaid)Ids|UAID [0]", where the bracketed number is the count of allowed
      // values.
      return String.Format("({0}){1}|{2} [{3}]", this.ReadName, this.Group, this.DisplayName, this.Values.Count);
    }

  }

}
