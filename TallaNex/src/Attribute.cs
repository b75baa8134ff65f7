/*
 * Holds one named property value of a component, read either from a Navisworks VariantData or
 * supplied directly. The first constructor either takes a precomputed numeric value or derives
 * value, display string, unit and type from the VariantData, honouring forceSI. ResetParsing
 * discards a precomputed value and derives everything again from the stored VariantData with
 * forceSI false. The unit checks compare the stored unit string against "m", "m2" and "m3".
 */
using System;
using Autodesk.Navisworks.Api;

namespace TallaNex
{
    /// <summary>
    /// Single attribute value for single component.
    /// </summary>
    public class Attribute
    {
        /// <summary>
        /// Only the first constructor sets this, so -1 marks an attribute built by one of the other
        /// two constructors.
        /// </summary>
        public int CategoryIndex { get; } = -1;

        public Component Parent { get; }

        public string Category { get; }

        public string Property { get; }

        private object _Value;
        public object Value => _Value;

        private string _ValueAsString;
        public string ValueAsString => _ValueAsString;

        /// <summary>
        /// True only when the first constructor received a non-null Value and the VariantData gave
        /// a non-empty string; ResetParsing makes it false again.
        /// </summary>
        public bool IsParsed => !string.IsNullOrEmpty(ParsedValue);

        /// <summary>
        /// Replaces value, string, unit and type with what NavisworksValue yields without SI
        /// forcing, and clears ParsedValue.
        /// </summary>
        public void ResetParsing()
        {
            _ParsedValue = null;
            _Value = NavisworksValue.FrameworkTypeValue(false);
            _ValueAsString = NavisworksValue.FrameworkStringValue(false);
            _Unit = NavisworksValue.Unit(false);
            _Type = NavisworksValue.DataType.FrameworkType();
        }

        private string _ParsedValue;
        public string ParsedValue => _ParsedValue;

        public VariantData NavisworksValue { get; }

        private string _Unit;
        public string Unit => _Unit;

        private Type _Type;
        public Type Type => _Type;

        /// <summary>
        /// Set from InheritanceLevel in the first constructor; the other constructors leave it at
        /// zero.
        /// </summary>
        public int Inherited { get; }

        public InclusionStatuses InclusionStatus { get; }

        public string FullName 
        { 
            get 
            { 
                return FullNamify(Category, Property); 
            }
        }

        /// <summary>
        /// Joins with a dot, e.g. ("Item", "Name") gives "Item.Name"; a null part becomes empty, so
        /// (null, "Name") gives ".Name".
        /// </summary>
        public static string FullNamify(string Cat, string Prop) => Cat + '.' + Prop;

        /// <summary>
        /// Only double and int count, so float, long or decimal values report false.
        /// </summary>
        public bool IsNumeric
        {
            get
            {
                return Type == typeof(double) || Type == typeof(int);
            }
        }

        /// <summary>
        /// Exact, case-sensitive comparisons, so a unit such as "mm" or "M" matches none of these
        /// checks.
        /// </summary>
        public bool IsLength 
        {
            get
            {
                return Unit == "m";
            }
        }

        public bool IsArea 
        { 
            get 
            {
                return Unit == "m2";
            } 
        }

        public bool IsVolume 
        { 
            get 
            {
                return Unit == "m3";
            } 
        }

        /// <summary>
        /// E.g. "Dimensions.Width=2.5 (Double)"; when Type is null the parentheses are empty.
        /// </summary>
        public override string ToString() => FullName + '=' + ValueAsString + " (" + Type?.Name + ')';
        
        /// <summary>
        /// Special "ModelItem"-like constructor from NavisWorks, at a Category.
        /// </summary>
        public Attribute
        (
            Component Parent,
            int CategoryIndex,
            string Category,
            string Property,
            VariantData BaseValue,
            object Value,
            string Unit,
            bool forceSI,
            int InheritanceLevel,
            InclusionStatuses Status
        )
        {
            this.Parent = Parent;
            this.CategoryIndex = CategoryIndex;
            this.Category = Category;
            this.Property = Property;
            NavisworksValue = BaseValue;

            // A precomputed value takes the unit argument and is typed as double whatever its
            // runtime type. The VariantData's own string is kept as ParsedValue.
            if (Value != null)
            {
                _Value = Value;
                _ValueAsString = Value.ToString();
                _Unit = Unit;
                _Type = typeof(double);
                _ParsedValue = BaseValue.FrameworkStringValue(forceSI);
            }
            else
            {
                // Without a precomputed value everything comes from BaseValue, and ParsedValue
                // stays null.
                _Value = BaseValue.FrameworkTypeValue(forceSI);
                _ValueAsString = BaseValue.FrameworkStringValue(forceSI);
                _Unit = BaseValue.Unit(forceSI);
                _Type = BaseValue.DataType.FrameworkType();
            }

            Inherited = InheritanceLevel;
            InclusionStatus = Status;
        }

        /// <summary>
        /// Special "conversion" constructor from other API, at a Category.
        /// </summary>
        public Attribute
        (
            Component Parent,
            string Category,
            string Property,
            object Value,
            Type Type,
            string Unit,
            InclusionStatuses Status
        )
        {
            this.Parent = Parent;
            this.Category = Category;
            this.Property = Property;
            _Value = Value;
            // A null Value leaves ValueAsString null rather than empty.
            _ValueAsString = Value != null ? Value.ToString() : null;
            _Type = Type;
            _Unit = Unit;
            Inherited = 0;
            InclusionStatus = Status;
        }

        /// <summary>
        /// Name-only constructor without a value.
        /// </summary>
        public Attribute
        (
            string Category,
            string Property
        )
        {
            // Value, unit, type and NavisworksValue stay null, so IsNumeric and the unit checks
            // all report false.
            this.Category = Category;
            this.Property = Property;
        }
    }
}
