/*
 * Describes an embedded SQL migration script whose resource name encodes its module, version and
 * step, and adds extension methods that classify a VersionCompatibility value. GetScript loads the
 * resource on first use and wraps it with marker comments and a trailing GO, so several scripts
 * can be joined and then split on GO.
 */
using System;
using System.IO;
using System.Linq;
using System.Reflection;

namespace TallaNex
{
    public class Migration
    {
        public Migration(string resource)
        {
            Resource = resource;
            // Segment 2 is the module, the second-to-last segment is the step, and segments from
            // index 3 up to just before the last two form the version. A.B.Core.1.2.0.Init.sql
            // gives Core, 1.2.0 and Init, and underscores are removed, so _1 becomes 1. Version
            // needs two or more parts, so the name needs seven or more segments.
            var split = resource.Split('.');
            Module = split[2];
            Step = split[split.Count() - 2];
            var cleaned = string.Join(".", split.Skip(3).Take(split.Count() - 5).Select(s => s.Replace("_", "")));
            Version = new Version(cleaned);
        }
        private string _Script = null;

        public string Resource { get; }
        public string Step { get; }
        public Version Version { get; }
        public string Module { get; }

        public string GetScript()
        {
            if (string.IsNullOrEmpty(_Script))
            {
                // A resource name not present in the assembly yields a null stream, which
                // StreamReader rejects by throwing.
                using (var stream = Assembly.GetExecutingAssembly().GetManifestResourceStream(Resource))
                using (var reader = new StreamReader(stream))
                {
                    _Script = reader.ReadToEnd();
                }
                //Prefix and suffix with start and end markers, and separator, to split execution on GO
                var lines = _Script.Split('\n').Count();
                // The line count comes from splitting on newlines, so n newlines report n + 1
                // lines; the wrapped text is cached, so the resource is read only once.
                _Script = $"\r\n/*START OF: {Resource}" + $"\r\n{lines} lines*/\r\n" + _Script + $"\r\nGO\r\n/*END OF: {Resource}*/";
            }
            return _Script;
        }
        public override string ToString()
        {
            return $"{Module} @{Version}: {Step}";
        }
    }

    public static class VersionCompatibilityExtensions
    {
        /// <summary>
        /// True only for the two schema-breaking values.
        /// </summary>
        public static bool IsBreakingUpdate(this VersionCompatibility vc)
        {
            return vc == VersionCompatibility.OptionalSchemaBreaking || vc == VersionCompatibility.MandatorySchemaBreaking;
        }
        public static bool IsCompatible(this VersionCompatibility vc)
        {
            // Mandatory updates block use. None and optional updates leave the versions
            // compatible.
            switch (vc)
            { 
                case VersionCompatibility.MandatorySchema:
                case VersionCompatibility.MandatorySchemaBreaking:
                case VersionCompatibility.MandatoryApp: return false;
            } 
            return true;
        }
        public static bool HasSchemaUpdate(this VersionCompatibility vc)
        {
            // Every value except None and MandatoryApp carries a schema change.
            return vc != VersionCompatibility.None && vc != VersionCompatibility.MandatoryApp;
        }

    }
}
