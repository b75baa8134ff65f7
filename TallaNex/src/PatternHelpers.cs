using System;
using System.Linq;
using System.Text.RegularExpressions;

namespace TallaNex
{
    /// <summary>
    /// Reads model attributes (area, discipline, stage...) from a file path with the patterns
    /// described in Repository.PATTERN_TUTORIAL. A pattern is one or more parts joined by '\'. A part
    /// targets a folder level (0 the root, positive the child levels, negative the parent levels of
    /// the root, 'l' the last level, 'l-n' n levels above it) or, with the 'f' prefix, the file name
    /// without its extension; '[c]n' then splits that text by the characters c and takes the nth
    /// member (1 based, 'l' the last one, 'l-n' n members before it).
    /// </summary>
    public static class PatternHelpers
    {
        private static readonly Regex PART = new Regex(@"^(?:(?<file>f)|(?<level>l(?:-\d+)?|-?\d+))(?:\[(?<chars>[^\]]+)\](?<member>l(?:-\d+)?|\d+))?$");

        /// <summary>
        /// Returns the parts found, joined by '\'; an empty string when there is no pattern, when
        /// the file is not under root, or when a part does not fit the path (e.g. a level deeper
        /// than the file's folder).
        /// </summary>
        public static string TryGetPathAttributes(string root, string file, string pattern)
        {
            if (string.IsNullOrEmpty(pattern) || string.IsNullOrEmpty(file)) return "";
            string[] rootLevels = SplitPath(root);
            string[] levels = SplitPath(file);
            if (levels.Length <= rootLevels.Length || !rootLevels.SequenceEqual(levels.Take(rootLevels.Length), StringComparer.InvariantCultureIgnoreCase))
                return "";

            var values = new string[pattern.Split('\\').Length];
            int i = 0;
            foreach (string part in pattern.Split('\\'))
            {
                Match m = PART.Match(part.Trim());
                if (!m.Success) return "";
                string text;
                if (m.Groups["file"].Success)
                    text = System.IO.Path.GetFileNameWithoutExtension(levels.Last());
                else
                {
                    // The root is levels[rootLevels.Length - 1]; the last folder is the one before
                    // the file name.
                    int index = rootLevels.Length - 1 + ToIndex(m.Groups["level"].Value, levels.Length - 1 - rootLevels.Length);
                    if (index < 0 || index > levels.Length - 2) return "";
                    text = levels[index];
                }
                if (m.Groups["chars"].Success)
                {
                    string[] members = text.Split(m.Groups["chars"].Value.ToCharArray());
                    int n = ToIndex(m.Groups["member"].Value, members.Length);
                    if (n < 1 || n > members.Length) return "";
                    text = members[n - 1];
                }
                values[i++] = text;
            }
            return string.Join("\\", values);
        }

        /// <summary>
        /// True when a part of the pattern reads the file name rather than a folder.
        /// </summary>
        public static bool UseFileParts(string pattern)
            => !string.IsNullOrEmpty(pattern) && pattern.Split('\\').Any(p => p.Trim().StartsWith("f"));

        private static int ToIndex(string expression, int last)
            => expression.StartsWith("l") ? last - (expression.Length > 1 ? int.Parse(expression.Substring(2)) : 0) : int.Parse(expression);

        private static string[] SplitPath(string path)
            => (path ?? "").Split(new[] { '\\', '/' }, StringSplitOptions.RemoveEmptyEntries);
    }
}
