/*
 * Turns geometry values into text. Lengths are multiplied by Scale, areas by its square and
 * volumes by its cube, then formatted with Format. Points are printed axis by axis in the order
 * CoordinateFormat picks, joined by CoordinateSeparator. Equality and hashing both come from a
 * signature string built from the four settings, which subclasses extend through the virtual
 * Signature.
 */
namespace Pango.Geometry
{
    public class CoordinatesFormatter
    {
        #region Public Properties

        public string Format { get; set; }

        /// <summary>
        /// Example: with Scale 1000, a length of 2 prints as 2000, an area of 2 as 2000000 and a
        /// volume of 2 as 2000000000.
        /// </summary>
        public double Scale { get; set; } = 1d;

        public string CoordinateSeparator { get; set; } = " ";

        public CoordinateFormat CoordinateFormat { get; set; } = CoordinateFormat.XYZ;

        #endregion

        #region Public Methods

        public double ScaleLength(double length)
        => length * this.Scale;

        public double ScaleArea(double area)
        => area * this.Scale * this.Scale;

        public double ScaleVolume(double volume)
        => volume * this.Scale * this.Scale * this.Scale;

        /// <summary>
        /// A null Format gives the general numeric format, and the current culture applies, which
        /// matters if CoordinateSeparator is a comma.
        /// </summary>
        public string PrintLength(double length)
        => this.ScaleLength(length).ToString(this.Format);

        public string PrintArea(double area)
        => this.ScaleArea(area).ToString(this.Format);

        public string PrintVolume(double volume)
        => this.ScaleVolume(volume).ToString(this.Format);

        public string PrintPoint(Point p)
        {
            switch (this.CoordinateFormat)
            {
                case CoordinateFormat.PlanarXY:
                    return this.PrintLength(p.X) +
                        this.CoordinateSeparator +
                        this.PrintLength(p.Y);
                case CoordinateFormat.PlanarYX:
                    return this.PrintLength(p.Y) +
                        this.CoordinateSeparator +
                        this.PrintLength(p.X);
                case CoordinateFormat.ElevationZ:
                    return this.PrintLength(p.Z);
                // XYZ and any unlisted enum value both end up here, printing X, Y and Z.
                default:
                    return this.PrintLength(p.X) +
                        this.CoordinateSeparator +
                        this.PrintLength(p.Y) +
                        this.CoordinateSeparator +
                        this.PrintLength(p.Z);
            }
        }

        /// <summary>
        /// Formatters compare by signature text. Since Signature is virtual, each side uses its own
        /// override, so a subclass instance with extra settings does not match a plain one.
        /// </summary>
        public override bool Equals(object obj)
        {
            if (!(obj is CoordinatesFormatter)) return false;
            var other = (CoordinatesFormatter)obj;
            if (other == null) return this == null;
            if (this == null) return false;
            return this.Signature() == other.Signature();
        }

        protected virtual string Signature()
        => string.Format("{0}|{1}|{2}|{3}", this.Format, this.Scale, this.CoordinateSeparator, this.CoordinateFormat);

        /// <summary>
        /// The hash uses the same signature as Equals, so formatters that are equal always hash
        /// alike.
        /// </summary>
        public override int GetHashCode()
        => this.Signature().GetHashCode();
        #endregion
    }
}
