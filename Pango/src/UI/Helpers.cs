using System;
using System.Windows.Forms;

namespace Pango
{
    /// <summary>
    /// Fills and blanks the read-only metric boxes of the pane and of the alignment controls.
    /// </summary>
    public static class Helpers
    {
        /// <summary>
        /// Numbers show with thousands separators and three decimals, e.g. 1234.5 as "1,234.500";
        /// other values show as text, and null blanks the box.
        /// </summary>
        public static void SetBox(this TextBox box, object value)
        {
            if (value is double || value is float || value is decimal)
                box.Text = Convert.ToDouble(value).ToString("#,##0.000");
            else if (value is int || value is long)
                box.Text = Convert.ToInt64(value).ToString("#,##0");
            else
                box.Text = value?.ToString() ?? string.Empty;
        }

        public static void ClearBox(this TextBox box) => box.Text = string.Empty;
    }
}
