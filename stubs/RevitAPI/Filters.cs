// Stand-in for Revit's Autodesk.Revit.DB element filtering (RevitAPI.dll): FilteredElementCollector,
// ElementFilter, ElementParameterFilter, FilterRule and ParameterFilterRuleFactory. The collector walks the
// document's elements; a parameter rule tests the element's parameter that has the rule's parameter id.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;

namespace Autodesk.Revit.DB
{
    public class FilteredElementCollector : IEnumerable<Element>, IDisposable
    {
        IEnumerable<Element> _Elements;

        public FilteredElementCollector(Document document) { _Elements = document.Elements; }

        /// <summary>
        /// Accepts any type and matches its subclasses too; Revit throws ArgumentException for some
        /// API-only classes, such as Room, which must be collected through a base class.
        /// </summary>
        public FilteredElementCollector OfClass(Type type) => Where(type.IsInstanceOfType);
        public FilteredElementCollector WhereElementIsNotElementType() => Where(e => !(e is ElementType));
        public FilteredElementCollector WherePasses(ElementFilter filter) => Where(filter.PassesFilter);
        public FilteredElementCollector UnionWith(FilteredElementCollector other)
        {
            _Elements = _Elements.Union(other._Elements);
            return this;
        }

        FilteredElementCollector Where(Func<Element, bool> test)
        {
            _Elements = _Elements.Where(test);
            return this;
        }

        public ICollection<ElementId> ToElementIds() => _Elements.Select(e => e.Id).ToList();
        /// <summary>
        /// Enumerates even when no filter has been applied, unlike Revit, which throws
        /// InvalidOperationException when an unfiltered collector is iterated.
        /// </summary>
        public IEnumerator<Element> GetEnumerator() => _Elements.ToList().GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
        /// <summary>
        /// Empty in this stub; in Revit, Dispose frees the collector's native resources.
        /// </summary>
        public void Dispose() { }
    }

    public abstract class ElementFilter
    {
        public abstract bool PassesFilter(Element element);
    }

    /// <summary>Passes the elements that pass every rule.</summary>
    public class ElementParameterFilter : ElementFilter
    {
        readonly List<FilterRule> _Rules;
        public ElementParameterFilter(IList<FilterRule> rules) { _Rules = rules.ToList(); }
        public override bool PassesFilter(Element element) => _Rules.All(r => r.Passes(element));
    }

    public class FilterRule
    {
        readonly ElementId _ParameterId;
        readonly Func<Parameter, bool> _Test;

        internal FilterRule(ElementId parameter, Func<Parameter, bool> test)
        {
            _ParameterId = parameter ?? throw new ArgumentNullException(nameof(parameter));
            _Test = test;
        }

        internal bool Passes(Element element)
        {
            Parameter p = element.Parameters.Items.FirstOrDefault(x => x.Id.Equals(_ParameterId));
            return p != null && _Test(p);
        }
    }

    public static class ParameterFilterRuleFactory
    {
        public static FilterRule CreateEqualsRule(ElementId parameter, double value, double epsilon)
            => new FilterRule(parameter, p => p.StorageType == StorageType.Double && p.HasValue && Math.Abs(p.AsDouble() - value) <= epsilon);

        public static FilterRule CreateEqualsRule(ElementId parameter, int value)
            => new FilterRule(parameter, p => p.StorageType == StorageType.Integer && p.HasValue && p.AsInteger() == value);

        public static FilterRule CreateEqualsRule(ElementId parameter, string value, bool caseSensitive)
            => new FilterRule(parameter, p => p.StorageType == StorageType.String
                && string.Equals(p.AsString(), value, caseSensitive ? StringComparison.Ordinal : StringComparison.OrdinalIgnoreCase));

        public static FilterRule CreateHasValueParameterRule(ElementId parameter) => new FilterRule(parameter, p => p.HasValue);
    }
}
