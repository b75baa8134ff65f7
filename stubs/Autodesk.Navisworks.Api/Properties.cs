// Stand-in for Navisworks' item properties: categories, data properties and their variant
// values. A host adds categories and properties with the stand-in AddCategory/Add members.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;

namespace Autodesk.Navisworks.Api
{
    public enum VariantDataType
    {
        None, Double, Int32, Boolean, DisplayString, DateTime, DoubleLength, DoubleAngle, NamedConstant,
        IdentifierString, DoubleArea, DoubleVolume, Point3D, Point2D
    }

    public class NamedConstant
    {
        public NamedConstant(int value, string name) { Value = value; Name = DisplayName = name; }
        public NamedConstant(string displayName) { Name = DisplayName = displayName; }
        public NamedConstant(int value, string name, string displayName) { Value = value; Name = name; DisplayName = displayName; }
        public int Value { get; }
        public string Name { get; }
        public string DisplayName { get; }
        public override bool Equals(object obj) => obj is NamedConstant n && n.Value == Value && n.Name == Name;
        public override int GetHashCode() => (Value, Name).GetHashCode();
        public override string ToString() => DisplayName;
    }

    public class VariantData
    {
        readonly object _Value;

        public VariantData() { DataType = VariantDataType.None; }
        public VariantData(NamedConstant value) : this(value, VariantDataType.NamedConstant) { }
        public VariantData(VariantData value) : this(value._Value, value.DataType) { }
        VariantData(object value, VariantDataType type) { _Value = value; DataType = type; }

        public VariantDataType DataType { get; }
        public bool IsNone => DataType == VariantDataType.None;
        public bool IsDisplayString => DataType == VariantDataType.DisplayString;
        public bool IsDouble => DataType == VariantDataType.Double;
        public bool IsInt32 => DataType == VariantDataType.Int32;
        public bool IsBoolean => DataType == VariantDataType.Boolean;
        public bool IsDateTime => DataType == VariantDataType.DateTime;
        public bool IsIdentifierString => DataType == VariantDataType.IdentifierString;
        public bool IsNamedConstant => DataType == VariantDataType.NamedConstant;
        public bool IsDoubleLength => DataType == VariantDataType.DoubleLength;

        public static VariantData FromDisplayString(string v) => new VariantData(v, VariantDataType.DisplayString);
        public static VariantData FromIdentifierString(string v) => new VariantData(v, VariantDataType.IdentifierString);
        public static VariantData FromDouble(double v) => new VariantData(v, VariantDataType.Double);
        public static VariantData FromDoubleLength(double v) => new VariantData(v, VariantDataType.DoubleLength);
        public static VariantData FromDoubleArea(double v) => new VariantData(v, VariantDataType.DoubleArea);
        public static VariantData FromDoubleVolume(double v) => new VariantData(v, VariantDataType.DoubleVolume);
        public static VariantData FromDoubleAngle(double v) => new VariantData(v, VariantDataType.DoubleAngle);
        public static VariantData FromInt32(int v) => new VariantData(v, VariantDataType.Int32);
        public static VariantData FromBoolean(bool v) => new VariantData(v, VariantDataType.Boolean);
        public static VariantData FromDateTime(DateTime v) => new VariantData(v, VariantDataType.DateTime);
        public static VariantData FromNamedConstant(NamedConstant v) => new VariantData(v, VariantDataType.NamedConstant);

        public string ToDisplayString() => Convert.ToString(_Value);
        public string ToIdentifierString() => Convert.ToString(_Value);
        public double ToDouble() => Convert.ToDouble(_Value);
        public double ToDoubleLength() => Convert.ToDouble(_Value);
        public double ToDoubleArea() => Convert.ToDouble(_Value);
        public double ToDoubleVolume() => Convert.ToDouble(_Value);
        public double ToDoubleAngle() => Convert.ToDouble(_Value);
        public int ToInt32() => Convert.ToInt32(_Value);
        public bool ToBoolean() => Convert.ToBoolean(_Value);
        public DateTime ToDateTime() => Convert.ToDateTime(_Value);
        public NamedConstant ToNamedConstant() => (NamedConstant)_Value;

        public override bool Equals(object obj) => obj is VariantData v && Equals(v._Value, _Value);
        public override int GetHashCode() => _Value?.GetHashCode() ?? 0;
        public override string ToString() => DataType + ":" + Convert.ToString(_Value);
    }

    /// <summary>Internal names of the standard property categories.</summary>
    public static class PropertyCategoryNames
    {
        public const string Item = "LcOaNode";
    }

    public class DataProperty
    {
        public DataProperty(string name, string displayName, VariantData value) { Name = name; DisplayName = displayName; Value = value; }
        public string Name { get; }
        public string DisplayName { get; }
        public VariantData Value { get; set; }
        /// <summary>
        /// The combined name here holds only the internal name, as both its name and display name,
        /// with value 0; Navisworks gives the internal and the display name together.
        /// </summary>
        public NamedConstant CombinedName => new NamedConstant(0, Name);
        public override string ToString() => DisplayName;
    }

    public class DataPropertyCollection : IEnumerable<DataProperty>
    {
        internal readonly List<DataProperty> Items = new List<DataProperty>();
        public int Count => Items.Count;
        public DataProperty this[int index] => Items[index];
        public DataProperty FindPropertyByName(string name) => Items.FirstOrDefault(p => p.Name == name);
        public DataProperty FindPropertyByDisplayName(string displayName) => Items.FirstOrDefault(p => p.DisplayName == displayName);
        public IEnumerator<DataProperty> GetEnumerator() => Items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class PropertyCategory
    {
        public PropertyCategory(string displayName, string name) { DisplayName = displayName; Name = name ?? displayName; }
        public string Name { get; }
        public string DisplayName { get; }
        public DataPropertyCollection Properties { get; } = new DataPropertyCollection();
        /// <summary>
        /// As with data properties, the combined name here repeats the internal name as its display
        /// name and has value 0, unlike Navisworks, which pairs the internal and display names.
        /// </summary>
        public NamedConstant CombinedName => new NamedConstant(0, Name);

        /// <summary>Stand-in: adds (or replaces) a property and returns this category.</summary>
        public PropertyCategory Add(string displayName, string name, VariantData value)
        {
            Properties.Items.RemoveAll(p => p.DisplayName == displayName);
            Properties.Items.Add(new DataProperty(name ?? displayName, displayName, value));
            return this;
        }

        public PropertyCategory Add(string displayName, VariantData value) => Add(displayName, null, value);
        public override string ToString() => DisplayName;
    }

    public class PropertyCategoryCollection : IEnumerable<PropertyCategory>
    {
        readonly List<PropertyCategory> _Items = new List<PropertyCategory>();

        /// <summary>Stand-in: returns the category with that display name, made when missing.</summary>
        public PropertyCategory AddCategory(string displayName, string name = null)
        {
            var c = FindCategoryByDisplayName(displayName);
            if (c == null) _Items.Add(c = new PropertyCategory(displayName, name));
            return c;
        }

        public bool RemoveCategory(PropertyCategory category) => _Items.Remove(category);
        public void Add(PropertyCategory category) => _Items.Add(category);
        public int Count => _Items.Count;
        public PropertyCategory FindCategoryByName(string name) => _Items.FirstOrDefault(c => c.Name == name);
        public PropertyCategory FindCategoryByDisplayName(string displayName) => _Items.FirstOrDefault(c => c.DisplayName == displayName);
        public DataProperty FindPropertyByName(string categoryName, string propertyName) => FindCategoryByName(categoryName)?.Properties.FindPropertyByName(propertyName);
        public DataProperty FindPropertyByDisplayName(string categoryDisplayName, string propertyDisplayName) => FindCategoryByDisplayName(categoryDisplayName)?.Properties.FindPropertyByDisplayName(propertyDisplayName);
        public IEnumerator<PropertyCategory> GetEnumerator() => _Items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }
}
