namespace Pango.Geometry
{
    /// <summary>
    /// Inputs required to calculate a property
    /// </summary>
    public enum PropertyCalculationInputs
    {
        /// <summary>
        /// Marks what a property calculation needs beyond the mesh itself; None means the mesh
        /// alone is enough.
        /// </summary>
        None,
        Formatter,
        Network
    }

    /// <summary>
    /// Determine Alignment overlay
    /// </summary>
    public enum AlignmentOverlay
    {
        /// <summary>
        /// Stuff is never shown
        /// </summary>
        Never,

        /// <summary>
        /// Shows only closest overlay if Overlays are enabled
        /// </summary>
        Closest,

        /// <summary>
        /// Stuff is always shown
        /// </summary>
        Always
    }

    /// <summary>
    /// Offset Sides determines if the offset is left or right, or not defined.
    /// </summary>
    public enum OffsetSide
    {
        /// <summary>
        /// -1: Left
        /// </summary>
        Left = -1,

        /// <summary>
        /// 0: There is not a specific side for the this offset
        /// </summary>
        NotDefined = 0,

        /// <summary>
        /// +1: Right
        /// </summary>
        Right = 1
    }

    /// <summary>
    /// Chooses how X, Y and Z are labelled and ordered when coordinates are shown.
    /// </summary>
    public enum CoordinateFormat
    {
        /// <summary>
        /// XYZ Default standard coordinate format
        /// </summary>
        XYZ,

        /// <summary>
        /// X=Easting, Y=Northing Z=Elevation
        /// </summary>
        PlanarXY,

        /// <summary>
        /// X=Northing, Y=Easting, Z=Elevation
        /// </summary>
        PlanarYX,

        /// <summary>
        /// X=Distance, Y=Easting, Z=Elevation
        /// </summary>
        ElevationZ
    }

    /// <summary>
    /// Chooses whether polygons are kept exact or simplified by an explicit or a proportional
    /// amount.
    /// </summary>
    public enum PolygonOptimization
    {
        Exact,
        OptimizedExplicit,
        OptimizedProportional
    }
}
