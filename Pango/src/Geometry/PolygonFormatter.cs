/*
 * Extends the coordinate formatter with polygon output: each point is printed by the inherited
 * PrintPoint and joined with PointsSeparator. It adds an area threshold checked on scaled areas,
 * plus sag settings that are only stored here and that take part in equality, hashing and cloning.
 */
using System.Collections.Generic;
using System.Linq;

namespace Pango.Geometry
{
    public class PolygonFormatter : CoordinatesFormatter
    {
        #region Public Properties

        public string PointsSeparator { get; set; }

        public PolygonOptimization SagMethod { get; set; } = PolygonOptimization.OptimizedProportional;

        public double MaxSag { get; set; } = 0.05;

        public double MinimumArea { get; set; } = 0.025;

        #endregion

        #region Public Methods

        /// <summary>
        /// A null PointsSeparator joins the points with nothing between them.
        /// </summary>
        public string PrintPolygon(IEnumerable<Point> pts)
        => string.Join(this.PointsSeparator, pts.Select(p => this.PrintPoint(p)));

        /// <summary>
        /// The threshold applies after scaling. Example: Scale 10 turns an area of 0.0003 into
        /// 0.03, which passes the 0.025 default.
        /// </summary>
        public bool IsAreaAboveThreshold(double area)
        => this.ScaleArea(area) >= this.MinimumArea;

        public override bool Equals(object obj)
        => (obj is PolygonFormatter other) &&
            base.Equals(other) &&
            this.PointsSeparator == other.PointsSeparator &&
            this.MinimumArea == other.MinimumArea &&
            this.SagMethod == other.SagMethod &&
            this.MaxSag == other.MaxSag;

        /// <summary>
        /// MinimumArea is not in the signature, so formatters that differ only there hash alike
        /// while Equals still tells them apart.
        /// </summary>
        protected override string Signature()
        => string.Format("{0}|{1}|{2}|{3}",
            base.Signature(),
            this.PointsSeparator,
            this.SagMethod,
            this.MaxSag);

        public override int GetHashCode()
        => this.Signature().GetHashCode();
        #endregion

        #region Clone Pattern

        /// <summary>
        /// A shallow copy, but every property is a string, number or enum, so changing the clone
        /// leaves the original unchanged.
        /// </summary>
        public PolygonFormatter Clone() => this.MemberwiseClone() as PolygonFormatter;

        #endregion
    }
}
