/*
 * Holds a name, an optional numeric value and an optional unit for text drawn beside rendered
 * items, and formats a set of them as aligned lines. Combine measures the widest name and the
 * widest formatted value across the set, then pads every label to those widths so names and values
 * line up in columns. Longest and MaxLength use the same widths to pick the widest line.
 */
using System.Collections.Generic;
using System.Linq;

namespace Pango.UI
{
    public class RenderLabel
    {
        public int HorizontalOffset { get; set; } = 10;

        public RenderLabel(string name)
        {
            this.Name = name;
        }

        public RenderLabel(string name, double? value = null, string unit = null, bool drawLeft = false, int hOffset = 10)
        {
            this.Name = name;
            this.Value = value;
            this.Unit = unit;
            this.DrawLeft = drawLeft;
            this.HorizontalOffset = hOffset;
        }
        public string Name { get; }
        public double? Value { get; }
        public string Unit { get; }
        /// <summary>
        /// Each part is right-aligned by PadLeft, and missing parts add nothing. Example: name
        /// "Len", value 3.5, unit "m", widths 5 and 6 and format "0.00" give "  Len  3.50 m".
        /// </summary>
        public string Label(int nameWidth, int valueWidth, string format = null) => (Name == null ? "" : Name.PadLeft(nameWidth)) + (Value == null ? "" : Value.Value.ToString(format).PadLeft(valueWidth)) + (Unit == null ? "" : " " + Unit);
        /// <summary>
        /// Zero widths mean no padding, and the format groups thousands with two decimals, so
        /// 1234.5 shows as 1,234.50 under a culture using those separators.
        /// </summary>
        public override string ToString() => Label(0, 0, "#,##0.00");
        public bool DrawLeft { get; set; }
    }

    public class RenderLabelList : List<RenderLabel>
    {
        public RenderLabelList()
        {
        }
        public RenderLabelList(string name, double? value = null, string unit = null, bool drawLeft = false, int hOffset = 10) => this.Add(new RenderLabel(name, value, unit, drawLeft, hOffset));
    }

    public static class RenderLabelExtension
    {
        /// <summary>
        /// Max throws InvalidOperationException on an empty sequence, so Combine, Longest and
        /// MaxLength need at least one label.
        /// </summary>
        public static int NamesLength(this IEnumerable<RenderLabel> labels) => labels.Max(l => l.Name == null ? 0 : l.Name.Length);
        /// <summary>
        /// The format must be the one later passed to Label, or the measured width differs from the
        /// printed one.
        /// </summary>
        public static int ValuesLength(this IEnumerable<RenderLabel> labels, string format = null) => labels.Max(l => l.Value == null ? 0 : l.Value.Value.ToString(format).Length);

        /// <summary>
        /// Combining labels into a single string. Will align names to the right and values to the left by adding spacing.
        /// </summary>
        /// <param name="labels"></param>
        /// <param name="format"></param>
        /// <returns></returns>
        public static string Combine(this IEnumerable<RenderLabel> labels, string format = null)
        {
            int nw = labels.NamesLength();
            int vw = labels.ValuesLength(format);

            return string.Join("\n", labels.Select(l => l.Label(nw, vw, format)));
        }
        public static int MaxLength(this IEnumerable<RenderLabel> labels, string format = null)=> labels.Longest(format).Length;
        /// <summary>
        /// Ties keep the earliest label, because only a strictly longer line replaces the current
        /// pick. A line exactly nw + vw long, meaning a full-width name and value with no unit, is
        /// returned at once and the remaining labels are not checked.
        /// </summary>
        public static string Longest(this IEnumerable<RenderLabel> labels, string format = null)
        {
            int nw = labels.NamesLength();
            int vw = labels.ValuesLength(format);
            int l = nw + vw;

            string str = "";
            int strLen = 0;
            foreach (RenderLabel label in labels)
            {
                string curString = label.Label(nw, vw, format);
                int curLen = curString.Length;
                if(curLen > strLen)
                {
                    if(curLen == l)
                        return curString;
                    strLen = curLen;
                    str = curString;
                }
            }
            return str;
        }
    }
}
