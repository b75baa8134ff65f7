// Stand-in for Navisworks' COM API interop, continued: the state object with its selections,
// user-defined property tabs and hyperlinks, as plain .NET interfaces.
using System.Collections.Generic;
using System.Collections.ObjectModel;

namespace Autodesk.Navisworks.Api.Interop.ComApi
{
    public enum nwEObjectType
    {
        eObjectType_nwOpSelection, eObjectType_nwOaProperty, eObjectType_nwOaPropertyVec,
        eObjectType_nwURL, eObjectType_nwURLOverride, eObjectType_nwLPos3f
    }

    /// <summary>A COM collection: counted, enumerable, added to.</summary>
    public class InwColl<T> : Collection<T> { }

    public interface InwOaPath3 : InwOaPath { }

    public interface InwOpSelection
    {
        InwColl<InwOaPath3> Paths();
    }

    public interface InwOpSelection2 : InwOpSelection
    {
        void SelectAll();
        void SelectNone();
        InwOpSelection2 Copy();
        bool IsNoneSelected();
        /// <summary>Adds the other selection's paths.</summary>
        void UniteSelection(InwOpSelection other);
        /// <summary>Selects the rest of the document (see ModelItemCollection.Invert).</summary>
        void Invert();
    }

    public interface InwOaProperty
    {
        string name { get; set; }
        string UserName { get; set; }
        object value { get; set; }
    }

    public interface InwOaPropertyVec
    {
        InwColl<InwOaProperty> Properties();
    }

    public interface InwGUIAttribute2
    {
        string ClassName { get; }
        string ClassUserName { get; }
        bool UserDefined { get; }
        InwColl<InwOaProperty> Properties();
    }

    public interface InwGUIPropertyNode2
    {
        InwColl<InwGUIAttribute2> GUIAttributes();
        /// <summary>Index 0 adds a user-defined tab; n overwrites the n-th user-defined tab.</summary>
        void SetUserDefined(int index, string name, string internalName, InwOaPropertyVec properties);
        void RemoveUserDefined(int index);
    }

    public interface InwLPos3f
    {
        double data1 { get; set; }
        double data2 { get; set; }
        double data3 { get; set; }
    }

    public interface InwURL2
    {
        string name { get; set; }
        string URL { get; set; }
        string category { get; set; }
        string CategoryUserName { get; set; }
        InwColl<InwLPos3f> AttachmentPoints();
        void SetCategory(string userName, string name);
    }

    public interface InwURLOverride
    {
        InwColl<InwURL2> URLs();
    }

    public interface InwOpState10
    {
        object ObjectFactory(nwEObjectType type, object iid = null, object parameters = null);
        InwOpSelection2 CurrentSelection { get; set; }
        object GetGUIPropertyNode(InwOaPath path, bool userDefined);
        InwURLOverride GetOverrideURL(InwOaPath path, bool inherited);
        void SetOverrideURL(InwOpSelection selection, InwURLOverride links);
    }
}
