/*
 * Compatibility levels with values rising from None (0) to MandatoryApp (5), so they can be
 * compared numerically.
 */
using System.Windows.Forms;

namespace TallaNex
{

    public enum VersionCompatibility
    {
        None = 0,
        OptionalSchema = 1,
        OptionalSchemaBreaking = 2,
        MandatorySchema = 3,
        MandatorySchemaBreaking = 4,
        MandatoryApp = 5
    }
}
