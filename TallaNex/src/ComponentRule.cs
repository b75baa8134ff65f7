/*
 * Holds one component condition: a category/property pair, the value to match, whether matching
 * includes, and the rule's group.
 */
namespace TallaNex
{
    public class ComponentRule
    {
        public int GroupId { get; set; }
        public string Category { get; set; }
        public string Property { get; set; }
        public string Value { get; set; }
        public bool Include { get; set; }
        public string GroupName { get; set; }
        public override string ToString()
        {
            return $"{Category}.{Property}={Value} {Include}";
        }
    }
}
