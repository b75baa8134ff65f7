/*
 * Extension helpers for COM-style arrays, WKT strings, key flags, rounding and picking in a
 * Navisworks view. The Base1 helpers and PrettyPrint read arrays indexed from 1, while
 * ConcatenateBase0 reads from 0, and both concatenation helpers join values with '|'. MultiWKT
 * merges several WKT strings into one multi-geometry or a geometry collection.
 */
using Autodesk.Navisworks.Api;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using View = Autodesk.Navisworks.Api.View;

namespace Pango.Utils
{
    public static class Extensions
    {
        /// <summary>
        /// Reads elements 1 to Length; e.g. {1.5, 2, 0.333333} gives "1.5|2|0.33333", with at most
        /// five decimals.
        /// </summary>
        public static string ConcatenateBase1(this Array a)
        {
            var value = string.Format("{0:0.#####}", a.GetValue(1));
            for (int i = 2; i <= a.Length; i++) value += string.Format("|{0:0.#####}", a.GetValue(i));
            return value;
        }

        /// <summary>
        /// Copies a 1-based array into a 0-based T[] of the same length; each element is cast, so a
        /// wrong T throws InvalidCastException.
        /// </summary>
        public static T[] ToTypedArray<T>(this Array a)
        {
            var value = new T[a.Length];
            for (int i = 1; i <= a.Length; i++)
            {
                value[i - 1] = (T)a.GetValue(i);
            }
            return value;
        }

        /// <summary>
        /// For size 4, row 1 reads elements 1, 5, 9 and 13, so a 1-based column-major matrix prints
        /// row by row. Each row ends with CRLF, and size 0 returns null.
        /// </summary>
        public static string PrettyPrint(this Array a, int size)
        {
            string value = null;
            for (int row = 1; row <= size; row++)
            {
                for (int i = 0; i < size * size; i += 4)
                {
                    value += Pad(string.Format("{0:#,##0.0000000}", a.GetValue(row + i)), 15, 6);
                }
                value += "\r\n";
            }
            return value;
        }

        /// <summary>
        /// Left-pads so the decimal point, or the end of the text if it has none, lands at column
        /// leftPad; e.g. "12.5" with leftPad 15 gets 13 spaces. It throws when the integer part is
        /// longer than leftPad.
        /// </summary>
        private static string Pad(object value, int leftPad, int rightPad)
        {
            var s = value.ToString();
            var decPlace = s.IndexOf('.');
            if (decPlace == -1) decPlace = s.Length;
            return new string(' ', leftPad - decPlace) + s;
        }

        /// <summary>
        /// Same as ConcatenateBase1, but for 0-based arrays and with at most three decimals.
        /// </summary>
        public static string ConcatenateBase0(this Array a)
        {
            var value = string.Format("{0:0.###}", a.GetValue(0));
            for (int i = 1; i < a.Length; i++) value += string.Format("|{0:0.###}", a.GetValue(i));
            return value;
        }

        public static bool Has(this Keys keys, Keys key) => (keys & key) == key;

        /// <summary>
        /// Rounds to the nearest multiple of factor: 7.3 with factor 0.5 gives 7.5.
        /// </summary>
        public static double RoundLength(this double length, double factor) => Math.Round(length / factor) * factor;

        /// <summary>
        /// Treats null and empty alike; Count() may enumerate the whole sequence.
        /// </summary>
        public static bool IsNullOrEmpty<T>(this IEnumerable<T> enumerable) => enumerable == null || enumerable.Count() == 0;

        public static PickItemResult PickItemFromPointEx(this View view, int x, int y, int pickingWidth, bool asRendered)
        {
            return view.PickItemFromPoint(x, y, 10, asRendered);
        }

        public static string MultiWKT(this IEnumerable<string> wkts)
        {
            // Null or empty input gives an empty string; duplicates are dropped, and a single
            // distinct item is returned unchanged.
            if (wkts.IsNullOrEmpty()) return string.Empty;
            wkts = wkts.Distinct();
            if (wkts.Count() == 1) return wkts.First();

            // When every item is the same simple type, the keyword is stripped and the bodies are
            // wrapped, e.g. "POINT (1 2)" and "POINT (3 4)" become "MULTIPOINT ((1 2),(3 4))";
            // mixed types fall back to GEOMETRYCOLLECTION.
            if (wkts.All(c => c.StartsWith("POINT ("))) return "MULTIPOINT (" + string.Join(",", wkts.Select(c => c.Replace("POINT ", ""))) + ")";
            if (wkts.All(c => c.StartsWith("POLYGON ("))) return "MULTIPOLYGON (" + string.Join(",", wkts.Select(c => c.Replace("POLYGON ", ""))) + ")";
            if (wkts.All(c => c.StartsWith("LINESTRING ("))) return "MULTILINESTRING (" + string.Join(",", wkts.Select(c => c.Replace("LINESTRING ", ""))) + ")";
            return "GEOMETRYCOLLECTION (" + string.Join(",", wkts) + ")";
        }
    }
}
