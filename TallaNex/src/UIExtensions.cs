/*
 * WinForms helpers. One moves a PropertyGrid's label/value splitter through reflection on
 * non-public members. The other copies selected parts of one cell style onto another.
 */
using System.Reflection;
using System.Windows.Forms;

namespace TallaNex
{
    internal static class UIExtensions
    {
        public static void SetLabelColumnWidth(this PropertyGrid grid, int width)
        {
            // If the grid is null, or the "gridView" field or "MoveSplitterTo" method is not
            // found, the null-conditional chain makes the call do nothing silently.
            FieldInfo gridViewField = grid?.GetType().GetField("gridView", BindingFlags.Instance | BindingFlags.NonPublic);
            Control gridView = gridViewField?.GetValue(grid) as Control;
            MethodInfo moveSplitter = gridView?.GetType().GetMethod("MoveSplitterTo", BindingFlags.Instance | BindingFlags.NonPublic);
            moveSplitter?.Invoke(gridView, new object[] { width });
        }

        /// <summary>
        /// Fore colours are always copied. Font, format, padding and alignment are copied only when
        /// set in style. Back colours are skipped when keepBackColor is true.
        /// </summary>
        public static void Override(this DataGridViewCellStyle baseStyle, DataGridViewCellStyle style, bool keepBackColor)
        {
            if (style.Font != null) baseStyle.Font = style.Font;
            if (!keepBackColor) baseStyle.BackColor = style.BackColor;
            if (!keepBackColor) baseStyle.SelectionBackColor = style.SelectionBackColor;
            baseStyle.ForeColor = style.ForeColor;
            baseStyle.SelectionForeColor = style.SelectionForeColor;
            if (!string.IsNullOrEmpty(style.Format)) baseStyle.Format = style.Format;
            if (style.Padding != Padding.Empty) baseStyle.Padding = style.Padding;
            if (style.Alignment != DataGridViewContentAlignment.NotSet) baseStyle.Alignment = style.Alignment;
        }
    }
}
