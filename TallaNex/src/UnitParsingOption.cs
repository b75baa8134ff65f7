/*
 * Holds the tables and limits that drive unit parsing: prefix factors, exponent words, unit
 * definitions and excluded attribute names, plus settings for unit parsing, maximum exponent,
 * maximum text length and SI conversion. Each table accessor takes a fallback flag. With the flag
 * set, an instance whose own table is empty answers with the matching table of the static BuiltIn
 * instance, so a new, empty instance parses with the built-in tables. LoadRepoSettings fills the
 * settings from a Repository or restores defaults, and Reset empties the instance's own tables so
 * they fall back again.
 */
using System;
using System.Collections.Generic;

namespace TallaNex
{
    /// <summary>
    /// Set of structs defining options (e.g. maximum exponent)
    /// for parsing units (e.g. "m/s2") into a <see cref="Quantity"/>.
    /// </summary>
    public class UnitParsingOption
    {
        /// <summary>
        /// Custom tables are filled through the accessors called with fallback false, which hand
        /// back this instance's own dictionaries. Filling one table leaves each other table still
        /// falling back to BuiltIn on its own.
        /// </summary>
        public UnitParsingOption() { }
        /// <summary>
        /// Prefixes, falling back to the built-in ones when none are defined
        /// </summary>
        public Dictionary<string, decimal> Prefixes(bool fallback) => !fallback || !_Prefixes.IsNullOrEmpty() ? _Prefixes : BuiltIn._Prefixes; private Dictionary<string, decimal> _Prefixes = new Dictionary<string, decimal>();

        /// <summary>
        /// Exponent words, falling back to the built-in ones when none are defined
        /// </summary>
        public Dictionary<string, int> Exponents(bool fallback) => !fallback || !_Exponents.IsNullOrEmpty() ? _Exponents : BuiltIn._Exponents; private Dictionary<string, int> _Exponents = new Dictionary<string, int>();

        /// <summary>
        /// Unit definitions, falling back to the built-in ones when none are defined
        /// </summary>
        public Dictionary<string, UnitDefinition> Definitions(bool fallback) => !fallback || !_Definitions.IsNullOrEmpty() ? _Definitions : BuiltIn._Definitions; private Dictionary<string, UnitDefinition> _Definitions = new Dictionary<string, UnitDefinition>();

        /// <summary>
        /// Get accessor
        /// </summary>
        public List<string> ExcludedAttributes => _ExcludedAttributes;

        /// <summary>
        /// Whether the given attribute is in the excluded list.
        /// </summary>
        /// <returns> <c>True</c>, if the attribute is excluded, <c>false</c> otherwise. </returns>
        /// <param name="attributeName"> Attribute name </param>
        public bool Excludes(string attributeName) => !_ExcludedAttributes.IsNullOrEmpty() && _ExcludedAttributes.Contains(attributeName); private List<string> _ExcludedAttributes = new List<string>();

        /// <summary>
        /// Whether the parser should process <c>string</c>s for
        /// parseable units.
        /// </summary>
        /// <value> <c>True</c> if we should parse units, <c>false</c> otherwise.</value>
        public bool ParseUnits => _ParseUnits; 

        /// <summary>
        /// Maximum exponent allowed for a unit.
        /// </summary>
        public int UnitsMaxExponent => _UnitsMaxExponent; 

        /// <summary>
        /// Maximum length of a text to be parsed.
        /// </summary>
        public int MaxParseLength => _MaxParseLength; 
        
        /// <summary>
        /// Free text compared against "Native", "Parsed" and "Always"; any other value, including
        /// null, turns both ForceNativeSI and ForceParsedSI off.
        /// </summary>
        public string ForceSI => _ForceSI; 

        /// <summary>
        /// True for "Native" or "Always". The comparison is exact and case-sensitive, so "native"
        /// does not enable it.
        /// </summary>
        public bool ForceNativeSI => ForceSI == "Native" || ForceSI == "Always";

        /// <summary>
        /// True for "Parsed" or "Always"; Quantity.Parse then passes any result whose unit factor
        /// is not 1 through ToSI. With the default "Native" it stays off, so parsed quantities keep
        /// their written units.
        /// </summary>
        public bool ForceParsedSI => ForceSI == "Parsed" || ForceSI == "Always";

        /// <summary>
        /// Copies the four settings from the repository, or restores the defaults when it is null.
        /// The tables are not touched, so prefixes, exponent words, definitions and exclusions
        /// survive a reload.
        /// </summary>
        public void LoadRepoSettings(Repository r)
        {
            if (r == null)
            {
                // These values repeat the field initializers, so a null repository gives the same
                // settings as a fresh instance: parsing on, exponents up to 5, a maximum parse
                // length of 25 and ForceSI "Native".
                _ParseUnits = true;
                _UnitsMaxExponent = 5;
                _MaxParseLength = 25;
                _ForceSI = "Native";
            }
            else
            {
                // Values are copied unchanged; AsUnits rejects any unit whose combined exponent
                // exceeds UnitsMaxExponent, so a value of 0 would already refuse a plain "m".
                _ParseUnits = r.ParseUnits;
                _UnitsMaxExponent = r.UnitsMaxExponent;
                _MaxParseLength = r.MaxParseLength;
                _ForceSI = r.ForceSI;
            }
        }

        /// <summary>
        /// Empties this instance's own tables and exclusions and keeps the settings. Afterwards
        /// every accessor called with fallback true answers from BuiltIn again, while Excludes
        /// returns false for any name. Called on BuiltIn itself, it empties the tables that every
        /// other instance falls back to.
        /// </summary>
        public void Reset()
        {
            // Prefixes(false) returns this same dictionary object, so entries added through it are
            // the ones cleared here.
            _Prefixes.Clear();
            _Exponents.Clear();
            _Definitions.Clear();
            // The list is cleared in place; ExcludedAttributes returns this same list, so
            // references obtained earlier also see it empty.
            _ExcludedAttributes.Clear();
        }


        /// <summary>
        /// These initializers also run for BuiltIn, so the static instance has parsing on, a
        /// maximum exponent of 5 and ForceSI "Native" unless LoadRepoSettings is called on it.
        /// </summary>
        private bool _ParseUnits = true;
        private int  _UnitsMaxExponent = 5;
        private int _MaxParseLength = 25;
        private string _ForceSI = @"Native";

        /// <summary>
        /// Shared default tables. The accessors return these dictionaries themselves, so a change
        /// made through BuiltIn, or through the fallback of any instance with empty tables, is seen
        /// by every instance that falls back. Keys are case-sensitive and overlap between tables:
        /// "m" is milli as a prefix and meter as a definition, so "mm" is read as millimeter and
        /// "Mm" as megameter. "d" and "h" are both prefixes and definitions, so "dh" parses as 0.1
        /// h. Mass is based on the gram with factor 1, so "kg" gets a factor of 1000.
        /// </summary>
        public static UnitParsingOption BuiltIn = new UnitParsingOption {
            _Prefixes = new Dictionary<string, decimal>() {
                { "nano", (decimal)0.000000001 }, { "n", (decimal)0.000000001 },
                { "micron", (decimal)0.000001 },  { "micro", (decimal)0.000001 },   { "μ", (decimal)0.000001 },
                { "milli", (decimal)0.001 },        { "m", (decimal)0.001 },
                { "centi", (decimal)0.01 },       { "c", (decimal)0.01 },
                { "deci", (decimal)0.1 },        { "d", (decimal)0.1 },
                { "deka", (decimal)10 }, { "da", (decimal)10 },
                { "hecto", (decimal)100 }, { "h", (decimal)100 },
                { "kilo", (decimal)1000 }, { "k", (decimal)1000 },
                { "mega", (decimal)1000000 }, { "M", (decimal)1000000 },
                { "giga", (decimal)1000000000 }, { "G", (decimal)1000000000 },
                { "tera", (decimal)1000000000000 }, { "T", (decimal)1000000000000 },
            },

            _Exponents = new Dictionary<string, int>() {
                { "square", 2 }, { "sq", 2 },
                { "cubic", 3 }, { "cu", 3 }, { "cb", 3 }
            },

            _Definitions = new Dictionary<string, UnitDefinition>() {
                { "m",  new UnitDefinition("m", decimal.One, "m") },
                { "meter",  new UnitDefinition("meter", decimal.One, "m") },
                { "meters",  new UnitDefinition("meters", decimal.One, "m") },
                { "thou",  new UnitDefinition("thou", (decimal)0.0000254, "m") },
                { "th",  new UnitDefinition("th", (decimal)0.0000254, "m") },
                { "inch",  new UnitDefinition("inch", (decimal)0.0254, "m") },
                { "inches",  new UnitDefinition("inches", (decimal)0.0254, "m") },
                { "in",  new UnitDefinition("in", (decimal)0.0254, "m") },
                { "\"",  new UnitDefinition("\"", (decimal)0.0254, "m") },
                { "''",  new UnitDefinition("''", (decimal)0.0254, "m") },
                { "foot",  new UnitDefinition("foot", (decimal)0.3048, "m") },
                { "feet",  new UnitDefinition("feet", (decimal)0.3048, "m") },
                { "ft",  new UnitDefinition("ft", (decimal)0.3048, "m") },
                { "'",  new UnitDefinition("'", (decimal)0.3048, "m") },
                { "yard",  new UnitDefinition("yard", (decimal)0.9144, "m") },
                { "yards",  new UnitDefinition("yards", (decimal)0.9144, "m") },
                { "yd",  new UnitDefinition("yd", (decimal)0.9144, "m") },
                { "mile",  new UnitDefinition("mile", (decimal)1609.344, "m") },
                { "miles",  new UnitDefinition("miles", (decimal)1609.344, "m") },
                { "mi",  new UnitDefinition("mi", (decimal)1609.344, "m") },
                { "nautical mile",  new UnitDefinition("nautical mile", (decimal)1852, "m") },
                { "nautical miles",  new UnitDefinition("nautical miles", (decimal)1852, "m") },
                { "nmi",  new UnitDefinition("nmi", (decimal)1852, "m") },

                { "are",  new UnitDefinition("are", (decimal)100, "m2") },
                { "hectare",  new UnitDefinition("hectare", (decimal)10000, "m2") },
                { "acre",  new UnitDefinition("acre", (decimal)4046.85642, "m2") },
                { "ac",  new UnitDefinition("ac", (decimal)4046.85642, "m2") },

                { "liter",  new UnitDefinition("liter", (decimal)0.001, "m3") },
                { "liters",  new UnitDefinition("liters", (decimal)0.001, "m3") },
                { "l",  new UnitDefinition("l", (decimal)0.001, "m3") },
                { "L",  new UnitDefinition("L", (decimal)0.001, "m3") },

                { "g",  new UnitDefinition("g", decimal.One, "g") },
                { "gram",  new UnitDefinition("gram", decimal.One, "g") },
                { "grams",  new UnitDefinition("grams", decimal.One, "g") },
                { "pound",  new UnitDefinition("pound", (decimal)453.59237, "g") },
                { "pounds",  new UnitDefinition("pounds", (decimal)453.59237, "g") },
                { "lb",  new UnitDefinition("lb", (decimal)453.59237, "g") },
                { "lbm",  new UnitDefinition("lbm", (decimal)453.59237, "g") },
                { "℔",  new UnitDefinition("℔", (decimal)453.59237, "g") },
                { "t",  new UnitDefinition("t", (decimal)1000000, "g") },
                { "tonne",  new UnitDefinition("tonne", (decimal)1000000, "g") },
                { "tonnes",  new UnitDefinition("tonnes", (decimal)1000000, "g") },
                { "metric ton",  new UnitDefinition("metric ton", (decimal)1000000, "g") },
                { "metric tons",  new UnitDefinition("metric tons", (decimal)1000000, "g") },
                { "ton",  new UnitDefinition("ton", (decimal)907184.74, "g") },
                { "tons",  new UnitDefinition("tons", (decimal)907184.74, "g") },
                { "short ton",  new UnitDefinition("short ton", (decimal)907184.74, "g") },
                { "short tons",  new UnitDefinition("short tons", (decimal)907184.74, "g") },
                { "long ton",  new UnitDefinition("long ton", (decimal)1016046.9088, "g") },
                { "long tons",  new UnitDefinition("long tons", (decimal)1016046.9088, "g") },
                { "british ton",  new UnitDefinition("british ton", (decimal)1016046.9088, "g") },
                { "british tons",  new UnitDefinition("british tons", (decimal)1016046.9088, "g") },

                { "s",  new UnitDefinition("s", decimal.One, "s") },
                { "sec",  new UnitDefinition("sec", decimal.One, "s") },
                { "second",  new UnitDefinition("second", decimal.One, "s") },
                { "seconds",  new UnitDefinition("seconds", decimal.One, "s") },
                { "min",  new UnitDefinition("min", (decimal)60, "s") },
                { "minute",  new UnitDefinition("minute", (decimal)60, "s") },
                { "minutes",  new UnitDefinition("minutes", (decimal)60, "s") },
                { "h",  new UnitDefinition("h", (decimal)3600, "s") },
                { "hour",  new UnitDefinition("hour", (decimal)3600, "s") },
                { "hours",  new UnitDefinition("hours", (decimal)3600, "s") },
                { "d",  new UnitDefinition("d", (decimal)86400, "s") },
                { "day",  new UnitDefinition("day", (decimal)86400, "s") },
                { "days",  new UnitDefinition("days", (decimal)86400, "s") },
                { "w",  new UnitDefinition("w", (decimal)604800, "s") },
                { "wk",  new UnitDefinition("wk", (decimal)604800, "s") },
                { "wks",  new UnitDefinition("wks", (decimal)604800, "s") },
                { "week",  new UnitDefinition("week", (decimal)604800, "s") },
                { "weeks",  new UnitDefinition("weeks", (decimal)604800, "s") },
                { "mon",  new UnitDefinition("mon", (decimal)2629800, "s") },
                { "month",  new UnitDefinition("month", (decimal)2629800, "s") },
                { "months",  new UnitDefinition("months", (decimal)2629800, "s") },
                { "y",  new UnitDefinition("y", (decimal)31557600, "s") },
                { "year",  new UnitDefinition("year", (decimal)31557600, "s") },
                { "years",  new UnitDefinition("years", (decimal)31557600, "s") },

                { "Pa",  new UnitDefinition("Pa", decimal.One, "kg.m-1.s-2") },
                { "Pascal",  new UnitDefinition("Pascal", decimal.One, "kg.m-1.s-2") },
                { "Pascals",  new UnitDefinition("Pascals", decimal.One, "kg.m-1.s-2") },
                { "N",  new UnitDefinition("N", decimal.One, "kg.m.s-2") },
                { "Newton",  new UnitDefinition("Newton", decimal.One, "kg.m.s-2") },
                { "Newtons",  new UnitDefinition("Newtons", decimal.One, "kg.m.s-2") },
                { "°C",  new UnitDefinition("°C", decimal.One, "°C") },
                { "°F",  new UnitDefinition("°F", decimal.One, "°F") },
                { "rad",  new UnitDefinition("rad", decimal.One, "rad") },
                { "radian",  new UnitDefinition("radian", decimal.One, "rad") },
                { "radians",  new UnitDefinition("radians", decimal.One, "rad") },
                { "°",  new UnitDefinition("°", (decimal)0.01745329252, "rad") },
                { "Degree",  new UnitDefinition("Degree", (decimal)0.01745329252, "rad") },
                { "Degrees",  new UnitDefinition("Degrees", (decimal)0.01745329252, "rad") },
                { "watt",  new UnitDefinition("watt", decimal.One, "kg.m2.s-3") },
                { "watts",  new UnitDefinition("watts", decimal.One, "kg.m2.s-3") },
                { "W",  new UnitDefinition("W", decimal.One, "kg.m2.s-3") },
                { "joule",  new UnitDefinition("joule", decimal.One, "kg.m2.s-2") },
                { "joules",  new UnitDefinition("joules", decimal.One, "kg.m2.s-2") },
                { "J",  new UnitDefinition("J", decimal.One, "kg.m2.s-2") },
                { "volt",  new UnitDefinition("volt", decimal.One, "V") },
                { "volts",  new UnitDefinition("volts", decimal.One, "V") },
                { "V",  new UnitDefinition("V", decimal.One, "V") },
                { "lumen",  new UnitDefinition("lumen", decimal.One, "lm") },
                { "lumens",  new UnitDefinition("lumens", decimal.One, "lm") },
                { "lm",  new UnitDefinition("lm", decimal.One, "lm") },
                { "lux",  new UnitDefinition("lux", decimal.One, "lm.m-2") },
                { "lx",  new UnitDefinition("lx", decimal.One, "lm.m-2") }
            },

            _ExcludedAttributes = new List<string>()
        };
    }
}
