// Stand-in for Navisworks' COM API state (Autodesk.Navisworks.Api.ComApi): selections of paths,
// user-defined property tabs and hyperlinks, read from and written to the stand-in model items.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.CompilerServices;
using Autodesk.Navisworks.Api.Interop.ComApi;

namespace Autodesk.Navisworks.Api.ComApi
{
    class OpSelection : InwOpSelection2
    {
        InwColl<InwOaPath3> _Paths = new InwColl<InwOaPath3>();
        public InwColl<InwOaPath3> Paths() => _Paths;
        public void SelectAll() { SelectNone(); foreach (var i in Application.ActiveDocument.Models.RootItems) _Paths.Add(new OaPath(i)); }
        public void SelectNone() => _Paths.Clear();
        public InwOpSelection2 Copy() { var c = new OpSelection(); foreach (var p in _Paths) c._Paths.Add(p); return c; }
        public bool IsNoneSelected() => _Paths.Count == 0;
        public void UniteSelection(InwOpSelection other) { var have = new HashSet<ModelItem>(_Paths.Select(ComApiBridge.ToModelItem)); foreach (var p in other.Paths()) if (have.Add(ComApiBridge.ToModelItem(p))) _Paths.Add(p); }
        public void Invert()
        {
            var rest = ModelItemCollection.Rest(Application.ActiveDocument, _Paths.Select(ComApiBridge.ToModelItem).ToList());
            SelectNone();
            foreach (var i in rest) _Paths.Add(new OaPath(i));
        }
    }

    class OaProperty : InwOaProperty
    {
        public string name { get; set; }
        public string UserName { get; set; }
        public object value { get; set; }
    }

    class OaPropertyVec : InwOaPropertyVec
    {
        readonly InwColl<InwOaProperty> _Properties = new InwColl<InwOaProperty>();
        public InwColl<InwOaProperty> Properties() => _Properties;
    }

    class LPos3f : InwLPos3f
    {
        public double data1 { get; set; }
        public double data2 { get; set; }
        public double data3 { get; set; }
    }

    class Url : InwURL2
    {
        readonly InwColl<InwLPos3f> _Points = new InwColl<InwLPos3f>();
        public string name { get; set; }
        public string URL { get; set; }
        public string category { get; set; } = "LcOaURLCategoryHyperlink";
        public string CategoryUserName { get; set; } = "Hyperlink";
        public InwColl<InwLPos3f> AttachmentPoints() => _Points;
        public void SetCategory(string userName, string name) { CategoryUserName = userName; category = name; }
    }

    class UrlOverride : InwURLOverride
    {
        readonly InwColl<InwURL2> _Urls = new InwColl<InwURL2>();
        public InwColl<InwURL2> URLs() => _Urls;
    }

    class GuiAttribute : InwGUIAttribute2
    {
        readonly InwColl<InwOaProperty> _Properties = new InwColl<InwOaProperty>();
        public GuiAttribute(PropertyCategory c, bool userDefined)
        {
            ClassName = c.Name;
            ClassUserName = c.DisplayName;
            UserDefined = userDefined;
            foreach (var p in c.Properties) _Properties.Add(new OaProperty { name = p.Name, UserName = p.DisplayName, value = OpState.ToValue(p.Value) });
        }
        public string ClassName { get; }
        public string ClassUserName { get; }
        public bool UserDefined { get; }
        public InwColl<InwOaProperty> Properties() => _Properties;
    }

    /// <summary>The property tabs of one item; user-defined tabs are the ones set through it.</summary>
    class GuiPropertyNode : InwGUIPropertyNode2
    {
        static readonly ConditionalWeakTable<ModelItem, List<PropertyCategory>> UserTabs = new ConditionalWeakTable<ModelItem, List<PropertyCategory>>();
        readonly ModelItem _Item;
        readonly List<PropertyCategory> _UserTabs;
        public GuiPropertyNode(ModelItem item) { _Item = item; _UserTabs = UserTabs.GetOrCreateValue(item); }

        public InwColl<InwGUIAttribute2> GUIAttributes()
        {
            var result = new InwColl<InwGUIAttribute2>();
            foreach (var c in _Item.PropertyCategories) result.Add(new GuiAttribute(c, _UserTabs.Contains(c)));
            return result;
        }

        public void SetUserDefined(int index, string name, string internalName, InwOaPropertyVec properties)
        {
            if (index > 0) RemoveUserDefined(index);
            var tab = new PropertyCategory(name, internalName);
            foreach (var p in properties.Properties()) tab.Add(p.UserName, p.name, OpState.ToVariant(p.value));
            _Item.PropertyCategories.Add(tab);
            _UserTabs.Add(tab);
        }

        public void RemoveUserDefined(int index)
        {
            var tab = _UserTabs[index - 1];
            _UserTabs.Remove(tab);
            _Item.PropertyCategories.RemoveCategory(tab);
        }
    }

    class OpState : InwOpState10
    {
        const string Hyperlinks = "Hyperlinks";

        public object ObjectFactory(nwEObjectType type, object iid = null, object parameters = null)
        {
            switch (type)
            {
                case nwEObjectType.eObjectType_nwOpSelection: return new OpSelection();
                case nwEObjectType.eObjectType_nwOaProperty: return new OaProperty();
                case nwEObjectType.eObjectType_nwOaPropertyVec: return new OaPropertyVec();
                case nwEObjectType.eObjectType_nwURL: return new Url();
                case nwEObjectType.eObjectType_nwURLOverride: return new UrlOverride();
                case nwEObjectType.eObjectType_nwLPos3f: return new LPos3f();
                // Only these six types are made in this stub, and the rest throw; the Navisworks
                // COM factory makes many more object types.
                default: throw new ArgumentException("Unknown object type " + type);
            }
        }

        public InwOpSelection2 CurrentSelection
        {
            get => (InwOpSelection2)ComApiBridge.ToInwOpSelection(Application.ActiveDocument.CurrentSelection.SelectedItems);
            set => Application.ActiveDocument.CurrentSelection.CopyFrom(ComApiBridge.ToModelItemCollection(value));
        }

        public object GetGUIPropertyNode(InwOaPath path, bool userDefined) => new GuiPropertyNode(ComApiBridge.ToModelItem(path));

        /// <summary>An item's links are its "Hyperlinks" properties: display name, then URL.</summary>
        public InwURLOverride GetOverrideURL(InwOaPath path, bool inherited)
        {
            var result = new UrlOverride();
            var item = ComApiBridge.ToModelItem(path);
            var links = item.PropertyCategories.FindCategoryByDisplayName(Hyperlinks);
            if (links != null) foreach (var p in links.Properties) result.URLs().Add(new Url { name = p.DisplayName, URL = p.Value.ToDisplayString() });
            return result;
        }

        public void SetOverrideURL(InwOpSelection selection, InwURLOverride links)
        {
            foreach (var item in ComApiBridge.ToModelItemCollection(selection))
            {
                var old = item.PropertyCategories.FindCategoryByDisplayName(Hyperlinks);
                if (old != null) item.PropertyCategories.RemoveCategory(old);
                var tab = item.PropertyCategories.AddCategory(Hyperlinks, "LcOaURLOverrideAttribute");
                foreach (var url in links.URLs()) tab.Add(url.name, null, VariantData.FromDisplayString(url.URL));
            }
        }

        internal static object ToValue(VariantData v)
        {
            switch (v.DataType)
            {
                case VariantDataType.Int32: return v.ToInt32();
                case VariantDataType.Boolean: return v.ToBoolean();
                case VariantDataType.DateTime: return v.ToDateTime();
                case VariantDataType.Double:
                case VariantDataType.DoubleLength:
                case VariantDataType.DoubleArea:
                case VariantDataType.DoubleVolume:
                case VariantDataType.DoubleAngle: return v.ToDouble();
                default: return v.ToDisplayString();
            }
        }

        internal static VariantData ToVariant(object value)
        {
            switch (value)
            {
                case int i: return VariantData.FromInt32(i);
                case bool b: return VariantData.FromBoolean(b);
                case DateTime d: return VariantData.FromDateTime(d);
                case double d: return VariantData.FromDouble(d);
                case float f: return VariantData.FromDouble(f);
                default: return VariantData.FromDisplayString(Convert.ToString(value));
            }
        }
    }
}
