/*
 * Exposes the executing assembly's version, read from its assembly name on first access and cached
 * in a static field.
 */
using System;
using System.Reflection;

namespace Pango
{
    public static class Application
    {
        private static Version _Version;
        public static Version Version
        {
            get
            {
                if (_Version == null) _Version = Assembly.GetExecutingAssembly().GetName().Version;
                return _Version;
            }
        }
    }
}
