using System;
using Pango.Algebra;

namespace Pango.Geometry
{
    public class MeshChangedEventArgs : EventArgs
    {
        public readonly Mesh Mesh;

        public MeshChangedEventArgs(Mesh mesh)
        {
            Mesh = mesh;
        }
    }

    /// <summary>
    /// Definition of a custom property for a mesh object
    /// </summary>
    public class MeshPropertyDefinition
    {
        /// <summary>
        /// The initializer is always overwritten by the constructor, which defaults to None as
        /// well.
        /// </summary>
        public PropertyCalculationInputs Requirements { get; } = PropertyCalculationInputs.None;

        public MeshPropertyDefinition(string name, Type type, string baseUnit = null,
            PropertyCalculationInputs requirements = PropertyCalculationInputs.None)
        {
            Name = name;
            Type = type;
            BaseUnit = baseUnit;
            Requirements = requirements;
        }

        public string Name { get; }

        public Type Type { get; }

        public string BaseUnit { get; }
    }

    public class Vertex
    {
        /// <summary>
        /// Constructor to use, pre-using the Point class.
        /// </summary>
        /// <param name="x">X coordinate of vertex</param>
        /// <param name="y">Y coordinate of vertex</param>
        /// <param name="z">Z coordinate of vertex</param>
        /// <param name="nx">X normal vector component</param>
        /// <param name="ny">Y normal vector component</param>
        /// <param name="nz">Z normal vector component</param>
        public Vertex(double x, double y, double z, double nx, double ny, double nz)
        {
            Position = new Point(x, y, z);
            Normal = new Point(nx, ny, nz);
        }

        /// <summary>
        /// Normal is optional here; when it is null the vertex gets a zero vector, never a null
        /// Normal, so callers need no null check.
        /// </summary>
        public Vertex(double[] coords, double[] normal = null)
        {
            Position = new Point(coords);

            if (normal != null)
                Normal = new Point(normal);
            else
                Normal = new Point(0, 0, 0);
        }

        /// <summary>
        /// The given Point instances are stored as they are, so the new vertex shares them with the
        /// caller.
        /// </summary>
        public Vertex(Point position, Point normal = null)
        {
            Position = position;

            if (normal != null)
                Normal = normal;
            else
                Normal = new Point(0, 0, 0);
        }

        public Vertex(double x, double y, double z, Point normal = null)
        {
            Position = new Point(x, y, z);
            // Same zero-vector fallback as the other constructors: Normal is never null after any
            // constructor.
            Normal = normal ?? new Point(0, 0, 0);
        }

        public readonly Point Position;
        public readonly Point Normal;

        // Transformation methods

        /// <summary>
        /// Translate a vertex in 3d space, and return a clone of it
        /// </summary>
        /// <param name="translation"></param>
        /// <returns>Translated clone Vertex</returns>
        public Vertex Translate(Point translation)
        {
            // Only the position moves; the new vertex reuses this vertex's Normal instance, since
            // a translation leaves directions unchanged.
            return new Vertex(Position + translation, Normal);
        }

        /// <summary>
        /// Translate a vertex in the xy plane and set its z value, and return a clone of it
        /// </summary>
        /// <param name="translation"></param>
        /// <param name="z"></param>
        /// <returns>Translated clone Vertex</returns>
        public Vertex TranslateInZPlane(Point translation, double z = 0)
        {
            // X and Y are shifted while Z is replaced outright, so translation.Z is ignored; e.g.
            // position (1,2,5), translation (3,4,9), z 0 gives (4,6,0).
            return new Vertex(Position.X + translation.X, Position.Y + translation.Y, z, Normal);
        }

        /// <summary>
        /// Project a 3d point on a plane, as a 2d vertex (Or simple set a new z value)
        /// </summary>
        /// <param name="z"></param>
        /// <remarks>if z is omitted, zero is taken as the resulting z value</remarks>
        public Vertex ProjectZ(double z = 0)
        {
            // Here the normal's components are copied into a new Point instead of sharing the
            // Normal instance, and the normal keeps its Z even though the position is flattened.
            return new Vertex(Position.X, Position.Y, z, Normal.X, Normal.Y, Normal.Z);
        }
    }
}
