/*
 * A product of units held as a flat list, where multiplying appends units and dividing appends
 * their inverses, so nothing is combined or cancelled. The text forms join the units with dots,
 * highest exponent first, and SIFactor multiplies every unit's factor together starting from 1.
 */
using System.Collections.Generic;
using System.Linq;
using DalbeTra.Api;

namespace TallaNex
{
    public class Units : IEnumerable<Unit>
    {
        private List<Unit> _units = new List<Unit>();

        public Units()
        {
        }

        public Units(Unit u)
        {
            _units.Add(u);
        }

        public Units(IEnumerable<Unit> units)
        {
            Multiply(units);
        }

        IEnumerator<Unit> IEnumerable<Unit>.GetEnumerator()
            => _units.GetEnumerator();

        System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator()
            => _units.GetEnumerator();

        public void Multiply(Unit unit)
        {
            _units.Add(unit);
        }

        public void Multiply(IEnumerable<Unit> units)
        {
            if (units == null) return;
            // A null sequence adds nothing.
            units.ToList().ForEach(u => _units.Add(u));
        }

        public static Units operator *(Units u1, Units u2)
        {
            // Starts from a copy so neither operand is modified; the result holds u1's units
            // followed by u2's.
            var u = new Units(u1);
            u.Multiply(u2);
            return u;
        }

        public void Divide(Unit unit)
            => _units.Add(unit.Inversed());

        public static Units operator /(Units u1, Units u2)
        {
            var u = new Units(u1);
            u2.ToList().ForEach(x => u.Divide(x));
            return u;
        }

        /// <summary>
        /// Changes this instance in place, unlike Inversed, which returns a new one.
        /// </summary>
        public void Inverse()
            => _units = _units.Select(u => u.Inversed()).ToList();

        public Units Inversed()
            => new Units(_units.Select(u => u.Inversed()));

        public override string ToString()
            => string.Join(".", _units.OrderByDescending(u => u.Exponent));

        public string ToStringSI()
            => string.Join(".", _units.OrderByDescending(u => u.Exponent).Select(u => u.ToStringSI()));

        public decimal SIFactor(UnitParsingOption options)
            => _units.Aggregate(1M, (v1, v2) => v1 * v2.SIFactor(options));

        public Units SIUnits(UnitParsingOption options)
        {
            var siUnits = new Units();
            // Each unit is replaced by one named after its dimension, with an empty second
            // argument and the same exponent.
            siUnits.Multiply(this.Select(u => new Unit(u.Definition.Dimension.ToString(), "", u.Exponent)));
            return siUnits;
        }
    }
}
