// Stand-in for Navisworks' Search: conditions on property categories and properties, grouped
// (groups are OR-ed, the conditions of a group AND-ed), run over the selection's items.
using System;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Navisworks.Api.DocumentParts;

namespace Autodesk.Navisworks.Api
{
    public enum SearchLocations { Self, Descendants, DescendantsAndSelf }

    public class SearchCondition
    {
        readonly Func<ModelItem, bool> _Test;
        SearchCondition(Func<ModelItem, bool> test) { _Test = test; }

        static DataProperty Prop(ModelItem i, string c, string p, bool display) =>
            display ? i.PropertyCategories.FindPropertyByDisplayName(c, p) : i.PropertyCategories.FindPropertyByName(c, p);

        public static SearchCondition HasCategoryByDisplayName(string category) => new SearchCondition(i => i.PropertyCategories.FindCategoryByDisplayName(category) != null) { Category = category, ByDisplayName = true };
        public static SearchCondition HasCategoryByName(string category) => new SearchCondition(i => i.PropertyCategories.FindCategoryByName(category) != null) { Category = category };
        public static SearchCondition HasPropertyByDisplayName(string category, string property) => new SearchCondition(i => Prop(i, category, property, true) != null) { Category = category, Property = property, ByDisplayName = true };
        public static SearchCondition HasPropertyByName(string category, string property) => new SearchCondition(i => Prop(i, category, property, false) != null) { Category = category, Property = property };

        string Category, Property, _Text;
        bool ByDisplayName, _Contains;

        public SearchCondition EqualValue(VariantData value) => new SearchCondition(i => { var p = Prop(i, Category, Property, ByDisplayName); return p != null && Equals(p.Value, value); }) { Category = Category, Property = Property, ByDisplayName = ByDisplayName, _Text = value.ToDisplayString() };
        public SearchCondition DisplayStringContains(string value) => new SearchCondition(i => { var p = Prop(i, Category, Property, ByDisplayName); return p != null && p.Value.ToDisplayString().Contains(value); }) { Category = Category, Property = Property, ByDisplayName = ByDisplayName, _Text = value, _Contains = true };
        /// <summary>String values compare without regard to letter case (conditions on no value are unchanged).</summary>
        public SearchCondition IgnoreStringValueCase() => _Text == null ? this : new SearchCondition(i =>
        {
            var v = Prop(i, Category, Property, ByDisplayName)?.Value.ToDisplayString();
            return v != null && (_Contains ? v.IndexOf(_Text, StringComparison.OrdinalIgnoreCase) >= 0 : string.Equals(v, _Text, StringComparison.OrdinalIgnoreCase));
        }) { Category = Category, Property = Property, ByDisplayName = ByDisplayName };
        public SearchCondition Negate() => new SearchCondition(i => !_Test(i)) { Category = Category, Property = Property, ByDisplayName = ByDisplayName };
        public bool Matches(ModelItem item) => _Test(item);
    }

    public class SearchConditionCollection
    {
        internal readonly List<List<SearchCondition>> Groups = new List<List<SearchCondition>>();
        public void Add(SearchCondition condition) { if (Groups.Count == 0) Groups.Add(new List<SearchCondition>()); Groups[Groups.Count - 1].Add(condition); }
        public void AddGroup(IEnumerable<SearchCondition> conditions) => Groups.Add(conditions.ToList());
        public void Clear() => Groups.Clear();
        public int Count => Groups.Sum(g => g.Count);
    }

    public class SearchSelection : ModelItemCollection
    {
        /// <summary>The whole document: every model's root item.</summary>
        public void SelectAll() => CopyFrom(Application.ActiveDocument.Models.RootItems);
    }

    public class Search
    {
        public SearchSelection Selection { get; } = new SearchSelection();
        public SearchConditionCollection SearchConditions { get; } = new SearchConditionCollection();
        public SearchLocations Locations { get; set; } = SearchLocations.DescendantsAndSelf;
        public bool PruneBelowMatch { get; set; }

        bool Match(ModelItem i) => SearchConditions.Groups.Any(g => g.All(c => c.Matches(i)));

        /// <summary>
        /// The document argument is ignored in this stub, and the walk starts only from Selection;
        /// Navisworks searches the document it is given.
        /// </summary>
        public ModelItemCollection FindAll(Document document, bool ignoreHidden)
        {
            var found = new ModelItemCollection();
            foreach (var start in Selection) Walk(start, Locations != SearchLocations.Descendants, Locations != SearchLocations.Self, found, ignoreHidden);
            return found;
        }

        void Walk(ModelItem item, bool testSelf, bool descend, ModelItemCollection found, bool ignoreHidden)
        {
            if (ignoreHidden && item.IsHidden) return;
            if (testSelf && Match(item)) { found.Add(item); if (PruneBelowMatch) return; }
            if (descend) foreach (var c in item.Children) Walk(c, true, true, found, ignoreHidden);
        }

        public ModelItem FindFirst(Document document, bool ignoreHidden) => FindAll(document, ignoreHidden).FirstOrDefault();
    }
}
