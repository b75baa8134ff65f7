namespace PrireZo
{
    /// <summary>
    /// How a parameter that stands for a constant (an integer with a name, such as Yes = 1) or for an element
    /// (an element id) is read: its raw value, the name Revit shows, or both as "Name:Value".
    /// </summary>
    public enum ParameterValueFormat
    {
        Value,
        Name,
        NameAndValue
    }
}
