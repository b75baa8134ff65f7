/*
 * Derives a version's date from its release label, falling back to its base date, and gives its
 * age in days.
 */
using System;
using System.Globalization;

namespace TallaNex
{
    public static class IVersionableExtensions
    {
        public static DateTime VersionDate(this IVersionable v)
        {
            var releaseLabel = v.GetReleaseLabel();
            if (!string.IsNullOrEmpty(releaseLabel))
            {
                var culture = CultureInfo.InvariantCulture;
                var format = DateTimeStyles.None;
                // Dots and dashes are stripped, so a label laid out as yyyy.MM.dd or yy-MM-dd
                // becomes 8 or 6 digits and parses exactly; any other length or an unparseable
                // value falls through to GetBaseDate.
                var numericVersion = releaseLabel.Replace(".", "").Replace("-", "");
                if (numericVersion.Length == 8)
                    if (DateTime.TryParseExact(numericVersion, "yyyyMMdd", culture, format, out var vdate))
                        return vdate;
                if (numericVersion.Length == 6)
                    if (DateTime.TryParseExact(numericVersion, "yyMMdd", culture, format, out var vdate))
                        return vdate;
            }
            return v.GetBaseDate();
        }
        /// <summary>
        /// Fractional days from the version date to the local current time.
        /// </summary>
        public static double Age(this IVersionable v) => (DateTime.Now - v.VersionDate()).TotalDays;
    }
}
