using System;

namespace PrireZo
{
    static class Extensions
    {
        /// <summary>
        /// A duration as the index statistics show it: "850 ms" under a second, "12.4 s" under a minute, else "1:05:09".
        /// </summary>
        public static string ToShortString(this TimeSpan t)
        {
            if (t.TotalSeconds < 1) return t.TotalMilliseconds.ToString("0") + " ms";
            if (t.TotalMinutes < 1) return t.TotalSeconds.ToString("0.0") + " s";
            return ((int)t.TotalHours).ToString() + t.ToString(@"\:mm\:ss");
        }
    }
}
