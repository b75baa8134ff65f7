/*
 * Power-of-two inclusion states, with composite members holding the sums of several of them.
 */
namespace TallaNex
{
    public enum InclusionStatuses
    {
        NotAssessed = 0,
        Valid = 1,
        NotIncluded = 2,
        Exluded = 4,
        IgnoredValue = 8,
        /// <summary>
        /// Valid (1) plus IgnoredValue (8).
        /// </summary>
        ValidWithIgnoredValue = 9,

        NotInherited = 16,
        /// <summary>
        /// IgnoredValue (8) plus NotInherited (16).
        /// </summary>
        IgnoredOrNotInherited = 24
    }
}
