// Stand-in for Navisworks' Autodesk.Navisworks.Api geometry values (points, vectors, boxes,
// colours, units). Plain value holders with the members the plug-ins call.
using System;

namespace Autodesk.Navisworks.Api
{
    public class Point3D
    {
        public Point3D(double x, double y, double z) { X = x; Y = y; Z = z; }
        public double X { get; }
        public double Y { get; }
        public double Z { get; }
        public Point3D Add(Vector3D v) => new Point3D(X + v.X, Y + v.Y, Z + v.Z);
        public override string ToString() => $"({X}, {Y}, {Z})";
    }

    public class Point2D
    {
        public Point2D(double x, double y) { X = x; Y = y; }
        public double X { get; }
        public double Y { get; }
    }

    public class Vector3D : Point3D
    {
        public Vector3D(double x, double y, double z) : base(x, y, z) { }
        public double Length() => Math.Sqrt(X * X + Y * Y + Z * Z);
        public UnitVector3D Normalize() => new UnitVector3D(this);
        public static Vector3D operator *(double f, Vector3D v) => new Vector3D(f * v.X, f * v.Y, f * v.Z);
    }

    public class UnitVector3D : Vector3D
    {
        public UnitVector3D(double x, double y, double z) : base(x, y, z) { }
        /// <summary>The vector's direction, made unit length.</summary>
        public UnitVector3D(Vector3D v) : base(v.X / v.Length(), v.Y / v.Length(), v.Z / v.Length()) { }
    }

    public class BoundingBox3D
    {
        public BoundingBox3D(Point3D min, Point3D max) { Min = min; Max = max; }
        public Point3D Min { get; }
        public Point3D Max { get; }
        public Point3D Center => new Point3D((Min.X + Max.X) / 2, (Min.Y + Max.Y) / 2, (Min.Z + Max.Z) / 2);
        public Vector3D Size => new Vector3D(Max.X - Min.X, Max.Y - Min.Y, Max.Z - Min.Z);
        public bool IsEmpty => Min.X > Max.X;
        public static BoundingBox3D Empty => new BoundingBox3D(new Point3D(double.MaxValue, double.MaxValue, double.MaxValue), new Point3D(double.MinValue, double.MinValue, double.MinValue));

        /// <summary>The smallest box holding both boxes.</summary>
        public BoundingBox3D Extend(BoundingBox3D b) => b == null || b.IsEmpty ? this : IsEmpty ? b : new BoundingBox3D(
            new Point3D(Math.Min(Min.X, b.Min.X), Math.Min(Min.Y, b.Min.Y), Math.Min(Min.Z, b.Min.Z)),
            new Point3D(Math.Max(Max.X, b.Max.X), Math.Max(Max.Y, b.Max.Y), Math.Max(Max.Z, b.Max.Z)));
    }

    public class BoundingBox2D
    {
        public BoundingBox2D(Point2D min, Point2D max) { Min = min; Max = max; }
        public Point2D Min { get; }
        public Point2D Max { get; }
    }

    /// <summary>Colour with channels from 0 to 1.</summary>
    public class Color
    {
        public Color(double r, double g, double b) { R = r; G = g; B = b; }
        public double R { get; }
        public double G { get; }
        public double B { get; }
        public static Color FromByteRGB(byte r, byte g, byte b) => new Color(r / 255.0, g / 255.0, b / 255.0);
        public static Color White => new Color(1, 1, 1);
        public static Color Black => new Color(0, 0, 0);
        public static Color Red => new Color(1, 0, 0);
        public static Color Green => new Color(0, 1, 0);
        public static Color Blue => new Color(0, 0, 1);
        public override bool Equals(object obj) => obj is Color c && c.R == R && c.G == G && c.B == B;
        public override int GetHashCode() => (R, G, B).GetHashCode();
        public override string ToString() => $"{R},{G},{B}";
    }

    public enum Units
    {
        Meters, Centimeters, Millimeters, Feet, Inches, Yards, Kilometers, Miles, Micrometers, Mils, Microinches
    }

    public static class UnitConversion
    {
        static double Metres(Units u)
        {
            switch (u)
            {
                case Units.Centimeters: return 0.01;
                case Units.Millimeters: return 0.001;
                case Units.Feet: return 0.3048;
                case Units.Inches: return 0.0254;
                case Units.Yards: return 0.9144;
                case Units.Kilometers: return 1000;
                case Units.Miles: return 1609.344;
                case Units.Micrometers: return 1e-6;
                case Units.Mils: return 0.0000254;
                case Units.Microinches: return 0.0000000254;
                default: return 1;
            }
        }

        /// <summary>Factor that turns a length in <paramref name="from"/> into <paramref name="to"/>.</summary>
        public static double ScaleFactor(Units from, Units to) => Metres(from) / Metres(to);
    }
}
