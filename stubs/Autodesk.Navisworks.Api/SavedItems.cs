// Stand-in for Navisworks' saved items (folders, selection sets, saved viewpoints), the
// document parts that hold them, the Timeliner hook and the internal interop names 019 calls.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;

namespace Autodesk.Navisworks.Api
{
    public abstract class SavedItem
    {
        public string DisplayName { get; set; } = "";
        public Guid Guid { get; internal set; } = Guid.NewGuid();
        public GroupItem Parent { get; internal set; }
        public bool IsGroup => this is GroupItem;

        /// <summary>A deep copy: groups copy their children.</summary>
        public virtual SavedItem CreateCopy()
        {
            var copy = (SavedItem)MemberwiseClone();
            copy.Parent = null;
            return copy;
        }

        public override string ToString() => DisplayName;
    }

    public class SavedItemCollection : Collection<SavedItem>
    {
        readonly GroupItem _Owner;
        internal SavedItemCollection(GroupItem owner) { _Owner = owner; }
        protected override void InsertItem(int index, SavedItem item) { item.Parent = _Owner; base.InsertItem(index, item); }
        protected override void SetItem(int index, SavedItem item) { item.Parent = _Owner; base.SetItem(index, item); }
    }

    public class GroupItem : SavedItem
    {
        public GroupItem() { Children = new SavedItemCollection(this); }
        public SavedItemCollection Children { get; private set; }

        public override SavedItem CreateCopy()
        {
            var copy = (GroupItem)base.CreateCopy();
            copy.Children = new SavedItemCollection(copy);
            foreach (var c in Children) copy.Children.Add(c.CreateCopy());
            return copy;
        }
    }

    public class FolderItem : GroupItem { }

    public class SelectionSet : SavedItem
    {
        public SelectionSet(IEnumerable<ModelItem> items) { ExplicitModelItems = new ModelItemCollection(items); }
        public SelectionSet(Search search) { Search = search; }
        public ModelItemCollection ExplicitModelItems { get; } = new ModelItemCollection();
        public bool HasExplicitModelItems => Search == null;
        public Search Search { get; }
        public bool HasSearch => Search != null;
        public ModelItemCollection GetSelectedItems(Document document) => HasSearch ? Search.FindAll(document, false) : new ModelItemCollection(ExplicitModelItems);
        public ModelItemCollection GetSelectedItems() => GetSelectedItems(Application.ActiveDocument);
    }

    public class SavedViewpoint : SavedItem
    {
        public SavedViewpoint(Viewpoint viewpoint) { Viewpoint = viewpoint; }
        public Viewpoint Viewpoint { get; }
    }

    public enum DocumentFileVersion { Current }

    public enum ImageGenerationStyle { Scene = 0, SceneAndOverlay = 1, ScenePlusOverlay = 2 }

    public class DocumentViews
    {
        readonly View _View;
        internal DocumentViews(View view) { _View = view; }
        public int Count => 1;
        public View Item(int index) => _View;
    }
}

namespace Autodesk.Navisworks.Api.DocumentParts
{
    /// <summary>What a document's Timeliner is; the Timeliner assembly's DocumentTimeliner is one.</summary>
    public interface IDocumentTimeliner { }

    /// <summary>The saved items of a document under one root folder (selection sets, viewpoints).</summary>
    public class DocumentSavedItems
    {
        public event EventHandler<EventArgs> Changed;
        public FolderItem RootItem { get; } = new FolderItem();
        public IEnumerable<SavedItem> Value => RootItem.Children;

        public void AddCopy(SavedItem item) => AddCopy(RootItem, item);
        public void AddCopy(GroupItem parent, SavedItem item) { parent.Children.Add(item.CreateCopy()); OnChanged(); }
        public void Remove(GroupItem parent, SavedItem item) { parent.Children.Remove(item); OnChanged(); }
        public void Clear() { RootItem.Children.Clear(); OnChanged(); }
        protected void OnChanged() => Changed?.Invoke(this, EventArgs.Empty);
    }

    public class DocumentSelectionSets : DocumentSavedItems { }

    public class DocumentSavedViewpoints : DocumentSavedItems
    {
        SavedItem _Current;
        public event EventHandler<EventArgs> CurrentSavedViewpointChanged;
        public SavedItem CurrentSavedViewpoint
        {
            get => _Current;
            set
            {
                _Current = value;
                if (value is SavedViewpoint v) Application.ActiveDocument.CurrentViewpoint.CopyFrom(v.Viewpoint);
                CurrentSavedViewpointChanged?.Invoke(this, EventArgs.Empty);
            }
        }
    }
}

namespace Autodesk.Navisworks.Api.Interop
{
    /// <summary>The document's internal state object.</summary>
    public class LcOpState { }

    public static class LcOpSelectionSetsElement
    {
        /// <summary>Shows the selection sets window on the set: nothing to show here.</summary>
        public static void MakeVisible(LcOpState state, SelectionSet set) { }
    }
}
