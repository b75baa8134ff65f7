/*
 * Reads Revit parameters into plain values, maps colours to Revit colour and transparency, finds a
 * solid fill pattern, lists instance ids and tabulates an element's parameters. Parameter turns a
 * PropertyWrapper into a Parameter, Value turns that into a value, and ParameterValue chains the
 * two. The solid fill pattern id sits in static fields shared by all callers and is reused until a
 * different document is passed.
 */
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows;
using System.Windows.Media;
using System.Windows.Media.Media3D;
using System.Xml.Linq;


namespace PrireZo
{
    static class RevitExtensions
    {
        static Dictionary<string, string> _groups = new Dictionary<string, string>();

        public static string CategoryName(this Parameter p) => p.Definition.CategoryName();

        public static string CategoryName(this Definition d)
        {
            return LabelUtils.GetLabelFor(d.ParameterGroup);
        }

        /// <summary>
        /// Full names take the form group label, dot, definition name, for example "Identity
        /// Data.Comments"; the name fallback in Parameter matches on this string.
        /// </summary>
        public static string FullName(this Definition d) => d.CategoryName() + "." + d.Name;

        public static string FullName(this Parameter p) => p.Definition.FullName();


        public static object Value(this Parameter p,
            bool displayUnit = false, 
            ParameterValueFormat constantsFormat = ParameterValueFormat.Value,
            ParameterValueFormat elementsFormat = ParameterValueFormat.Value)
        {
            // Integer and ElementId storage return text, "text:number" or the bare number
            // depending on the format. Doubles always come back as the raw AsDouble value, and
            // string or any other storage falls through to AsString.
            switch (p.StorageType)
            {
                case StorageType.Integer:
                    switch (constantsFormat)
                    {
                        case ParameterValueFormat.Name:
                            return p.AsValueString();
                        case ParameterValueFormat.NameAndValue:
                            return $"{p.AsValueString()}:{p.AsInteger()}";
                        default:
                            return p.AsInteger();
                    }
                case StorageType.Double:
                    return p.AsDouble();
                case StorageType.ElementId:
                    switch (elementsFormat)
                    {
                        case ParameterValueFormat.Name:
                            return p.AsValueString();
                        case ParameterValueFormat.NameAndValue:
                            // For an element displayed as "Level 1" with id 311 this yields "Level
                            // 1:311".
                            return $"{p.AsValueString()}:{p.AsElementId().IdValue()}";
                        default:
                            return p.AsElementId().IdValue();
                    }
            }

            return p.AsString();
        }

        public static Parameter Parameter(this Element e, DalbeTra.Api.PropertyWrapper prop, bool nameFallback = false)
        {
            Parameter p;
            // A non-empty Guid selects the shared-parameter lookup; otherwise Id is cast to a
            // BuiltInParameter.
            if (prop.IsSharedParameter())
                p = e.get_Parameter(prop.Guid);
            else
                p = e.get_Parameter((BuiltInParameter)prop.Id);

            if (p != null)
                return p;
            if (!nameFallback)
                return null;

            // The fallback scan compares full names case-insensitively and returns the first
            // match, skipping parameters without a definition.
            foreach (Autodesk.Revit.DB.Parameter rp in e.Parameters)
            {
                if (rp.Definition == null)
                    continue;
                if (string.Equals( rp.FullName(), prop.FullName, StringComparison.InvariantCultureIgnoreCase))
                {
                    return rp;
                }
            }

            return null;
        }

        public static object ParameterValue(this Element e, DalbeTra.Api.PropertyWrapper prop,
            bool nameFallback = false,
            bool displayUnit = false,
            ParameterValueFormat constantsFormat = ParameterValueFormat.Value,
            ParameterValueFormat elementsFormat = ParameterValueFormat.Value)
        {
            Parameter p = e.Parameter(prop, nameFallback);
            if (p == null)
                return null;

            return p.Value(displayUnit, constantsFormat, elementsFormat);
        }

        /// <summary>
        /// Alpha is dropped here; ToRevitTransparency carries it separately.
        /// </summary>
        public static Autodesk.Revit.DB.Color ToRevitColor(this System.Drawing.Color Color)
        {
            return new Autodesk.Revit.DB.Color(Color.R, Color.G, Color.B);
        }

        public static int ToRevitTransparency(this System.Drawing.Color Color)
        {
            // Maps opacity to a 0-100 transparency, truncated: A=255 gives 0, A=0 gives 100, A=128
            // gives 49.
            return (int)((1 - Color.A / 255.0) * 100);
        }

        static ElementId _SolidFillPatternid;
        static Document _SolidFillPatternCachedDoc;
        public static ElementId SolidFillPatternId(this UIDocument UIDoc)
        {

            // The cache is rebuilt when it is empty or when a different document is passed; LINQ
            // First throws if the document has no solid fill pattern.
            if (_SolidFillPatternid == null || !Object.Equals(_SolidFillPatternCachedDoc, UIDoc.Document))
            {
                var patterns = new FilteredElementCollector(UIDoc.Document)
                    .OfClass(typeof(FillPatternElement))
                    .Where(p => ((FillPatternElement)p).GetFillPattern().IsSolidFill);

                _SolidFillPatternid = patterns.First().Id;
                _SolidFillPatternCachedDoc = UIDoc.Document;
            }
            return _SolidFillPatternid;
        }

        public static ICollection<ElementId> GetAllElementIds(this UIDocument uidoc)
        {
            // Collects only element instances, leaving out element types.
            return new FilteredElementCollector(uidoc.Document)
                .WhereElementIsNotElementType().ToElementIds();
        }

        public static DataTable ParametersInfo(this Element e, string filter = null)
        {

            DataTable table = new DataTable();
            table.Columns.Add("Group", typeof(string));
            table.Columns.Add("Name", typeof(string));
            table.Columns.Add("Type", typeof(string));
            table.Columns.Add("Unit", typeof(string));
            table.Columns.Add("Value", typeof(object));
            table.Columns.Add("DisplayValue", typeof(string));
            table.Columns.Add("Shared", typeof(string));
            table.Columns.Add("ReadOnly", typeof(string));
            table.Columns.Add("UserMod", typeof(string));




            foreach (Parameter p in e.Parameters)
            {
                if (p.Definition == null)
                    continue;
                // The filter is a case-sensitive substring match on the full name; a null or empty
                // filter keeps every parameter with a definition.
                if (!string.IsNullOrEmpty(filter) && !(p.FullName() ?? "").Contains(filter))
                {
                    continue;
                }
                var r = table.Rows.Add();
                r["Group"] = p.CategoryName();
                r["Name"] = p.Definition.Name;
                r["Type"] = p.StorageType;
                r["Value"] = p.Value();
                r["DisplayValue"] = p.AsValueString();
                // Each flag holds "X" when set and null otherwise.
                r["Shared"] = p.IsShared ? "X" : null;
                r["ReadOnly"] = p.IsReadOnly ? "X" : null;
                r["UserMod"] = p.UserModifiable ? "X" : null;
            }
            // Only the default view is sorted; rows in the table itself keep the element's
            // parameter order.
            table.DefaultView.Sort = "[Group], [Name]";
            return table;
        }
    }
}
