// Stand-in for Revit's Autodesk.Revit.DB parameters (RevitAPI.dll): Parameter, Definition, StorageType,
// BuiltInParameter, BuiltInParameterGroup and LabelUtils. A parameter holds one value of its storage type;
// Set needs an open transaction and refuses read-only parameters, as in Revit. The enums hold only a few members
// with the stand-in's own values.
using System;
using System.Collections.Generic;
using System.Globalization;

namespace Autodesk.Revit.DB
{
    public enum StorageType { None, Integer, Double, String, ElementId }

    public enum BuiltInParameter
    {
        INVALID = -1,
        ALL_MODEL_MARK = -1001,
        HOST_AREA_COMPUTED = -1002
    }

    public enum BuiltInParameterGroup { INVALID = -1, PG_IDENTITY_DATA, PG_DIMENSIONS, PG_DATA }

    public static class LabelUtils
    {
        static readonly Dictionary<BuiltInParameterGroup, string> _Labels = new Dictionary<BuiltInParameterGroup, string>
        {
            { BuiltInParameterGroup.INVALID, "Other" },
            { BuiltInParameterGroup.PG_IDENTITY_DATA, "Identity Data" },
            { BuiltInParameterGroup.PG_DIMENSIONS, "Dimensions" },
            { BuiltInParameterGroup.PG_DATA, "Data" },
        };

        public static string GetLabelFor(BuiltInParameterGroup parameterGroup) => _Labels[parameterGroup];
    }

    /// <summary>
    /// What Revit splits into InternalDefinition (built-in parameters) and ExternalDefinition (shared ones, with a GUID).
    /// </summary>
    public class Definition
    {
        /// <summary>Host side: a project parameter; set BuiltInParameter for a built-in one, GUID for a shared one.</summary>
        public Definition(string name, BuiltInParameterGroup group, StorageType storageType)
        {
            Name = name;
            ParameterGroup = group;
            StorageType = storageType;
        }

        public string Name { get; }
        public BuiltInParameterGroup ParameterGroup { get; }
        public StorageType StorageType { get; }
        public BuiltInParameter BuiltInParameter { get; set; } = BuiltInParameter.INVALID;
        public Guid GUID { get; set; } = Guid.Empty;
    }

    public class Parameter
    {
        readonly Element _Element;
        object _Value;

        internal Parameter(Element element, Definition definition, ElementId id, bool isReadOnly, object value)
        {
            _Element = element;
            Definition = definition;
            Id = id;
            IsReadOnly = isReadOnly;
            _Value = value;
        }

        public Definition Definition { get; }
        public ElementId Id { get; }
        public StorageType StorageType => Definition.StorageType;
        public bool IsShared => Definition.GUID != Guid.Empty;
        public Guid GUID => IsShared ? Definition.GUID : throw new InvalidOperationException("The parameter is not a shared parameter.");
        public bool IsReadOnly { get; }
        public bool UserModifiable => !IsReadOnly;
        public bool HasValue => _Value != null;

        public int AsInteger() => _Value is int i ? i : 0;
        public double AsDouble() => _Value is double d ? d : 0;
        public string AsString() => _Value as string;
        public ElementId AsElementId() => _Value as ElementId ?? ElementId.InvalidElementId;

        /// <summary>The value as Revit shows it: the name of an element, a rounded number.</summary>
        public string AsValueString()
        {
            switch (StorageType)
            {
                case StorageType.ElementId: return _Element.Document.GetElement(AsElementId())?.Name;
                case StorageType.Double: return HasValue ? AsDouble().ToString("0.###", CultureInfo.CurrentCulture) : null;
                case StorageType.Integer: return HasValue ? AsInteger().ToString(CultureInfo.CurrentCulture) : null;
                default: return AsString();
            }
        }

        public bool Set(int value) => SetValue(StorageType.Integer, value);
        public bool Set(double value) => SetValue(StorageType.Double, value);
        public bool Set(string value) => SetValue(StorageType.String, value);

        /// <summary>False when the value is not of the parameter's storage type, as in Revit.</summary>
        bool SetValue(StorageType type, object value)
        {
            if (IsReadOnly) throw new InvalidOperationException("The parameter '" + Definition.Name + "' is read-only.");
            if (type != StorageType) return false;
            object old = _Value;
            _Element.Document.Changing(() => _Value = old);
            _Value = value;
            return true;
        }
    }
}
