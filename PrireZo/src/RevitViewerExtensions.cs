/*
 * Converts between PropertyWrapper and Revit parameter ids. Wrappers with a non-zero Id map
 * straight to an ElementId. Wrappers with Id 0 are resolved by full name against the document's
 * ParameterElements. Hits are cached in a static dictionary keyed only by name, so an entry found
 * in one document is returned for any other until FlushParametersLookup clears it.
 */
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows;
using System.Windows.Media.Media3D;


namespace PrireZo
{
    public static class RevitViewerExtensions
    {
        [Obsolete("Use ParameterId(Document, PropertyWrapper)")]
        public static ElementId ParameterId(this DalbeTra.Api.PropertyWrapper pw)
        {
            return new ElementId((int)pw.Id);
        }

        static Dictionary<string, ElementId> _ParametersLookup = new Dictionary<string, ElementId>();

        public static void FlushParametersLookup() => _ParametersLookup.Clear();

        public static ElementId ParameterId(this Document doc, DalbeTra.Api.PropertyWrapper pw)
        {
            if (pw.Id == 0)
            {
                string fName = pw.FullName;
                ElementId id = null;
                if (_ParametersLookup.TryGetValue(fName, out id))
                    return id;
                else
                {
                    ParameterElement e = new FilteredElementCollector(doc).OfClass(typeof(ParameterElement)).Cast<ParameterElement>().FirstOrDefault(
                        x =>
                        {
                            var d = x.GetDefinition();
                            return d != null && d.FullName().Equals(fName, StringComparison.OrdinalIgnoreCase);
                        });
                    // Misses are not cached, so an unresolved name rescans the document on every
                    // call and ends in null.
                    if (e != null)
                    {
                        id = e.Id;
                        _ParametersLookup.Add(fName, id);
                        return id;
                    }
                }
            }
            else
            {
                return new ElementId((int)pw.Id);
            }
            return null;
        }

        public static DalbeTra.Api.PropertyWrapper ToPropertyWrapper(this Parameter p)
        {
            // Shared parameters are described by GUID with Id 0; all others carry their element
            // id.
            if (p.IsShared)
                return new DalbeTra.Api.PropertyWrapper(p.CategoryName(), p.Definition.Name, p.StorageType.ToString(), 0, p.GUID);

            return new DalbeTra.Api.PropertyWrapper(p.CategoryName(), p.Definition.Name, p.StorageType.ToString(), p.Id.IdValue());
        }

        public static long IdValue(this ElementId id)
        {
            return id.IntegerValue;
        }

        public static bool IsSharedParameter(this DalbeTra.Api.PropertyWrapper pw)
        {
            return pw.Guid != Guid.Empty;
        }
        /// <summary>
        /// An orphan has neither an id nor a GUID, so it can be resolved only by name, as
        /// ParameterId(Document, PropertyWrapper) and the name fallback in Parameter do.
        /// </summary>
        public static bool IsOrphanProperty(this DalbeTra.Api.PropertyWrapper pw)
        {
            return pw.Id == 0 && !pw.IsSharedParameter();
        }

    }
}
