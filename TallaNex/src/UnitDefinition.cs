namespace TallaNex
{
    /// <summary>
    /// Represents a unit of measure, i.e. what the units must be named
    /// in order to be parsed and how those units equate proportionally
    /// to SI units as well as their SI dimension(s).
    /// </summary>
    public struct UnitDefinition
    {
        /// <summary>
        /// Text that must end a unit token for it to match this definition.
        /// </summary>
        public readonly string Name;

        /// <summary>
        /// Multiplier to reach Dimension, e.g. 0.3048 for feet to m. Mass is based on grams, so the
        /// factor for g is 1.
        /// </summary>
        public readonly decimal SIFactor;

        /// <summary>
        /// SI text used to test whether two units can be summed.
        /// </summary>
        public readonly string Dimension; 

        public UnitDefinition(string name, decimal factor, string dimension)
        {
            Name = name;
            SIFactor = factor;
            Dimension = dimension;
        }

        public override string ToString()
        {
            return Name + " (" + (SIFactor != decimal.One ? $"{SIFactor}x " : "") + Dimension + ")";
        }
    }
}
