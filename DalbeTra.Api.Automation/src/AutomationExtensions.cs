using DalbeTra.Api.Gui;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Reflection;

namespace DalbeTra.Api.Automation
{
    public static class AutomationExtensions
    {
        /// <summary>
        /// True when the sequence holds two items or more; false for null.
        /// </summary>
        public static bool HasMultiple<T>(this IEnumerable<T> source) => source != null && source.Skip(1).Any();

        /// <summary>
        /// A path where the file can be saved without overwriting one: the path itself, or with -2, -3… added to the name.
        /// </summary>
        public static string MakeSafeFileName(this string filePath) => FileUtils.MakeSafeFileName(filePath);

        /// <summary>
        /// Sets public properties of the filter from the dynamic arguments of a command (name => value).
        /// </summary>
        public static void SetFieldsFromArgs(this ColorFilter filter, IDictionary<string, string> args) => SetProperties(filter, args);

        /// <summary>
        /// Sets public properties of the transfer from the dynamic arguments of a command (name => value).
        /// </summary>
        public static void SetFieldsFromArgs(this DataTransfer transfer, IDictionary<string, string> args) => SetProperties(transfer, args);

        private static void SetProperties(object target, IDictionary<string, string> args)
        {
            var type = target.GetType();
            foreach (var arg in args)
            {
                var p = type.GetProperty(arg.Key, BindingFlags.Public | BindingFlags.Instance | BindingFlags.IgnoreCase);
                if (p == null || !p.CanWrite)
                    throw new AutomationException($"'{type.Name}' has no settable property '{arg.Key}'. For reference, its settable properties are: "
                        + string.Join(", ", type.GetProperties().Where(x => x.CanWrite).Select(x => x.Name)));
                p.SetValue(target, p.PropertyType.IsEnum ? Enum.Parse(p.PropertyType, arg.Value, true)
                    : Convert.ChangeType(arg.Value, p.PropertyType, CultureInfo.InvariantCulture));
            }
        }

        /// <summary>
        /// Paints the key of the filter (the values shown in the key), vertically when the area is taller than wide.
        /// </summary>
        public static void PaintScaleBestFit(this ColorScaleRenderer renderer, Graphics g, ColorFilter filter, Rectangle area, Font font, Color foreColor)
        {
            var values = filter.GetColorValues().Where(v => v.ShowInKey).ToList();
            renderer.Paint(g, area, values, filter.WithGradient, area.Height >= area.Width, font, foreColor);
        }
    }

    /// <summary>
    /// The styled tree of the project browser (DalbeTra.Api.TreeViewStyled).
    /// </summary>
    public class TreeViewStyled : DalbeTra.Api.TreeViewStyled
    {
    }
}
