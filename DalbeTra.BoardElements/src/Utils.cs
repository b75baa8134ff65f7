/*
 * Writes a per-user FEATURE_BROWSER_EMULATION registry value named after an executable, which
 * chooses the rendering mode of the WebBrowser control for that program. MatchExplorerVersion maps
 * the installed control's major version to an ExplorerVersion code and passes it to
 * SetExplorerVersion, which writes only when the stored value differs.
 */
using System;
using System.Diagnostics;
using System.Windows.Forms;
using Microsoft.Win32;

namespace DalbeTra.BoardElements
{
    class Utils
    {
        private static string REG_IE_KEY_ROOT = "SOFTWARE";
        private static string REG_IE_KEY_LOCATION = "\\Microsoft\\Internet Explorer\\Main\\FeatureControl\\FEATURE_BROWSER_EMULATION";

        public static void SetExplorerVersion(ExplorerVersion version, string appName = null)
        {
            var REG_PATH = Utils.REG_IE_KEY_ROOT + Utils.REG_IE_KEY_LOCATION;

            // Defaults to the running process's module name, so the setting targets this program.
            if (appName == null)
                appName = Process.GetCurrentProcess().MainModule.ModuleName;

            using (var IERegistryKey = Registry.CurrentUser.CreateSubKey(REG_PATH, RegistryKeyPermissionCheck.ReadWriteSubTree))
            {
                var IEVersion = ExplorerVersion.Other;
                // A missing value yields null, the parse fails and the write follows; a stored
                // 11001 parses back to Eleven.
                Enum.TryParse<ExplorerVersion>(IERegistryKey.GetValue(appName)?.ToString(), out IEVersion);
                if (!IEVersion.Equals(version))
                    IERegistryKey.SetValue(appName, version, RegistryValueKind.DWord);
            }
        }

        public static void MatchExplorerVersion()
        {
            ExplorerVersion version = ExplorerVersion.Other;

            using (var wb = new WebBrowser())
            {
                var ver = wb.Version.Major;

                // Majors below 8 keep Other, written as 7000.
                if (ver >= 11)
                    version = ExplorerVersion.Eleven;
                else if (ver.Equals(10))
                    version = ExplorerVersion.Ten;
                else if (ver.Equals(9))
                    version = ExplorerVersion.Nine;
                else if (ver.Equals(8))
                    version = ExplorerVersion.Height;
            }

            SetExplorerVersion(version);
        }

        /// <summary>
        /// Each member's number is the DWORD code stored in the registry.
        /// </summary>
        public enum ExplorerVersion
        {
            Eleven = 11001,
            Ten = 10001,
            Nine = 9999,
            Height = 8888,
            Other = 7000
        }
    }
}
