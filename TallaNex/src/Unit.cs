/*
 * Describes one factor of a unit product: a definition with an optional prefix and an integer
 * exponent, from which it derives its written text, its SI text and its numeric SI factor.
 */
using System;

namespace TallaNex
{
   /// <summary>
    /// Represents one unit with a prefix and an exponent.
    /// Used internally to construct measured units, e.g. "cm3".
    /// </summary>
    public class Unit
    {
        public UnitDefinition Definition;

        public string Prefix;

        public int Exponent = 1;

        public Unit() { }

        public Unit(UnitDefinition def, string prefix = "", int exponent = 1)
        {
            Definition = def;
            Prefix = prefix;
            Exponent = exponent;
        }

        /// <summary>
        /// Looks the name up only in the built-in definitions.
        /// </summary>
        public Unit(string knownName, string prefix = "", int exponent = 1)
        {
            if (!UnitParsingOption.BuiltIn.Definitions(true).ContainsKey(knownName))
                throw new Exception("'" + knownName + "' is not a recognised base unit");
            Definition = UnitParsingOption.BuiltIn.Definitions(true)[knownName];
            Prefix = prefix;
            Exponent = exponent;
        }

        public override string ToString()
        {
            // An exponent of zero stands for no unit.
            if (Exponent == 0)
                return "1";

            return Prefix + Definition.Name + (Exponent != 1 ? Exponent.ToString() : "");
        }

        public string ToStringSI()
        {
            if (Exponent == 0)
                return "1";

            return Definition.Dimension + (Exponent != 1 ? Exponent.ToString() : "");
        }

        /// <summary>
        /// Multiplies the definition factor by the prefix factor, raises the result to the absolute
        /// exponent by repeated multiplication, and inverts it for negative exponents: cm2 gives
        /// 0.01 × 0.01 = 0.0001, and cm-2 gives 10000. A prefix missing from options throws
        /// KeyNotFoundException.
        /// </summary>
        public decimal SIFactor(UnitParsingOption options)
        {
            if (Exponent == 0)
                return 1;

            decimal fac = Definition.SIFactor;

            if (!string.IsNullOrEmpty(Prefix))
                fac *= options.Prefixes(true)[Prefix];

            decimal single = fac;
            for (int i = 2; i <= Math.Abs(Exponent); i++)
                fac *= single;

            return Exponent < 0 ? decimal.One / fac : fac;
        }

        public void Inverse()
        {
            Exponent *= -1;
        }

        public Unit Inversed()
        {
            return new Unit()
            {
                Prefix = Prefix,
                Definition = Definition,
                Exponent = -1 * Exponent
            };
        }
    }
}
