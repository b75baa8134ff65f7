using System;

namespace TallaNex
{
    /// <summary>
    /// Raised when a text cannot be read as units.
    /// </summary>
    public class UnitParsingException : Exception
    {
        /// <summary>
        /// Thrown by Quantity parsing when a unit name or prefix cannot be matched.
        /// </summary>
        public UnitParsingException(string Message) : base(Message)
        {
        }
    }

    /// <summary>
    /// Raised when quantities with units of different dimensions are combined.
    /// </summary>
    public class AppleAndOrangesException : Exception
    {
        /// <summary>
        /// Thrown by Quantity.Add when the two quantities have different SI dimensions.
        /// </summary>
        public AppleAndOrangesException() : base("Non homogeneous units")
        {
        }

        public AppleAndOrangesException(string Message) : base(Message)
        {
        }
    }
}
