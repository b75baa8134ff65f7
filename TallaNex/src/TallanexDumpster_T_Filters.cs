/*
 * Holds include and exclude rules keyed by category and property patterns and tests a category and
 * property pair against them. Included and Excluded split a rule list by its flag. Allows and
 * Rejects test a pair against a list through Match, whose comparisons use SqlLike.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace TallaNex
{
    public class AttributeRule
    {
        public AttributeRule(string Category, string Property, bool Include)
        {
            this.Category = Category;
            this.Property = Property;
            this.Include = Include;
        }
        public string Category { get; }
        public string Property { get; }
        public bool Include { get; }

        public override string ToString() => $"{Category}.{Property} [{Include}]";
    }
    #region Extensions
    public static class AttributeRuleExtensions
    {
        public static bool Rejects(this List<AttributeRule> ExclusionList, string Category, string Property)
        {
            return Match(ExclusionList, Category, Property);
        }
        public static bool Allows(this List<AttributeRule> InclusionList, string Category, string Property)
        {
            // With no inclusion rules everything is allowed; Rejects has no such case, so a null
            // or empty exclusion list rejects nothing.
            if (InclusionList == null || InclusionList.Count() == 0)
                return true;
            return Match(InclusionList, Category, Property);
        }
        public static bool Match(this List<AttributeRule> List, string Category, string Property)
        {
            if (List == null)
                return false;
            // A rule matches when its category matches and its property is empty or matches, so a
            // rule with no property covers a whole category; a rule with an empty category matches
            // on property alone.
            return List.Any(a =>
                (Category.SqlLike(a.Category) && (string.IsNullOrEmpty(a.Property) || Property.SqlLike(a.Property))) ||
                (string.IsNullOrEmpty(a.Category) && Property.SqlLike(a.Property)));
        }
        public static List<AttributeRule> Included(this List<AttributeRule> baseList)
        {
            // A null list yields null, not an empty list.
            return baseList?.Where(r => r.Include)?.ToList();
        }
        public static List<AttributeRule> Excluded(this List<AttributeRule> baseList)
        {
            return baseList?.Where(r => !r.Include)?.ToList();
        }

    }
    #endregion
}
