/*
 * Parses free text such as "5 ft 3 in", "1 1/2" or "9.8 m/s2" into a number with optional units,
 * and holds the result. _GetParts scans the text once, character by character, and cuts it into
 * numeric and unit parts held by the nested QuantityParserPart. Parse then walks those parts in
 * order: it sums adjacent numbers, reads unit parts through AsUnits and the tables of a
 * UnitParsingOption, and commits a value and unit pair each time a number follows a unit. Pairs
 * with unlike units are summed through Add, which converts by SI factor and throws
 * AppleAndOrangesException when the SI text of the units differs. TryParse wraps Parse so that a
 * failure gives false instead of an exception.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Globalization;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;

namespace TallaNex
{
    /// <summary>
    /// Represents a numeric value with or without some units
    /// </summary>
    public class Quantity
    {         
       
        #region QuantityParserPart

        /// <summary>
        /// One slice of the input text, either a number or a unit expression; its text grows
        /// through Append and Merge while _GetParts scans, and is only read afterwards by AsDouble
        /// or AsUnits.
        /// </summary>
        private class QuantityParserPart
        {
            /// <summary>
            /// Matches a signed or unsigned integer at the very end of a unit token, such as the
            /// "-2" of "s-2", which AsUnits reads as that unit's exponent.
            /// </summary>
            static Regex REGEX_UNIT_EXP = new Regex(@"[\-\+]?[0-9]+$", RegexOptions.Compiled);

            /// <summary>
            /// IsNumeric is fixed at creation; a part that must change kind is replaced by a new
            /// part that takes over its text, as _GetParts does for a fraction followed by letters.
            /// </summary>
            public QuantityParserPart(bool numeric, char? c = null)
            {
                IsNumeric = numeric;
                _Builder = new StringBuilder();
                if (c.HasValue)
                    Append(c.Value);
            }

            public bool IsNumeric { get; }
            /// <summary>
            /// Set by _GetParts from the last '/' or '*' appended: true after '/', false after '*'.
            /// AsDouble uses it to divide the two sides instead of parsing the text whole.
            /// </summary>
            public bool IsFractional { get; set; }

            private StringBuilder _Builder;

            public string Text { get { return _Builder.ToString(); } }


            // A dot is always the decimal point. _GetParts admits a comma only where it is the
            // culture's decimal separator, so a number with a comma, e.g. "1.234,5", is read in that culture.
            private static double ParseNumber(string s) => double.Parse(s, s.Contains(',') ? CultureInfo.CurrentCulture : CultureInfo.InvariantCulture);

            public double AsDouble()
            {
                if (!IsNumeric)
                    throw new Exception("'" + Text + "' is not stored as a numerical value");
                if (IsFractional)
                {
                    string[] parts = Text.Split(new[] { '/' }, StringSplitOptions.RemoveEmptyEntries).Select(e => e.Trim()).ToArray();
                    // Empty pieces are dropped before counting, so a trailing slash such as "3/"
                    // leaves one piece and throws here rather than dividing.
                    if (parts.Length != 2)
                        throw new System.InvalidCastException("Invalid elements count in fractional '" + Text + "'.");
                    // Each side is read as a number on its own. For "3/4" this returns 0.75.
                    return ParseNumber(parts[0]) / ParseNumber(parts[1]);
                }
                else
                    return ParseNumber(Text);
            }

            /// <summary>
            /// Reads the text as a product of units. With throwEx false it returns null when no
            /// definition or prefix matches; with throwEx true those cases throw
            /// UnitParsingException. For "m/s2" the result holds m with exponent 1 and s with
            /// exponent -2.
            /// </summary>
            public Units AsUnits(UnitParsingOption options, bool throwEx)
            {
                Units u = new Units();
                // Normalises exponent spellings so "m^2", "m**2" and "m²" all become "m2"; a
                // superscript minus becomes '-' and a superscript plus is dropped, leaving
                // REGEX_UNIT_EXP to find the number.
                string s = Text.Replace("**", "").Replace("^", "")
                                 .Replace("¹", "1").Replace("²", "2").Replace("³", "3").Replace("⁴", "4").Replace("⁵", "5").Replace("⁺", "").Replace("⁻", "-");

                // split for each side of a divide
                string[] numSides = s.Split('/');
                for (int c = 0; c < numSides.Length; c++)
                {
                    // Parentheses are only removed, so "kg/(m.s2)" gives the sides "kg" and
                    // "m.s2", and every unit of the second side becomes negative: kg, m-1, s-2. A
                    // side of exactly "1", as in "1/s", adds nothing.
                    string numSide = numSides[c].Replace("(","").Replace(")","");
                    if (numSide == "1")
                        continue;
                
                    // The sign alternates by side index: side 0 keeps a positive sign and side 1 a
                    // negative one.
                    int divide = (int)Math.Pow(-1, c);
                    string[] unitNames = numSide.Split(new[] { '.', '*', '·' });
                    
                    foreach (string un in unitNames)
                    {
                        int exponent = divide;
                        string toParse = un;

                        // A leading exponent word, matched ignoring case, multiplies the exponent,
                        // so "sqm" gives m with exponent 2 and "cuft" gives ft with exponent 3.
                        var exp = options.Exponents(true).FirstOrDefault(e => toParse.StartsWith(e.Key, StringComparison.InvariantCultureIgnoreCase));

                        if (exp.Key != null)
                        {
                            exponent *= exp.Value;
                            toParse = toParse.Replace(exp.Key, "");
                        }

                        // A trailing integer multiplies again: in "/s2" the exponent becomes -1 ×
                        // 2 = -2.
                        Match m = REGEX_UNIT_EXP.Match(toParse);
                        if (m != null && m.Length > 0)
                        {
                            exponent *= int.Parse(m.Value);
                            toParse = toParse.Replace(m.Value, "");
                        }
                        // The limit applies to the combined exponent after both multiplications,
                        // and this case returns null whatever throwEx is.
                        if (exponent > options.UnitsMaxExponent)
                            return null;
                        // The definition chosen is the longest name the token ends with, compared
                        // case-sensitively: "min" ends with both "in" and "min" and takes "min",
                        // while "km" only ends with "m".
                        UnitDefinition def = options.Definitions(true).Values.Where(d => toParse.EndsWith(d.Name)).OrderByDescending(d => d.Name.Length).FirstOrDefault();

                        // When nothing matches, FirstOrDefault yields the default struct, whose
                        // Name is null, which this test catches.
                        if (string.IsNullOrEmpty(def.Name))
                        {
                            if (throwEx)
                                throw new UnitParsingException("No unit definition matching '" + toParse + "' (of '" + Text + "')");
                            return null;
                        }

                        KeyValuePair<string, decimal>? prefix = null;
                        // Whatever precedes the definition name must equal a prefix key exactly
                        // and case-sensitively: "km" gives prefix "k" with m, "Mm" gives mega and
                        // "mm" gives milli.
                        if (def.Name != toParse)
                        {
                            string sprefix = toParse.Substring(0, toParse.Length - def.Name.Length); // chk for prefix
                            prefix = options.Prefixes(true).FirstOrDefault(p => p.Key == sprefix);
                            // A missing prefix comes back from FirstOrDefault as a pair with a
                            // null Key, so the nullable has a value but its Key is empty.
                            if (string.IsNullOrEmpty(prefix.Value.Key))
                            {
                                if (throwEx)
                                    throw new UnitParsingException("No prefix matching '" + sprefix
                                        + "' for unit '" + def.Name + "' in part '" + un + "' (of '" + Text + "')");
                                return null;
                            }
                        }

                        u.Multiply(new Unit
                        {
                            Definition = def,
                            Exponent = exponent,
                            Prefix = (prefix.HasValue ? prefix.Value.Key : null)
                        });
                    }
                }

                return u;
            }

            public void Append(char c)
            {
                _Builder.Append(c);
            }

            public void Merge(QuantityParserPart other)
            {
                _Builder.Append(other.Text);
            }

            /// <summary>
            /// Last throws on an empty text; each part _GetParts tests here was created with a
            /// character or was a part already holding text.
            /// </summary>
            public bool EndsWith(char c)
            {
                return Equals(_Builder.ToString().Last(), c);
            }

            /// <summary>
            /// Numeric parts show a leading '+' so the two kinds can be told apart in the text
            /// form.
            /// </summary>
            public override string ToString()
            {
                return (IsNumeric ? "+" : "") + Text;
            }
        }

        #endregion

        /// <summary>
        /// Returns null when the text cannot be split, does not start with a number or holds a unit
        /// token AsUnits rejects; a text that is only a number gives a Quantity without units.
        /// Numbers after numbers are summed, so "1 1/2" gives 1.5. A number after a unit commits
        /// the current pair, so "5 ft 3 in" becomes 5 ft plus 3 in; with the factors 0.3048 and
        /// 0.0254 that Add compares, this is 5 + 3 × 0.0254 / 0.3048 = 5.25 ft.
        /// </summary>
        public static Quantity Parse(string value, UnitParsingOption options, bool throwEx)
        {
            QuantityParserPart[] parts = _GetParts(value);
            if (parts == null || parts.Length == 0)
                return null;

            QuantityParserPart part1 = parts[0];
            if (!part1.IsNumeric)
                return null;
            if (parts.Length == 1)
                return new Quantity(part1.AsDouble());

            QuantityParserPart previous;
            double value1 = part1.AsDouble();

            Units unit1 = null;
            Quantity q = null;
            for (int c = 1; c < parts.Count(); c++)
            {
                previous = part1;
                part1 = parts[c];

                // An exponent word left as its own part, as in "10 sq m" split into "10", "sq" and
                // "m", is joined to the next unit part to form "sqm", and the index skips that
                // part.
                if (options.Exponents(true).ContainsKey(part1.Text) && c + 1 < parts.Length && !parts[c+1].IsNumeric)
                {
                    part1.Merge(parts[c += 1]);
                }

                // The branch depends on the kind of the previous part as well as the current one:
                // number then number adds, number then unit starts a new unit, unit then unit
                // multiplies, and unit then number ends the current pair.
                if (previous.IsNumeric)
                {
                    if (part1.IsNumeric)
                    {
                        value1 += part1.AsDouble();
                    }
                    else
                    {
                        unit1 = part1.AsUnits(options, throwEx);
                        if (unit1 == null)
                            return null;
                    }
                }
                else
                {
                    if (part1.IsNumeric)
                    {
                        // The pair finished so far becomes q or is added into it, which throws
                        // AppleAndOrangesException when the units are not homogeneous; value1 then
                        // restarts from the new number, and the next unit part replaces unit1.
                        if (q == null)
                            q = new Quantity(value1, unit1);
                        else
                            q.Add(new Quantity(value1, unit1), options);
                        value1 = part1.AsDouble();
                    }
                    else
                    {
                        Units unit2 = part1.AsUnits(options, throwEx);
                        if (unit2 == null)
                            return null;
                        // Space-separated unit parts such as "N m" combine into one product rather
                        // than a sum.
                        unit1.Multiply(unit2);
                    }
                }
            }

            // The last pair is only committed here, after the loop.
            if (q == null)
                q = new Quantity(value1, unit1);
            else
                q.Add(new Quantity(value1, unit1), options);

            // With ForceParsedSI, a result whose unit factor differs from 1 is converted by ToSI;
            // a factor of exactly 1 keeps the units as written.
            if (options.ForceParsedSI && q.HasUnits && q.Units.SIFactor(options) != 1)
                return q.ToSI(options);
            else
                return q;
        }


        /// <summary>
        /// Returns true only when parsing succeeded and the result has units, so "5" yields false
        /// even though q holds 5. Any exception, including AppleAndOrangesException from mixed
        /// units, is printed to the debug output and becomes false with q null.
        /// </summary>
        public static bool TryParse(string value, UnitParsingOption options, out Quantity q)
        {
            try
            {
                q = Parse(value, options, false);
                return q != null && q.HasUnits;
            }
            catch (Exception ex)
            {
                Debug.Print(ex.Message);
                q = null;
                return false;
            }
        }

        /// <summary>
        /// Splits the text in a single pass, or returns null when the text starts with a symbol
        /// other than a digit or '.', contains ':', has a second '.' in one number, has a '/' in a
        /// part whose last operator was '/', has a comma that is not the culture's decimal
        /// separator, or has '/' or '*' with nothing before it.
        /// </summary>
        private static QuantityParserPart[] _GetParts(string value)
        {
            var exps = new List<QuantityParserPart>();
            QuantityParserPart cr = null; // current part
            QuantityParserPart prev = null; // previous part
            // par is the parenthesis depth, and sup records whether the last symbol was '^'. dot
            // is raised by '·' and reset by other symbols of the unit branch, and whi stays true
            // once any space has been seen. Together they decide whether a digit after unit
            // letters is its exponent or a new number.
            int par = 0;
            bool sup = false;
            int dot = 0;
            bool whi = false;
            for (int c = 0; c < value.Length; c++)
            {
                char d = value[c]; // char at index c
                // Offset from '0', so digits give 0 to 9 and any other character falls outside
                // that range.
                int num = d - 48; // char value as an int

                if (d == '/' || d == '*')
                {
                    // After a space the operator belongs to the part just closed, which is taken
                    // back from the list and reopened, so "m /s" is read as "m/s".
                    if (cr == null)
                    {
                        if (prev == null)
                            return null;
                        cr = prev;
                        exps.Remove(prev);
                        prev = (exps.IsNullOrEmpty() ? null : exps.Last());
                    }
                    else if (d == '/' && cr.IsFractional)
                        return null;

                    cr.Append(d);
                    cr.IsFractional = (d == '/');
                }
                else if (d == ' ')
                {
                    // potential presence of at-inch-foot dimension input
                    whi = true;

                    if (cr != null)
                    {
                        // A space right after '/' or '*' keeps the part open, so "m/ s" also stays
                        // one part.
                        if (cr.EndsWith('/') || cr.EndsWith('*'))
                            continue;

                        exps.Add(cr);
                        prev = cr; cr = null;
                    }
                }
                else if (d == ',')
                {
                    // Comma can only be used as a decimal separator.

                    if (cr == null || !cr.IsNumeric || CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator != ",")
                    {
                        // Reached for a comma with no open part, a comma on a unit part, or any
                        // comma when the current culture's decimal separator is not a comma.
                        return null;
                    }
                    cr.Append(d);
                }
                else if (d == ':')
                    return null;
                else if (num >= 0 && num <= 9 || d == '.')
                {
                    // A digit or '.' with no open part starts a number, so ".5" is accepted.
                    if (cr == null)
                        cr = new QuantityParserPart(true, d);
                    else if (cr.IsNumeric)
                    {
                        if (d == '.' && cr.Text.Contains('.'))
                            return null;
                        cr.Append(d);
                    }
                    else if (d == '.')
                        cr.Append(d);
                    else if (!(!sup && dot != 2)
                    || par > 0 // inside parentheses
                    || whi // potential presence of at-inch-foot dimension input
                    )
                        cr.Append(d);
                    else
                    {
                        // A digit after letters starts a new number unless it follows '^', two
                        // '·', an open parenthesis or any earlier space: "3 m2" keeps "m2"
                        // together here, while "3m2" splits into "m" and "2", which are joined
                        // again after the loop.
                        exps.Add(cr);
                        prev = cr;
                        cr = new QuantityParserPart(true, d);
                    }
                }
                else
                {
                    // A text whose first significant character is a letter or symbol is refused.
                    if (cr == null && exps.Count == 0)
                        return null;

                    sup = (d == '^'); // check if after '^' we'll have a super number
                    if (d == '*' || d == '·')
                        dot++; // one or several '*'
                    else
                    {
                        // sub-units exponents
                        dot = 0;
                        if (d == '(')
                            par++;
                        else if (d == ')')
                            par--;
                    }

                    if (cr == null) // Nonumeric
                        cr = new QuantityParserPart(false, d);
                    else if (cr.IsNumeric)
                    {
                        // After a fraction, the whole fraction moves into a new unit part, so "3
                        // 1/m" yields the unit part "1/m", which AsUnits reads as m with exponent
                        // -1. After a plain number, the number is closed and the letter starts a
                        // unit part.
                        if (cr.IsFractional)
                        {
                            QuantityParserPart f = new QuantityParserPart(false);
                            f.Merge(cr);
                            f.Append(d);
                            cr = f;
                        }
                        else
                        {
                            exps.Add(cr);
                            prev = cr;
                            cr = new QuantityParserPart(false, d);
                        }
                    }
                    else
                        cr.Append(d);
                }
            }//foreach char
            if (cr != null)
            {
                // Trailing digits after a unit part become its exponent, so "3m2" ends with the
                // parts "3" and "m2".
                if (exps.Count > 0 && !exps.Last().IsNumeric && cr.IsNumeric)
                    exps.Last().Merge(cr);
                else
                    exps.Add(cr);
            }
            return exps.ToArray();
        }


        public Quantity()
        {
        }

        public Quantity(double value)
        {
            Value = value;
        }

        /// <summary>
        /// The other two constructors leave Units null, which HasUnits reports as no units.
        /// </summary>
        public Quantity(double value, IEnumerable<Unit> units)
        {
            Value = value;
            Units = new Units(units);
        }

        /// <summary>
        /// Stored value
        /// </summary>
        public double Value { get; private set; }

        /// <summary>
        /// Increments the stored value
        /// </summary>
        /// <param name="value"></param>
        public void Add(double value)
        {
            Value += value;
        }

        /// <summary>
        /// Sums this with another quantity, accounting for different units.
        /// 
        /// The units must share the same SI dimension.
        /// </summary>
        /// <param name="q2"></param>
        /// <param name="options"></param>
        public void Add(Quantity q2, UnitParsingOption options)
        {
            if (Units.ToString() == q2.Units.ToString())
                Value = Value + q2.Value;
            else if (Units.ToStringSI() != q2.Units.ToStringSI())
            {
                throw new AppleAndOrangesException(string.Format("'{0}' and '{1}' cannot be summed as they are not homogeneous", Units, q2.Units));
            }
            else
            {
                // Units differ but are SI-equivalent: convert q2 into these units
                decimal f1 = Units.SIFactor(options);
                decimal f2 = q2.Units.SIFactor(options);
                // q2's value is scaled by f2 / f1 before adding: with f1 = 0.3048 and f2 = 0.0254,
                // a value of 3 adds 3 × 0.0254 / 0.3048 = 0.25. The ratio is computed in decimal
                // and only then cast to double.
                Value = Value + q2.Value * (double)(f2 / f1);
            }
        }

        public Units Units { get; private set; }

        public bool HasUnits
        {
            // Null Units and an empty unit list both count as no units.
            get { return Units != null && Units.Count() > 0; }
        }

        /// <summary>
        /// Returns a new Quantity and leaves this one unchanged; the value is multiplied by the
        /// unit factor, so a factor of 0.3048 turns 5 into 1.524.
        /// </summary>
        public Quantity ToSI(UnitParsingOption options)
        {
            if (!HasUnits)
                return new Quantity(Value);

            decimal fac = Units.SIFactor(options);
            // A factor of exactly 1 keeps the value and only expresses the units in SI.
            if (fac == decimal.One)
                return new Quantity(Value, Units.SIUnits(options));

            return new Quantity((double)fac * Value, Units.SIUnits(options));
        }

        public static bool operator ==(Quantity q1, Quantity q2)
        {
            // object.Equals handles nulls before calling the override, so two null quantities are
            // equal and a null and a non-null one are not.
            return Equals(q1, q2);
        }

        public static bool operator !=(Quantity q1, Quantity q2)
        {
            return !(q1 == q2);
        }

        public override bool Equals(object obj)
        {
            if (obj == null)
                return this == null;

            // Requires the exact Quantity type, so an instance of a derived class never equals one
            // here. Values are compared as exact doubles, and units are compared by their text.
            if (obj.GetType() != typeof(Quantity))
                return false;

            return ((Quantity)obj).Value == Value && ((Quantity)obj).Units?.ToString() == Units?.ToString();
        }

        public override int GetHashCode()
        {
            // Built from the same text that ToString produces.
            return $"{Value} {Units}".GetHashCode();
        }

        public override string ToString()
        {
            return $"{Value} {Units}";
        }
    }
}
