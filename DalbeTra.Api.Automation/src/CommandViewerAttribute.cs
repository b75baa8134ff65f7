using System;

namespace DalbeTra.Api.Automation
{
    /// <summary>
    /// Attribute that stores a method name as a plain string and exposes it read-only as
    /// GetViewerMethodName.
    /// </summary>
    public class CommandViewerAttribute : Attribute
    {
        public CommandViewerAttribute(string getViewerMethodName)
        {
            GetViewerMethodName = getViewerMethodName;
        }
      
        public string GetViewerMethodName { get; }
    }
}
