namespace DalbeTra.Api;

/// <summary>
/// Kind of data stored as an attribute of a saved item
/// </summary>
public enum SavedItemAttribute
{
    /// <summary>
    /// Name
    /// </summary>
    Name,
    /// <summary>
    /// Local path
    /// </summary>
    Path
}
