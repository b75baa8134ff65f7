/*
 * A segment between two vertices whose derived values are computed on first read and cached:
 * midpoint, direction, lengths, bounding box and string keys. Nothing clears these caches, and
 * every transformation returns a new Line rather than changing this one. Key does not depend on
 * direction and is what LinesIndex uses to spot duplicates, while Id keeps the direction.
 * Intersection works in the XY plane.
 */
using System;
using System.Linq;

namespace Pango.Geometry
{
    public class Line
    {
        #region Private Fields

        private double? _Xmin;
        private double? _Ymin;
        private double? _Zmin;

        private double? _Xmax;
        private double? _Ymax;
        private double? _Zmax;

        #endregion
        #region Public Fields

        public readonly Vertex V1;

        public readonly Vertex V2;

        #endregion
        #region Public Properties

        private Point _Middle = null;
        private Point[] _Points = null;
        private Point _Direction = null;
        /// <summary>
        /// -1 marks "not computed yet", since a real length or squared length is never negative.
        /// </summary>
        private double _LengthSquared = -1d;
        private double _Length = -1d;

        public Point Middle
        {
            get
            {
                if (this._Middle == null)
                    this._Middle = (this.V1.Position + this.V2.Position) / 2;
                return this._Middle;
            }
        }

        public Point[] Points
        {
            get
            {
                if (this._Points == null)
                    this._Points = new Point[] { this.V1.Position, this.V2.Position };
                return this._Points;
            }
        }

        public Point Direction
        {
            get
            {
                if (this._Direction == null)
                    this._Direction = (this.V2.Position - this.V1.Position).Normalised();
                return this._Direction;
            }
        }

        public double LengthSquared
        {
            get
            {
                if (this._LengthSquared == -1d)
                    this._LengthSquared = (this.V2.Position - this.V1.Position).NormSquared;
                return this._LengthSquared;
            }
        }

        public double Length
        {
            get
            {
                if (this._Length == -1d) this._Length = Math.Sqrt(this.LengthSquared);
                return this._Length;
            }
        }

        public double Xmin
        {
            get
            {
                if (!this._Xmin.HasValue) this._Xmin = Math.Min(this.V1.Position.X, this.V2.Position.X);
                return this._Xmin.Value;
            }
        }

        public double Ymin
        {
            get
            {
                if (!this._Ymin.HasValue) this._Ymin = Math.Min(this.V1.Position.Y, this.V2.Position.Y);
                return this._Ymin.Value;
            }
        }

        public double Zmin
        {
            get
            {
                if (!this._Zmin.HasValue) this._Zmin = Math.Min(this.V1.Position.Z, this.V2.Position.Z);
                return this._Zmin.Value;
            }
        }

        public double Xmax
        {
            get
            {
                if (!this._Xmax.HasValue) this._Xmax = Math.Max(this.V1.Position.X, this.V2.Position.X);
                return this._Xmax.Value;
            }
        }

        public double Ymax
        {
            get
            {
                if (!this._Ymax.HasValue) this._Ymax = Math.Max(this.V1.Position.Y, this.V2.Position.Y);
                return this._Ymax.Value;
            }
        }

        public double Zmax
        {
            get
            {
                if (!this._Zmax.HasValue) this._Zmax = Math.Max(this.V1.Position.Z, this.V2.Position.Z);
                return this._Zmax.Value;
            }
        }

        private string _Key = null;
        private string _Id = null;
        private bool? _IsBelowAccuracy = null;

        public string Key
        {
            get
            {
                if (this._Key == null)
                {
                    // Puts the end with the smaller X first, then the smaller Y, then the smaller
                    // Z. For example, (0,0,0)-(1,0,0) and its reverse both give the first point's
                    // id followed by the second's. If the coordinates are identical, V2 goes
                    // first.
                    if (this.V2.Position.X > this.Xmin ||
                        (this.V1.Position.X == this.Xmin &&
                        (this.V2.Position.Y > this.Ymin ||
                        (this.V1.Position.Y == this.Ymin && this.V2.Position.Z > this.Zmin))))
                    {
                        this._Key = this.V1.Position.Id + "-" + this.V2.Position.Id;
                    }
                    else this._Key = this.V2.Position.Id + "-" + this.V1.Position.Id;
                }
                return this._Key;
            }
        }

        public string Id
        {
            get
            {
                if (this._Id == null)
                    this._Id = this.V1.Position.Id + "-" + this.V2.Position.Id;
                return this._Id;
            }
        }

        /// <summary>
        /// True when both ends have the same position Id, so the segment collapses at the
        /// resolution of those ids.
        /// </summary>
        public bool IsBelowAccuracy
        {
            get
            {
                if (!this._IsBelowAccuracy.HasValue)
                    this._IsBelowAccuracy = this.V1.Position.Id == this.V2.Position.Id;
                return this._IsBelowAccuracy.Value;
            }
        }

        #endregion
        #region Public Constructors

        public Line(Vertex v1, Vertex v2)
        {
            this.V1 = v1;
            this.V2 = v2;
        }

        /// <summary>
        /// Builds bare vertices with a null second argument, so lines made from points carry no
        /// vertex data beyond position.
        /// </summary>
        public Line(Point p1, Point p2)
        {
            this.V1 = new Vertex(p1, null);
            this.V2 = new Vertex(p2, null);
        }

        #endregion
        #region Public Methods

        public override string ToString()
        => this.Id;

        #endregion
        #region Transformations

        public Line ProjectZ(double z = 0d)
        => new Line(this.V1.ProjectZ(z), this.V2.ProjectZ(z));

        public Line Translate(Point translation)
        => new Line(this.V1.Translate(translation), this.V2.Translate(translation));

        public Line TranslateInZPlane(Point translation, double z = 0d)
        => new Line(this.V1.TranslateInZPlane(translation, z), this.V2.TranslateInZPlane(translation, z));

        public double Angle(Line otherLine)
        => (this.V2.Position - this.V1.Position).Angle(otherLine.V2.Position - otherLine.V1.Position);

        public double Angle(Line otherLine, Point up)
        => (this.V2.Position - this.V1.Position).AngleOriented(otherLine.V2.Position - otherLine.V1.Position, up);

        /// <summary>
        /// Rounds and rebuilds from Points, so the result keeps no vertex data from this line.
        /// </summary>
        public Line Round(double factor)
        => new Line(this.V1.Position.Round(factor), this.V2.Position.Round(factor));

        /// <summary>
        /// The reversed line has the same Key but the reversed Id.
        /// </summary>
        public Line Invert()
        => new Line(this.V2, this.V1);

        #endregion
        #region Intersection and projection

        /// <summary>
        /// Solves V1 + n·(this direction) = l2.V1 + m·(l2 direction) in XY. Both parameters must
        /// lie in [0,1], so touching ends count as crossing. Example: (0,0)-(2,0) against
        /// (1,-1)-(1,1) gives a=2, c=0, b=0, d=2, a denominator of 4, m = n = 0.5 and p = (1,0).
        /// For parallel lines the denominator is zero, the results are NaN or infinite, every
        /// comparison fails and the method returns false.
        /// </summary>
        public bool Intersect(Line l2, out Point p)
        {
            var a = this.V2.Position.X - this.V1.Position.X;
            var c = this.V2.Position.Y - this.V1.Position.Y;

            var b = l2.V2.Position.X - l2.V1.Position.X;
            var d = l2.V2.Position.Y - l2.V1.Position.Y;

            var m = (-c * (this.V1.Position.X - l2.V1.Position.X) +
                a * (this.V1.Position.Y - l2.V1.Position.Y)) / (-b * c + a * d);
            var n = (b * (this.V1.Position.Y - l2.V1.Position.Y) -
                d * (this.V1.Position.X - l2.V1.Position.X)) / (-b * c + a * d);
            if (m >= 0 && m <= 1 && n >= 0 && n <= 1)
            {
                // The crossing point takes its Z from this line's V1, not from interpolation.
                p = new Point(this.V1.Position.X + n * a, this.V1.Position.Y + n * c, this.V1.Position.Z);
                return true;
            }
            else { p = null; return false; }
        }
        #endregion
        #region Distance and projection

        /// <summary>
        /// Distance to the segment, not the infinite line: a projection past either end falls back
        /// to the distance to that end.
        /// </summary>
        public double Distance(Point p)
        {
            var op = p - this.V1.Position;
            var projection = op.Dot(this.Direction);
            if (projection >= this.Length) return this.V2.Position.Distance(p);
            else if (projection < 0) return this.V1.Position.Distance(p);
            else return (this.V1.Position + this.Direction * projection).Distance(p);
        }

        public Line Perpendicular(Point p, bool allowOverflow = true)
        {
            var pr = this.Projection(p, allowOverflow);
            if (pr == null) return null; else return new Line(pr, p);
        }

        public Point Projection(Point p, bool allowOverflow = true)
        {
            var op = p - this.V1.Position;
            var projection = op.Dot(this.Direction);
            // With allowOverflow false, only projections in [0, Length) are accepted. A point
            // projecting exactly onto V2 returns null.
            if (!allowOverflow && (projection >= this.Length || projection < 0)) return null;
            return this.V1.Position + this.Direction * projection;
        }
        #endregion
        #region Connectivity

        /// <summary>
        /// Compares position ids of every pair of ends, so two lines touching at any end are
        /// joined, and a line is joined to itself.
        /// </summary>
        public bool Joined(Line l2)
        => this.V1.Position.Id == l2.V1.Position.Id
            || this.V2.Position.Id == l2.V1.Position.Id
            || this.V1.Position.Id == l2.V2.Position.Id
            || this.V2.Position.Id == l2.V2.Position.Id;
        #endregion
    }
}
