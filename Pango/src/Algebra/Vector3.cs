/*
 * Plain value type with public X, Y and Z double fields.
 */
namespace Pango.Algebra
{
    public struct Vector3
    {
        public double X;
        public double Y;
        public double Z;
    }
}
