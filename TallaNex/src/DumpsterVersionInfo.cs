/*
 * Holds a stored schema version and minimum app version and compares them with the running app's
 * version constants to decide which updates are needed.
 */
using System;

namespace TallaNex
{
    public class DumpsterVersionInfo
    {
        //Dumpster schema version
        public DumpsterVersionInfo(string schemaVersion, string minAppVersion)
        {
            // Both strings must parse as System.Version, or the constructor throws.
            SchemaVersion = new Version(schemaVersion);
            MinAppVersion = new Version(minAppVersion);
        }

        public Version SchemaVersion { get; }
        public Version MinAppVersion { get; }

        public bool AppUpdateRequired() => MinAppVersion > Program.AppVersion();

        public bool SchemaUpdateRequired() => new Version(Program.MIN_SCHEMA_APP_VERSION) > SchemaVersion;

        public bool IsBreakingUpdate() => new Version(Program.MIN_APP_VERSION) > MinAppVersion;
    }
}
