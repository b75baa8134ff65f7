/*
 * Represents a 3D point or vector with read-only coordinates, rounded at construction according to
 * a process-wide DistancePrecision. Vector arithmetic, products, angles and distances build on
 * those coordinates. The static precision settings are shared by every point: a change to
 * DistancePrecision affects only points created afterwards. AngularPrecision rounds angle results
 * and keeps PrecisionPI in step with it. Id, NormSquared, Norm and AngleUp are computed on first
 * read and cached, with null or -1 meaning "not computed yet".
 */
using Pango.Algebra;
using Pango.Utils;
using System;

namespace Pango.Geometry
{
    public class Point
    {
        // Static utility operators                Static fields
        private static int _AngularPrecision = -1;
        public static int AngularPrecision
        {
            get => _AngularPrecision;
            // Negative means no rounding. For example, a precision of 2 sets PrecisionPI to 3.14,
            // and -1 restores the full value of pi.
            set { _AngularPrecision = value; _PrecisionPI = (_AngularPrecision < 0) ? (Math.PI) : Math.Round(Math.PI, _AngularPrecision); }
        }
        private static double _PrecisionPI = Math.PI;
        public static double PrecisionPI { get => _PrecisionPI; }
        /// <summary>
        /// At -1, coordinates and RoundDistance results are left unrounded.
        /// </summary>
        private static int _DistancePrecision = -1;
        public static int DistancePrecision { get => _DistancePrecision; set => _DistancePrecision = value; }


        public readonly double X;
        public readonly double Y;
        public readonly double Z;
        public readonly double[] Coords;

        // compute properties only once
        private string _Id = null;
        private double _NormSquared = -1;
        private double _Norm = -1;
        /// <summary>
        /// The -1 marker works because these values are never negative.
        /// </summary>
        private double _AngleUp = -1;

        // Constructors
        public Point(Point p) : this(p.X, p.Y, p.Z)
        {
        }
        public Point(double x, double y, double z)
        {
            // Every arithmetic result is built through this constructor, so intermediate results
            // are rounded too. For example, with a precision of 1, the point (0.04, 0, 0) plus
            // itself gives 0.0, not 0.1.
            if (_DistancePrecision >= 0)
            {
                X = Math.Round(x, _DistancePrecision);
                Y = Math.Round(y, _DistancePrecision);
                Z = Math.Round(z, _DistancePrecision);
            }
            else
            {
                X = x;
                Y = y;
                Z = z;
            }
            Coords = new double[] { X, Y, Z };
        }
        public Point(double[] coords)
        {
            if (_DistancePrecision == -1)
            {
                X = coords[0];
                Y = coords[1];
                Z = coords[2];
                // Without rounding, Coords is the caller's array itself rather than a new one.
                Coords = coords;
            }
            else
            {
                X = Math.Round(coords[0], _DistancePrecision);
                Y = Math.Round(coords[1], _DistancePrecision);
                Z = Math.Round(coords[2], _DistancePrecision);
                Coords = new double[] { X, Y, Z };
            }
        }

        // Static methods
        public static double RoundDistance(double d) => (_DistancePrecision == -1) ? d : Math.Round(d, _DistancePrecision);
        public static double RoundAngle(double d) => (_AngularPrecision == -1) ? d : Math.Round(d, _AngularPrecision);

        // Operators with other points
        public static Point operator -(Point to, Point from) => new Point(to.X - from.X, to.Y - from.Y, to.Z - from.Z);
        public static Point operator +(Point to, Point from) => new Point(to.X + from.X, to.Y + from.Y, to.Z + from.Z);
        /// <summary>
        /// The unit vector along +Z. AngleUp measures against it.
        /// </summary>
        public static Point Up = new Point(0.0, 0.0, 1.0);

        // Operators with scalars
        public static Point operator *(Point pt, double scalar) => new Point(pt.X * scalar, pt.Y * scalar, pt.Z * scalar);
        public static Point operator *(double scalar, Point pt) => pt * scalar;
        /// <summary>
        /// Dividing by zero follows double rules and gives infinite or NaN coordinates rather than
        /// throwing.
        /// </summary>
        public static Point operator /(Point pt, double scalar) => pt * (1.0 / scalar);


        // Operators with the matrix
        public static Point operator *(Point p, Matrix3 Matrix)
        {
            // Each component is the dot product of one matrix row with the point, so the matrix is
            // applied to the point as a column vector, despite the operand order.
            return new Point(
                p.X * Matrix.R11 + p.Y * Matrix.R12 + p.Z * Matrix.R13,
                p.X * Matrix.R21 + p.Y * Matrix.R22 + p.Z * Matrix.R23,
                p.X * Matrix.R31 + p.Y * Matrix.R32 + p.Z * Matrix.R33);
        }
        // computed properties
        public string Id
        {
            get
            {
                if (_Id == null)
                    _Id = $"{X}|{Y}|{Z}";
                return _Id;
            }
        }
        public double NormSquared
        {
            get
            {
                if (_NormSquared == -1)
                    _NormSquared = (X * X + Y * Y + Z * Z);
                return _NormSquared;
            }
        }
        public double Norm
        {
            get
            {
                if (_Norm == -1)
                    _Norm = Math.Sqrt(NormSquared);
                return _Norm;
            }
        }
        /// <summary>
        /// A zero vector has Norm 0, so the result has NaN coordinates.
        /// </summary>
        public Point Normalised() => (this) / (Norm);

        // Calculation
        public double Dot(Point v2) => (X * v2.X) + (Y * v2.Y) + (Z * v2.Z);
        public Point Cross(Point v2) => new Point((Y * v2.Z) - (Z * v2.Y), (Z * v2.X) - (X * v2.Z), (X * v2.Y) - (Y * v2.X));
        public double Angle(Point v2)
        {
            // Atan2 of the cross-product length and the dot product gives an unsigned angle in [0,
            // pi].
            var result = Math.Atan2(Cross(v2).Norm, Dot(v2));
            return (AngularPrecision < 0) ? result : Math.Round(result, AngularPrecision);
        }
        public double AngleUp
        {
            get
            {
                if (_AngleUp == -1)
                    _AngleUp = Angle(Point.Up);
                return _AngleUp;
            }
        }
        public double AngleOriented(Point v2, Point up)
        {
            Point cross = Cross(v2);
            double a = Math.Atan2(cross.Norm, Dot(v2));
            if (AngularPrecision >= 0) a = Math.Round(a, AngularPrecision);
            // Measured counter-clockwise about up. From (1,0,0) to (0,1,0) with up (0,0,1), the
            // cross product points along up, giving pi/2. In the reverse order it gives 3pi/2.
            // Parallel vectors have a zero cross product and fall to the else branch.
            if (up.Dot(cross) > 0)
                return a;
            else
                return 2 * Math.PI - a;
        }

        public double Distance(Point v2) => (this - v2).Norm;
        public double DistanceSquared(Point v2) => (this - v2).NormSquared;
        /// <summary>
        /// Projects the point onto the horizontal plane at height z, which defaults to 0.
        /// </summary>
        public Point Shadow(double z = 0) => new Point(X, Y, z);

        /// <summary>
        /// Each coordinate goes through RoundLength with the same factor, and then through the
        /// constructor's DistancePrecision rounding.
        /// </summary>
        public Point Round(double factor) => new Point(X.RoundLength(factor), Y.RoundLength(factor), Z.RoundLength(factor));
        public override string ToString() => Id;
    }
}
