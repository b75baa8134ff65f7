namespace Pango.Geometry
{
    /// <summary>
    /// A point read against an alignment: where it projects on the alignment in plan, the
    /// chainage there, the plan offset and its side, and the height above the alignment. Values
    /// are in model units; multiply by Alignment.Scale for metres.
    /// </summary>
    public class ChainagePoint
    {
        public ChainagePoint(Alignment alignment, Point point, Point projection, double chainage, double offset, OffsetSide side, bool extrapolated)
        {
            this.Alignment = alignment;
            this.Point = point;
            this.Projection = projection;
            this.Chainage = chainage;
            this.Offset = offset;
            this.Side = side;
            this.Extrapolated = extrapolated;
        }

        public Alignment Alignment { get; }

        public Point Point { get; }

        public Point Projection { get; }

        public double Chainage { get; }

        /// <summary>Plan distance from the alignment, never negative; Side tells left from right.</summary>
        public double Offset { get; }

        public OffsetSide Side { get; }

        /// <summary>True when the point lies before the start or past the end of the alignment.</summary>
        public bool Extrapolated { get; }

        public double DeltaRL => this.Point.Z - this.Projection.Z;

        public double Distance => this.Point.Distance(this.Projection);

        public override string ToString() => string.Format("{0:0.000} {1} {2:0.000}", this.Chainage, this.Side.Char(), this.Offset);
    }
}
