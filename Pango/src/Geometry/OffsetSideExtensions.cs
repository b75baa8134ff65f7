/*
 * Maps an OffsetSide to a one-letter code, "L" or "R", and gives "?" for any other value.
 */
namespace Pango.Geometry
{
    public static class OffsetSideExtensions
    {
        public static string Char(this OffsetSide side)
        {
            switch (side)
            {
                case OffsetSide.Left: return "L";
                case OffsetSide.Right: return "R";
                default: return "?";
            }
        }
    }
}
