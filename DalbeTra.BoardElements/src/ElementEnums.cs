namespace DalbeTra.BoardElements
{
    /// <summary>
    /// What the Html/Text element shows: its static text, one column of the rows, or its template
    /// filled from the columns of the first row.
    /// </summary>
    public enum HtmlElementViewerMode { Static, SingleColumn, MultipleColumns }

    /// <summary>
    /// How the image element fits its picture: cropped to fill the control, or whole.
    /// </summary>
    public enum ImageFitMode { Crop, Fit }

    /// <summary>
    /// What a tree node shows: nothing, its key, its label (the display field), or both.
    /// </summary>
    public enum NodeDisplayMode { None, Key, Label, Both }

    /// <summary>
    /// How a tree level builds its nodes: one per value of its field, from parent-child fields, or
    /// by splitting hierarchical keys on the separators.
    /// </summary>
    public enum TreeLevelType { GroupBy, ParentChild, Split }
}
