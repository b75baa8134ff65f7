using System;
using System.Linq;

namespace Pango.Geometry
{
    /// <summary>
    /// Mesh triangle whose derived values are computed on first use and cached. Flip() clears only
    /// the orientation-dependent caches (edges, cross product, normal, volume).
    /// </summary>
    public class Triangle
    {
        /// <summary>
        ///  First vertex
        /// </summary>
        public Vertex V1 { get; }
      
        /// <summary>
        ///  Second vertex
        /// </summary>
        private Vertex _V2;
        public Vertex V2 => _V2;  
       
        /// <summary>
        ///  Third vertex
        /// </summary>
        private Vertex _V3 = null;
        public Vertex V3 => _V3;
 
        public int FragmentIndex { get; }      

        private bool _IsFlipped = false;
        public bool IsFlipped => _IsFlipped;

        /// <summary>
        /// Allocates a new array on every call, in V1, V2, V3 order, which Flip() changes.
        /// </summary>
        public Vertex[] Vertices => new Vertex[] { V1, V2, V3 };

        private Point _Normal = null;
        /// <summary>
        /// Unit normal following the right-hand rule over V1→V2→V3, so it reverses after Flip().
        /// </summary>
        public Point Normal
        {
            get
            {
                if (_Normal == null)
                    _Normal = Cross1213 / Cross1213.Norm;
                return _Normal;
            }
        }

        private Vertex _CoG = null;
        public Vertex CoG
        {
            get
            {
                if (_CoG == null)
                    _CoG = new Vertex((V1.Position + V2.Position + V3.Position) / 3, (V1.Normal + V2.Normal + V3.Normal) / 3 );
                return _CoG;
            }
        }

        private Point _Cross1213 = null;
        /// <summary>
        /// (V2−V1)×(V3−V1). Its length is twice the area and its direction is the unnormalised
        /// normal. It is shared by Normal and Area.
        /// </summary>
        private Point Cross1213
        {
            get
            {
                if (_Cross1213 == null)
                {
                    
                    _Cross1213 = (V2.Position - V1.Position).Cross(V3.Position - V1.Position);
                }
                return _Cross1213;
            }
        }

        private double _Area = -1;
        /// <summary>
        /// Half the cross-product length. For (0,0,0), (1,0,0), (0,1,0) the cross product is
        /// (0,0,1), so the area is 0.5.
        /// </summary>
        public double Area
        {
            get
            {
                if (_Area == -1)
                    _Area = Cross1213.Norm / 2;
                return _Area;
            }
        }

        private double _PlanarArea = -1;
        /// <summary>
        /// Footprint area: the same half cross product taken after dropping every corner onto a
        /// horizontal plane. A vertical triangle gives 0.
        /// </summary>
        public double PlanarArea
        {
            get
            {
                if(_PlanarArea == -1)
                {
                    Point pla2 = (V2.ProjectZ().Position - V1.ProjectZ().Position);
                    Point pla3 = (V3.ProjectZ().Position - V1.ProjectZ().Position);
                    _PlanarArea = pla2.Cross(pla3).Norm / 2;
                }
              
                return _PlanarArea;
            }

        }

        private double _Volume = -1;
        /// <summary>
        /// return signed volume.
        /// </summary>
        public double SignedVolume(Point pRef)
        {
            // vRef must be updated before the shift below so the cache key matches the stored
            // volume.
            if (_Volume == -1 || !Equals(vRef, pRef))
            {
                vRef = pRef;
                Point par = V1.Position;
                Point pbr = V2.Position;
                Point pcr = V3.Position;
                if (vRef != null)
                {
                    par -= vRef;
                    pbr -= vRef;
                    pcr -= vRef;
                }

                double v321 = pcr.X * pbr.Y * par.Z;
                double v231 = pbr.X * pcr.Y * par.Z;
                double v312 = pcr.X * par.Y * pbr.Z;
                double v132 = par.X * pcr.Y * pbr.Z;
                double v213 = pbr.X * par.Y * pcr.Z;
                double v123 = par.X * pbr.Y * pcr.Z;

                // The six products are the expanded 3×3 determinant of the rows a, b, c.
                _Volume = (-v321 + v231 + v312 - v132 - v213 + v123) / 6d;
            }

            return _Volume;

        }
        private Point vRef = null;


       
        /// <summary>
        /// Centroid of the tetrahedron formed by the triangle and pRef: the plain mean of its four
        /// corners.
        /// </summary>
        public Point TetrahedronCoG(Point pRef)
        {
            // vertices of the tetrahedron: a, b, c, d
            Point ta = V1.Position;
            Point tb = V2.Position;
            Point tc = V3.Position;
            Point td = pRef;
            return (ta + tb+ tc + td) / 4;
        }

     

        public void InertiaTensor(Point pRef)
        {
            // vertices of the tetrahedron: a, b, c, d (0,0,0)
            Point ta = V1.Position - pRef;
            Point tb = V2.Position - pRef;
            Point tc = V3.Position - pRef;
            Point td = new Point(0, 0, 0) ;
      
            // total density of tetrahedron
            double rho = 1;

            double ax = ta.X, ay = ta.Y, az = ta.Z;
            double bx = tb.X, by = tb.Y, bz = tb.Z;
            double cx = tc.X, cy = tc.Y, cz = tc.Z;
            double dx = td.X, dy = td.Y, dz = td.Z;

            // compute total mass
            double m = 6 * SignedVolume(pRef) * rho;

            // compute inertia tensor
            double I00 = m * (ay * ay + ay * by + by * by + ay * cy + by * cy + cy * cy +
                                ay * dy + by * dy + cy * dy + dy * dy + az * az + az * bz +
                                bz * bz + az * cz + bz * cz + cz * cz + az * dz + bz * dz +
                                cz * dz + dz * dz) / 60;
            double I11 = m * (ax * ax + ax * bx + bx * bx + ax * cx + bx * cx + cx * cx +
                                ax * dx + bx * dx + cx * dx + dx * dx + az * az + az * bz +
                                bz * bz + az * cz + bz * cz + cz * cz + az * dz + bz * dz +
                                cz * dz + dz * dz) / 60;
            double I22 = m * (ax * ax + ax * bx + bx * bx + ax * cx + bx * cx + cx * cx +
                                ax * dx + bx * dx + cx * dx + dx * dx + ay * ay + ay * by +
                                by * by + ay * cy + by * cy + cy * cy + ay * dy + by * dy +
                                cy * dy + dy * dy) / 60;

            double I10 = m * (2 * ay * az + by * az + cy * az + dy * az + ay * bz +
                                 2 * by * bz + cy * bz + ay * cz + by * cz +
                                 2 * cy * cz + dy * cz + ay * dz + by * dz + cy * dz + 2 * dy * dz) / 120;
            double I20 = m * (2 * ax * az + bx * az + cx * az + dx * az + ax * bz +
                                 2 * bx * bz + cx * bz + ax * cz + bx * cz +
                                 2 * cx * cz + dx * cz + ax * dz + bx * dz + cx * dz + 2 * dx * dz) / 120;
            double I21 = m * (2 * ax * ay + bx * ay + cx * ay + dx * ay + ax * by +
                                 2 * bx * by + cx * by + dx * by + ax * cy + bx * cy +
                                 2 * cx * cy + dx * cy + ax * dy + bx * dy + cx * dy + 2 * dx * dy) / 120;           

            double c1 = -(I00 + I11 + I22);
            double c2 = I00 * I11 + I00 * I22 + I11 * I22 - (I10 * I10 + I20 * I20 + I21 * I21);
            double c3 = -(I00 * I11 * I22 - I00 * I10 * I10 - I11 * I20 * I20 - I22 * I21 * I21 - 2 * I10 * I20 * I21);
            double[] roots = SolveCubic(1, c1, c2, c3);
        }

        /// <summary>
        /// Principal axes of the tetrahedron (triangle plus pRef), with corners shifted so pRef is
        /// the origin. Each returned axis has its x component fixed to 1 and is not normalised.
        /// </summary>
        public Point[] TetrahedronInertiaAxis(Point pRef)
        {

            // vertices of the tetrahedron: a, b, c, d (0,0,0)
            Point ta = V1.Position - pRef;
            Point tb = V2.Position - pRef;
            Point tc = V3.Position - pRef;
            Point td = new Point(0, 0, 0);

            // total density of tetrahedron
            double rho = 1;


            double ax = ta.X, ay = ta.Y, az = ta.Z;
            double bx = tb.X, by = tb.Y, bz = tb.Z;
            double cx = tc.X, cy = tc.Y, cz = tc.Z;
            double dx = td.X, dy = td.Y, dz = td.Z;

            // compute total mass
            double m = 6 * SignedVolume(pRef) * rho;


            // compute inertia tensor
            double I00 = m * (ay * ay + ay * by + by * by + ay * cy + by * cy + cy * cy +
                                ay * dy + by * dy + cy * dy + dy * dy + az * az + az * bz +
                                bz * bz + az * cz + bz * cz + cz * cz + az * dz + bz * dz +
                                cz * dz + dz * dz) / 60;
            double I11 = m * (ax * ax + ax * bx + bx * bx + ax * cx + bx * cx + cx * cx +
                                ax * dx + bx * dx + cx * dx + dx * dx + az * az + az * bz +
                                bz * bz + az * cz + bz * cz + cz * cz + az * dz + bz * dz +
                                cz * dz + dz * dz) / 60;
            double I22 = m * (ax * ax + ax * bx + bx * bx + ax * cx + bx * cx + cx * cx +
                                ax * dx + bx * dx + cx * dx + dx * dx + ay * ay + ay * by +
                                by * by + ay * cy + by * cy + cy * cy + ay * dy + by * dy +
                                cy * dy + dy * dy) / 60;
                        
            double I10 = m * (2 * ay * az + by * az + cy * az + dy * az + ay * bz +
                                 2 * by * bz + cy * bz + ay * cz + by * cz +
                                 2 * cy * cz + dy * cz + ay * dz + by * dz + cy * dz + 2 * dy * dz) / 120;
            double I20 = m * (2 * ax * az + bx * az + cx * az + dx * az + ax * bz +
                                 2 * bx * bz + cx * bz + ax * cz + bx * cz +
                                 2 * cx * cz + dx * cz + ax * dz + bx * dz + cx * dz + 2 * dx * dz) / 120;
            double I21 = m * (2 * ax * ay + bx * ay + cx * ay + dx * ay + ax * by +
                                 2 * bx * by + cx * by + dx * by + ax * cy + bx * cy +
                                 2 * cx * cy + dx * cy + ax * dy + bx * dy + cx * dy + 2 * dx * dy) / 120;


            double c1 = -(I00 + I11 + I22);
            double c2 = I00 * I11 + I00 * I22 + I11 * I22 - (I10 * I10 + I20 * I20 + I21 * I21);
            // I10, I20 and I21 are the yz, xz and xy products, which enter the tensor negated.
            double c3 = -(I00 * I11 * I22 - I00 * I10 * I10 - I11 * I20 * I20 - I22 * I21 * I21 - 2 * I10 * I20 * I21);
            // The roots of the characteristic cubic are the eigenvalues of the inertia tensor.
            double[] roots = SolveCubic(1, c1, c2, c3);

            double lma = roots[0];
            // For each eigenvalue, the remaining two components are solved with x = 1. A zero
            // denominator yields infinity or NaN, because double division does not throw.
            double x_3a = (I20 * I20 - (I11 - lma) * (I00 - lma)) / ((I11 - lma) * I21 - I10 * I20);
            Point x_2a = new Point(1, (I00 - lma) / I20 + I21 * x_3a / I20, x_3a);

            double lmb = roots[1];
            double x_3b = (I20 * I20 - (I11 - lmb) * (I00 - lmb)) / ((I11 - lmb) * I21 - I10 * I20);
            Point x_2b = new Point(1, (I00 - lmb) / I20 + I21 * x_3b / I20, x_3b);

            double lmc = roots[2];
            double x_3c = (I20 * I20 - (I11 - lmc) * (I00 - lmc)) / ((I11 - lmc) * I21 - I10 * I20);
            Point x_2c = new Point(1, (I00 - lmc) / I20 + I21 * x_3c / I20, x_3c);

            return new Point[] { x_2a, x_2b, x_2c };
        }

        /// <summary>
        /// Real roots of a·x³+b·x²+c·x+d by Cardano's method. a must be non-zero. Always returns
        /// three values. Example: 1, −6, 11, −6 gives p=−1/3, q=0, D&lt;0, and roots 3, 1, 2.
        /// </summary>
        private static double[] SolveCubic(double a, double b, double c, double d)
        {
            b = b / a;
            c = c / a;
            d = d / a;

            double p, q;
            p = (3 * c - b * b) / 9;
            q = -27 * d + b * (9 * c - 2 * (b * b));
            q = q / 54;

            // D = p^3+q^2
            var D = p * p * p + q * q;

            double u, v;
            var x = new double[3];

            if (D > 0)
            {
                u = q + Math.Sqrt(D);
                // Math.Pow returns NaN for a negative base with a fractional exponent, so the cube
                // root is taken of |u| and the sign restored.
                if (u < 0) u = -Math.Pow(-u, 1.0 / 3.0);
                else u = Math.Pow(u, 1.0 / 3.0);

                v = q - Math.Sqrt(D);
                if (v < 0) v = -Math.Pow(-v, 1.0 / 3.0);
                else v = Math.Pow(v, 1.0 / 3.0);

                x[0] = -b / 3 + (u + v);
                x[1] = -b / 3 - (u + v) / 2;
                // Only x[0] is a true root here. x[1] and x[2] hold the shared real part of the
                // complex pair.
                x[2] = x[1];
            }
            else if (D == 0)
            {
                if (q < 0) u = -Math.Pow(-q, 1.0 / 3.0);
                else u = Math.Pow(q, 1.0 / 3.0);

                x[0] = -b / 3 + 2 * u;
                x[1] = x[2] = -u - b / 3;
            }
            else
            {
                // In this branch p is negative, so it is negated to keep Sqrt real.
                p = -p;
                u = p * p * p;
                // Trigonometric form for three real roots.
                u = Math.Acos(q / Math.Sqrt(u));
                v = 2 * Math.Sqrt(p);

                x[0] = -b / 3 + v * Math.Cos(u / 3);
                x[1] = -b / 3 + v * Math.Cos((u + 2 * Math.PI) / 3);
                x[2] = -b / 3 + v * Math.Cos((u + 4 * Math.PI) / 3);
            }

            return x;
        }

        /// <summary>
        /// True when any edge reports IsBelowAccuracy. Computed once; Flip() does not reset it.
        /// </summary>
        public bool IsBelowAccuracy
        {
            get
            {
                if (!_IsBelowAccuracy.HasValue)
                    _IsBelowAccuracy = Lines.Any(e => e.IsBelowAccuracy);
                return _IsBelowAccuracy.Value;
            }
        }
        private bool? _IsBelowAccuracy = null;

        private Line _Line12 = null;
        /// <summary>
        /// Edges are cached and follow the current vertex order, so Flip() discards them.
        /// </summary>
        public Line Line12
        {
            get
            {
                if (_Line12 == null)
                    _Line12 = new Line(V1, V2);
                return _Line12;
            }
        }
        private Line _Line23 = null;
        public Line Line23
        {
            get
            {
                if (_Line23 == null)
                    _Line23 = new Line(V2, V3);
                return _Line23;
            }
        }
        private Line _Line31 = null;
        public Line Line31
        {
            get
            {
                if (_Line31 == null)
                    _Line31 = new Line(V3, V1);
                return _Line31;
            }
        }
        public Line[] Lines => new Line[] { Line12, Line23, Line31 };

        /// <summary>
        /// vi1-vi2-vi3
        /// </summary>
        public Triangle(Vertex v1, Vertex v2, Vertex v3, int fragmentIndex = -1)
        {
            V1 = v1;
            _V2 = v2;
            _V3 = v3;
            FragmentIndex = fragmentIndex;
        }

        /// <summary>
        /// hanging in the left hand - fingers show the normal direction 
        /// </summary>
        public void Flip()
        {
            Vertex stmp = _V2;
            _V2 = _V3;
            _V3 = stmp;
            _Line12 = null;
            _Line23 = null;
            _Line31 = null;
            _Cross1213 = null;
            _Normal = null;
            _Volume = -1;
            _IsFlipped = !_IsFlipped;
        }


        /// <summary>
        /// Barycentric point-in-triangle test. tolerance is the allowed distance from the plane,
        /// since Normal has unit length.
        /// </summary>
        public bool Contains(Point pt, double tolerance = 0.0001)
        {
            Point rel_Pt = pt - V1.Position;

            // check if in the plane           
            if (Math.Abs(rel_Pt.Dot(Normal)) > tolerance)
                return false;

            Point edge12 = V2.Position - V1.Position;
            Point edge13 = V3.Position - V1.Position;

            double dot11 = edge12.Dot(edge12);
            double dot12 = edge12.Dot(rel_Pt);
            double dot22 = edge13.Dot(edge13);
            double dot23 = edge13.Dot(rel_Pt);
            double dot13 = edge12.Dot(edge13);

            // A zero determinant, from a degenerate triangle, makes this infinity or NaN instead
            // of throwing.
            double bcf = 1 / (dot11 * dot22 - dot13 * dot13);

            double wb = (dot22 * dot12 - dot13 * dot23) * bcf;
            double wc = (dot11 * dot23 - dot13 * dot12) * bcf;

            // The strict < excludes points on edge V2–V3, while points on the other two edges
            // count as inside.
            return (wb >= 0 && wc >= 0 && (wb + wc) < 1);
        }

        /// <summary>
        /// Returns a new, unflipped triangle with FragmentIndex −1.
        /// </summary>
        public Triangle ProjectZ(double z = 0) => new Triangle(V1.ProjectZ(z), V2.ProjectZ(z), V3.ProjectZ(z));

        /// <summary>
        /// Shared corners are matched by Point.Id, not by coordinates.
        /// </summary>
        public bool Touches(Triangle t) => t.Vertices.Any(v => Touches(v.Position));
        public bool Touches(Point p) => Vertices.Any(v => v.Position.Id == p.Id);

        public override string ToString() => $"a:{Area:0.0000}; t:{IsBelowAccuracy}; p:{CoG.Position}";

        private string _Key = null;
        /// <summary>
        /// Sorted corner ids joined by "|", so the key is the same for any vertex order and
        /// survives Flip(). Example: ids 7, 2, 5 give "2|5|7".
        /// </summary>
        public string Key
        {
            get
            {
                if (_Key == null)
                    _Key = string.Join("|", Vertices.Select(v => v.Position.Id).OrderBy(k => k));

                return _Key;
            }
        }
    }    
}
