/*
 * Builds an indexable record of one Navisworks model item: its name, index path, scaled bounding
 * box and a flat list of attributes drawn from three sources. The constructor runs three passes in
 * order, each under its own progress sub-operation: mesh-derived properties, then internal
 * geometry properties read by reflection, then the item's native property categories. Every
 * attribute gets an inclusion status from the include and exclude rules, the ignored values or a
 * recall list, and it is kept even when it is not valid. A per-component precedence map records
 * the inheritance level at which each category.property name first appeared. This lets the native
 * pass walk up the parent chain without ancestors overriding closer values.
 */
using System;
using System.Collections.Generic;
using System.Reflection;
using Autodesk.Navisworks.Api;
using System.Linq;
using System.Data;
namespace TallaNex
{
    public class Component
    {
        /// <summary>
        /// Elapsed times of the native property pass, one entry appended per constructor run; only
        /// that pass is timed.
        /// </summary>
        public List<TimeSpan> clocks = new List<TimeSpan>();

        /// <summary>
        /// Replaced by the display name of the item's Item/Icon property when that property exists;
        /// otherwise it stays "Other".
        /// </summary>
        public string Type { get; set; } = "Other";
        public List<Attribute> Attributes { get; set; } = new List<Attribute>();
        public Component() { }

        /// <summary>
        /// Requires an active Navisworks document, since the path is built from its models. A
        /// non-empty Recalls list switches every pass into recall mode, where only recalled
        /// category/property pairs are fetched. Otherwise every property is recorded with a status
        /// from the include, exclude and ignored-value rules. progressContext and Path prefix each
        /// sub-operation label.
        /// </summary>
        public Component(ModelItem Item, List<AttributeRule> ExcludedProperties, List<AttributeRule> IncludedProperties, List<Attribute> Recalls, string[] IgnoredValues, bool InheritAttributes, UnitParsingOption Options, bool IncludeMeshGeometry, string GeometryCachedirectory, IndexMonitor monitor, Autodesk.Navisworks.Api.Progress p, string progressContext)
        {
            // Items with an empty display name fall back to their class display name.
            Name = (Item.DisplayName == "" ? Item.ClassDisplayName : Item.DisplayName);
            // The parts of the item's index path joined with dots, e.g. parts 0, 3 and 12 give
            // "0.3.12".
            Path = string.Join(".", Autodesk.Navisworks.Api.Application.ActiveDocument.Models.CreateIndexPath(Item));

            // Bounds are stored already multiplied by the unit scale factor; see ParseBounds.
            ParseBounds(Item.BoundingBox(true));
            if (IncludeMeshGeometry) ComputeMeshInformation(Item, GeometryCachedirectory);

            var IconProperty = Item.PropertyCategories.FindPropertyByDisplayName("Item", "Icon");
            if (IconProperty != null) Type = IconProperty.Value.ToNamedConstant().DisplayName;

            // Each pass is wrapped so EndSubOperation runs even when the fetch throws, keeping
            // Begin and End calls paired on the shared progress object.
            try {
                p.BeginSubOperation(0.5, progressContext + Path + ": Computing mesh properties...");
                FetchMeshProperties(Item, ExcludedProperties, IncludedProperties, Recalls, IgnoredValues, p);
            }
            finally {
                p.EndSubOperation();
            }                  

            try {
                p.BeginSubOperation(0.5, progressContext + Path + ": Fetching internal properties...");
                FetchInternalProperties(Item, ExcludedProperties, IncludedProperties, Recalls, IgnoredValues, p);
            }
            finally {
                p.EndSubOperation();
            }
              

            // clock is set here so the finally block can always compute a duration; it is set
            // again just before the fetch so the timing covers only FetchProperties.
            DateTime clock = DateTime.Now;
            try {
                p.BeginSubOperation(1, progressContext + Path + ": Fetching native properties...");
                clock = DateTime.Now;
                // Starts at inheritance level 0 and recurses up the parent chain.
                FetchProperties(Item, ExcludedProperties, IncludedProperties, Recalls, IgnoredValues, InheritAttributes, Options, 0, monitor);
            }
            finally {
                clocks.Add(DateTime.Now - clock);
                p.EndSubOperation();
            }            
        }

        /// <summary>
        /// Clears the once-only length warnings so a later run can log them again; the flags are
        /// static and shared by all components.
        /// </summary>
        public static void ResetWarningsFlags()
        {
            hasCategoryLengthWarning = false;
            hasPropertyLengthWarning = false;
        }
        private static bool hasCategoryLengthWarning = false;
        private static bool hasPropertyLengthWarning = false;

        /// <summary>
        /// Adds one attribute per qualifying native property of Item, then calls itself on
        /// Item.Parent with InheritanceLevel + 1 until an item without a parent is reached. At
        /// level 0 the item's own properties go through the normal rules. At higher levels a
        /// property is skipped when a closer level already supplied the same category.property.
        /// Otherwise, with InheritAttributes off, it is still added but marked NotInherited, so it
        /// never counts as valid.
        /// </summary>
        private void FetchProperties(ModelItem Item, List<AttributeRule> ExcludedProperties, List<AttributeRule> IncludedProperties, List<Attribute> Recalls, string[] IgnoredValues, bool InheritAttributes, UnitParsingOption Options, int InheritanceLevel, IndexMonitor monitor)
        {
            // catIndex counts only categories that pass the length check, because skipped ones
            // continue before the increment; it restarts at 0 on each ancestor level.
            var catIndex = 0;
            var isRecallMode = Recalls != null && Recalls.Count > 0;
            var hasIgnoredValues = IgnoredValues != null && IgnoredValues.Count() > 0;
            foreach (PropertyCategory cat in Item.GetUserFilteredPropertyCategories())
            {
                // A category name over 100 characters drops the whole category. The warning is
                // logged once until ResetWarningsFlags is called, and only when a monitor is
                // given.
                if (cat.DisplayName.Length > 100)
                {
                    if (!hasCategoryLengthWarning && monitor != null)
                    {
                        hasCategoryLengthWarning = true;
                        monitor.WriteLogLine($"WARNING: Attribute Category '{cat.DisplayName}' is {cat.DisplayName.Length} characters long " +
                            $"which is over the 100 characters limit for indexing. All Properties in this Category will be ignored and no further warning will be logged for this issue.");
                    }
                    continue;
                }

                foreach (DataProperty prop in cat.Properties)
                {
                    // Same rule per property with a 120-character limit; only this property is
                    // dropped.
                    if (prop.DisplayName.Length > 120)
                    {
                        if (!hasPropertyLengthWarning && monitor != null)
                        {
                            hasPropertyLengthWarning = true;
                            monitor.WriteLogLine($"WARNING: Attribute Property '{prop.DisplayName}' is {prop.DisplayName.Length} characters long " +
                                $"which is over the 120 characters limit for indexing. This Property will be ignored and no further warning will be logged for this issue.");
                        }
                        continue;
                    }

                    // Example: the item recorded Element.Name at level 0; at the parent (level 1)
                    // the stored 0 is less than 1, so the parent's value is skipped. Equal levels
                    // are not skipped, so duplicate names within one item are all added.
                    if (InheritanceLevel > 0)
                    {
                        //Skip if inherited properties already exist
                        if (HasPrecedenceAttribute(cat.DisplayName, prop.DisplayName, InheritanceLevel))
                            continue;
                        else if (!InheritAttributes)
                        {
                            var parsed = new ParsedQuantity(cat.DisplayName, prop, Options);
                            AddAttribute(catIndex, cat.DisplayName, prop.DisplayName, prop.Value, parsed.Value, parsed.Unit, Options.ForceNativeSI, InheritanceLevel, InclusionStatuses.NotInherited);
                            continue;
                        }
                    }

                    var inclusionStatus = InclusionStatuses.Valid;
                    // In recall mode the include and exclude rules are not consulted. A property
                    // is added only if it matches a recalled pair, and then only the ignored-value
                    // check can downgrade it.
                    if (isRecallMode)
                    {
                        //Process arguments as value
                        if (Recalls.Any(a => a.Category == cat.DisplayName && a.Property == prop.DisplayName)) {
                            var parsed = new ParsedQuantity(cat.DisplayName, prop, Options);
                            // Ignored values are compared against SafeValue: the parsed quantity's
                            // string when parsing succeeded, else the raw text.
                            if (hasIgnoredValues && IgnoredValues.Contains(parsed.SafeValue)) inclusionStatus = InclusionStatuses.IgnoredValue;
                            AddAttribute(catIndex, cat.DisplayName, prop.DisplayName, prop.Value, parsed.Value, parsed.Unit, Options.ForceNativeSI, InheritanceLevel, inclusionStatus);
                        }
                    }
                    else
                    {

                        var parsed = new ParsedQuantity(cat.DisplayName, prop, Options);
                        // The first failing rule wins: not included, then excluded, then ignored
                        // value. The property is recorded in every case, only its status differs.
                        if (!IncludedProperties.Allows(cat.DisplayName, prop.DisplayName)) inclusionStatus = InclusionStatuses.NotIncluded;
                        else if (ExcludedProperties.Rejects(cat.DisplayName, prop.DisplayName)) inclusionStatus = InclusionStatuses.Exluded;
                        else if (hasIgnoredValues && IgnoredValues.Contains(parsed.SafeValue)) inclusionStatus = InclusionStatuses.IgnoredValue;                        
                        AddAttribute(catIndex, cat.DisplayName, prop.DisplayName, prop.Value, parsed.Value, parsed.Unit, Options.ForceNativeSI, InheritanceLevel, inclusionStatus);
                    }

                }
                catIndex++;
            }

            // Inherit parent properties            
            if (Item.Parent != null)
                FetchProperties(Item.Parent, ExcludedProperties, IncludedProperties, Recalls, IgnoredValues, InheritAttributes, Options, InheritanceLevel + 1, monitor);
        }

        /// <summary>
        /// Only the first inheritance level seen for the attribute's name is kept; later calls with
        /// the same name leave the map unchanged.
        /// </summary>
        private void AddAttribute(int CategoryIndex, string Category, string Property, VariantData BaseValue, object Value, string Unit, bool forceSI, int InheritanceLevel, InclusionStatuses Status)
        {
            var att = new Attribute(this, CategoryIndex, Category, Property, BaseValue, Value, Unit, forceSI, InheritanceLevel, Status);
            Attributes.Add(att);
            SetPrecedenceAttribute(att.Category, att.Property, InheritanceLevel);
        }

        /// <summary>
        /// Tries to read a property's text as a number with units. Parsing is attempted only for
        /// string-typed values no longer than MaxParseLength whose full name the options do not
        /// exclude, and only if Quantity.TryParse succeeds. Otherwise Value and Unit stay null and
        /// Parsed stays false.
        /// </summary>
        private class ParsedQuantity
        {
            public bool Parsed { get; } = false;
            public ParsedQuantity(string Category, DataProperty p, UnitParsingOption options)
            {
                // The text form, honouring ForceNativeSI, is always kept so SafeValue has a
                // fallback.
                BaseValue = p.Value.FrameworkStringValue(options.ForceNativeSI);
                if (p.Value.DataType.FrameworkType() == typeof(string) && BaseValue.Length <= options.MaxParseLength
                    && !options.Excludes(Attribute.FullNamify(Category, p.DisplayName))
                    && Quantity.TryParse(BaseValue, options, out Quantity q))
                {
                    Value = q.Value;
                    this.Unit = q.Units.ToString();
                    Parsed = true;
                }
            }

            public string BaseValue { get; }
            public object Value { get; }
            public string SafeValue => Value == null ? BaseValue : Value.ToString();
            public string Unit { get; }
        }

        /// <summary>
        /// Stored in place of a mesh property result when the value is not computed.
        /// </summary>
        public const string ATT_NOT_COMPUTED = "not computed";
        /// <summary>
        /// Pseudo-category under which mesh-derived properties are filed and matched by the rules.
        /// </summary>
        public const string MESH_CAT_NAME = "##Geometry";
        /// <summary>
        /// A single formatter shared by all components. FetchMeshProperties overwrites its Scale
        /// with the current mesh's scale before any value of that mesh is read.
        /// </summary>
        static Pango.Geometry.PolygonFormatter polyf = new Pango.Geometry.PolygonFormatter()
        {
            CoordinateFormat = Pango.Geometry.CoordinateFormat.XYZ,
            Format = "#.000",
            Scale = 1,
            CoordinateSeparator = " ",
            SagMethod = Pango.Geometry.PolygonOptimization.OptimizedProportional,
            MaxSag = 0.05,
            PointsSeparator = ", "
        };

        /// <summary>
        /// Adds one attribute per mesh property definition. The mesh is parsed only if at least one
        /// definition is included, not excluded and computable; definitions that need a network are
        /// not computable when the tool's network is null or empty. If parsing is attempted and
        /// returns null, no mesh attribute is added at all. If nothing is allowed, normal mode
        /// still records each definition with a non-valid status and the not-computed marker.
        /// </summary>
        private void FetchMeshProperties(ModelItem Item, List<AttributeRule> ExcludedProperties, List<AttributeRule> IncludedProperties, List<Attribute> Recalls, string[] IgnoredValues, Autodesk.Navisworks.Api.Progress p)
        {
            var isRecallMode = Recalls != null && Recalls.Count > 0;
            var hasIgnoredValues = IgnoredValues != null && IgnoredValues.Count() > 0;
            var skipNetworkProperties = Pango.Navisworks.PangoMeshTool.Tool.Network == null || Pango.Navisworks.PangoMeshTool.Tool.Network.Count == 0;
            var isAnyPropertyAllowed = Pango.Geometry.Mesh.PropertiesDefinitions.Any(d => IncludedProperties.Allows(MESH_CAT_NAME, d.Name) && !ExcludedProperties.Rejects(MESH_CAT_NAME, d.Name) && (!skipNetworkProperties || !d.Requirements.HasFlag(Pango.Geometry.PropertyCalculationInputs.Network)));

            var mesh = isAnyPropertyAllowed ? Pango.Navisworks.MeshParser.Parse(Item) : null;
            if (isAnyPropertyAllowed && mesh == null) return;

            // Falls back to scale 1 when no mesh was parsed; no values are computed in that case.
            polyf.Scale = mesh == null ? 1 : mesh.Scale;

            double i = 0;
            double count = Pango.Geometry.Mesh.PropertiesDefinitions.Count;
            foreach (var def in Pango.Geometry.Mesh.PropertiesDefinitions) {
                var Status = InclusionStatuses.Valid;
                if (isRecallMode) {
                    if (isAnyPropertyAllowed && Recalls.Any(a => a.Category == MESH_CAT_NAME && a.Property == def.Name)) {
                        // The value is computed here only to test it against the ignored values;
                        // AddMeshAttribute computes it again when the status stays Valid.
                        if (hasIgnoredValues && mesh != null && IgnoredValues.Contains(GetMeshPropertyValue(mesh,def)?.ToString())) Status = InclusionStatuses.IgnoredValue;
                        AddMeshAttribute(mesh, def, Status);
                    }
                            
                } else {
                    if (!IncludedProperties.Allows(MESH_CAT_NAME, def.Name)) Status = InclusionStatuses.NotIncluded;
                    else if (ExcludedProperties.Rejects(MESH_CAT_NAME, def.Name)) Status = InclusionStatuses.Exluded;
                    else if (skipNetworkProperties && def.Requirements.HasFlag(Pango.Geometry.PropertyCalculationInputs.Network)) Status = InclusionStatuses.NotAssessed;
                    else if (hasIgnoredValues && mesh != null && IgnoredValues.Contains(GetMeshPropertyValue(mesh, def)?.ToString())) Status = InclusionStatuses.IgnoredValue;
                    AddMeshAttribute(mesh, def, Status);
                }

                // Progress moves in equal steps per definition, e.g. with 4 definitions it reports
                // 0.25, 0.5, 0.75 and 1.
                p.Update((++i)/count);
            }
        }

        /// <summary>
        /// Asks the mesh for the named property, using the shared formatter and the tool's network.
        /// </summary>
        private object GetMeshPropertyValue(Pango.Geometry.Mesh mesh, Pango.Geometry.MeshPropertyDefinition def) => mesh.GetPropertyValue(def.Name, 1, polyf, Pango.Navisworks.PangoMeshTool.Tool.Network);        

        private void AddMeshAttribute(Pango.Geometry.Mesh mesh, Pango.Geometry.MeshPropertyDefinition def, InclusionStatuses Status)
        {
            // The value is not computed with no mesh, or for a non-Valid status.
            var notComputed = mesh == null || Status != InclusionStatuses.Valid;
            object value = notComputed ? ATT_NOT_COMPUTED : GetMeshPropertyValue(mesh, def);
            // A null result, or NaN for a computed double property, leaves no attribute at all.
            if (value == null || (!notComputed && def.Type == typeof(double) && double.IsNaN((double)value))) return;

            var att = new Attribute(this, MESH_CAT_NAME, def.Name, value,
                def.Type, def.BaseUnit, Status);
            Attributes.Add(att);
            // Mesh attributes register precedence at level 0, since they belong to the item
            // itself.
            SetPrecedenceAttribute(att.Category, att.Property, 0);
        }

        /// <summary>
        /// Pseudo-category for geometry properties read by reflection.
        /// </summary>
        public const string INTERNAL_CAT_NAME = "##Internal";
        /// <summary>
        /// Maps each internal property name to the ModelGeometry property it reads; the keys also
        /// fix the order and number of internal attributes.
        /// </summary>
        private static Dictionary<string, System.Reflection.PropertyInfo> _InternalPropertiesDefinitions = new Dictionary<string, PropertyInfo>()
        {
            { "OriginalColor", typeof(ModelGeometry).GetProperty("OriginalColor") },
            { "ActiveColor", typeof(ModelGeometry).GetProperty("ActiveColor") },
            { "OriginalTransparency", typeof(ModelGeometry).GetProperty("OriginalTransparency") },
            { "ActiveTransparency", typeof(ModelGeometry).GetProperty("ActiveTransparency") },
            { "ActiveTransform", typeof(ModelGeometry).GetProperty("ActiveTransform") },
            { "OriginalTransform", typeof(ModelGeometry).GetProperty("OriginalTransform") },
            { "BoundingBox", typeof(ModelGeometry).GetProperty("BoundingBox") },
            { "IsSolid", typeof(ModelGeometry).GetProperty("IsSolid") },
            { "PrimitiveTypes", typeof(ModelGeometry).GetProperty("PrimitiveTypes") },
            { "FragmentCount", typeof(ModelGeometry).GetProperty("FragmentCount") },
            { "IsReadOnly", typeof(ModelGeometry).GetProperty("IsReadOnly") }
        };

        /// <summary>
        /// Returns null when there is no geometry or the property value is null, otherwise the
        /// value's ToString. propertyName must be a key of the table, or the indexer throws.
        /// </summary>
        private static string GetInternalItemProperty(ModelGeometry geom, string propertyName)
        {
            if (geom == null) return null;
            return _InternalPropertiesDefinitions[propertyName].GetValue(geom,null)?.ToString();
        }

        /// <summary>
        /// Applies the same status logic as the mesh pass to the reflected geometry properties.
        /// Without geometry every value is null, and it is still recorded in normal mode.
        /// </summary>
        private void FetchInternalProperties(ModelItem Item, List<AttributeRule> ExcludedProperties, List<AttributeRule> IncludedProperties, List<Attribute> Recalls, string[] IgnoredValues, Autodesk.Navisworks.Api.Progress p)
        {
            var isRecallMode = Recalls != null && Recalls.Count > 0;
            var hasIgnoredValues = IgnoredValues != null && IgnoredValues.Count() > 0;
            // In recall mode this gate makes the pass add nothing when every internal property is
            // excluded or not included.
            var isAnyPropertyAllowed = _InternalPropertiesDefinitions.Keys.Any(d => IncludedProperties.Allows(INTERNAL_CAT_NAME, d) && !ExcludedProperties.Rejects(INTERNAL_CAT_NAME, d));
            // Items without their own geometry use whatever FindFirstGeometry returns.
            var geom = Item.HasGeometry ? Item.Geometry : Item.FindFirstGeometry();

            double i = 0;
            double count = _InternalPropertiesDefinitions.Count;
            foreach (var ipName in _InternalPropertiesDefinitions.Keys)
            {
                var Status = InclusionStatuses.Valid;
                if (isRecallMode) {
                    if (isAnyPropertyAllowed && Recalls.Any(a => a.Category == INTERNAL_CAT_NAME && a.Property == ipName)) {
                        var value = GetInternalItemProperty(geom, ipName);
                        if (hasIgnoredValues && IgnoredValues.Contains(value)) Status = InclusionStatuses.IgnoredValue;
                        AddInternalAttribute(ipName, value, Status);
                    }
                } else {
                    var value = GetInternalItemProperty(geom, ipName);
                    if (!IncludedProperties.Allows(INTERNAL_CAT_NAME, ipName)) Status = InclusionStatuses.NotIncluded;
                    else if (ExcludedProperties.Rejects(INTERNAL_CAT_NAME, ipName)) Status = InclusionStatuses.Exluded;
                    else if (hasIgnoredValues && IgnoredValues.Contains(value)) Status = InclusionStatuses.IgnoredValue;                    
                    AddInternalAttribute(ipName, value, Status);
                }
                            
                p.Update((++i)/count);
            }
        }
               

        private void AddInternalAttribute(string propName, string value, InclusionStatuses Status)
        {
            // Stored as string-typed, with no unit.
            var att = new Attribute(this, INTERNAL_CAT_NAME, propName, value, typeof(string),null, Status);
            Attributes.Add(att);
            SetPrecedenceAttribute(att.Category, att.Property, 0);
        }

        public int ComponentId { get; set; }
        /// <summary>
        /// A new Guid is made per instance, independent of ComponentId.
        /// </summary>
        private Guid _Guid = Guid.NewGuid();
        public Guid Guid => _Guid;
        public string Name { get; set; }
        public string Path { get; set; }
        /// <summary>
        /// Maps "category.property" to the first inheritance level recorded for it. Levels only
        /// grow during the recursion, so this is also the lowest level.
        /// </summary>
        private Dictionary<string, int> _AttributesPrecedence = new Dictionary<string, int>();
        /// <summary>
        /// Both arrays are rebuilt on every access, and ValidAttributesCount builds one too.
        /// </summary>
        public Attribute[] ValidAttributes => Attributes.Where(a => a.InclusionStatus == InclusionStatuses.Valid).ToArray();
        public Attribute[] IgnoredAttributes => Attributes.Where(a => a.InclusionStatus != InclusionStatuses.Valid).ToArray();
        public int AttributesCount => Attributes.Count;
        public int ValidAttributesCount => ValidAttributes.Count();

        private void SetPrecedenceAttribute(string cat, string prop, int InheritanceLevel)
        {
            string name = Attribute.FullNamify(cat, prop);
            if (!_AttributesPrecedence.ContainsKey(name))
                _AttributesPrecedence.Add(name, InheritanceLevel);
        }
        private bool HasPrecedenceAttribute(string cat, string prop, int inheritanceLevel)
        {
            string name = cat + "." + prop;
            if (_AttributesPrecedence.ContainsKey(name))
                return _AttributesPrecedence[name] < inheritanceLevel;
            return false;
        }

        /// <summary>
        /// Bounds in scaled units, set by ParseBounds.
        /// </summary>
        public double MinX { get; set; }
        public double MinY { get; set; }
        public double MinZ { get; set; }
        public double MaxX { get; set; }
        public double MaxY { get; set; }
        public double MaxZ { get; set; }
        /// <summary>
        /// Volume of the axis-aligned box, e.g. extents 2, 3 and 4 give 24.
        /// </summary>
        public double BoxVolume()
        {
            var standardScale = NavisworksExtensions.UnitScaleFactor();
            return (MaxX - MinX) * (MaxY - MinY) * (MaxZ - MinZ);
        }

        /// <summary>
        /// Length of the box diagonal, e.g. extents 3, 4 and 12 give 13.
        /// </summary>
        public double BoxRadius()
        {
            var standardScale = NavisworksExtensions.UnitScaleFactor();
            return Math.Sqrt(Math.Pow(MaxX - MinX, 2) + Math.Pow(MaxY - MinY, 2) + Math.Pow(MaxZ - MinZ, 2));
        }

        /// <summary>
        /// Returns the smallest band whose upper bound exceeds the radius, e.g. 0.3 gives "1m" and
        /// exactly 25 gives "too big?"; anything under 0.05 gives "too small?".
        /// </summary>
        public static string BoxRadiusCategory(double radius)
        {
            if (radius < 0.05) return "too small?";
            else if (radius < 0.1) return "10cm";
            else if (radius < 0.25) return "25cm";
            else if (radius < 1) return "1m";
            else if (radius < 5) return "5m";
            else if (radius < 10) return "10m";
            else if (radius < 25) return "25m";
            else return "too big?";
        }

        /// <summary>
        /// Each corner coordinate is multiplied by the unit scale factor, so box sizes derived
        /// later are in those scaled units.
        /// </summary>
        public void ParseBounds(BoundingBox3D box)
        {
            var standardScale = NavisworksExtensions.UnitScaleFactor();
            MinX = box.Min.X * standardScale;
            MinY = box.Min.Y * standardScale;
            MinZ = box.Min.Z * standardScale;
            MaxX = box.Max.X * standardScale;
            MaxY = box.Max.Y * standardScale;
            MaxZ = box.Max.Z * standardScale;
        }
        public string MeshHash { get; set; }
        public string MeshGltfPath { get; set; }
        /// <summary>
        /// Reads the file again on every access; null when no path is set.
        /// </summary>
        public byte[] MeshGltfBytes => string.IsNullOrEmpty(MeshGltfPath) ? null : System.IO.File.ReadAllBytes(MeshGltfPath);
        /// <summary>
        /// The binary buffer is read from the glTF path with its extension changed, e.g. mesh.gltf
        /// becomes mesh.bin.
        /// </summary>
        public byte[] MeshBinBytes => string.IsNullOrEmpty(MeshGltfPath) ? null : System.IO.File.ReadAllBytes(System.IO.Path.ChangeExtension(MeshGltfPath, ".bin"));

        public void ComputeMeshInformation(ModelItem item, string GeometryCachedirectory)
        {
            MeshHash = "-1";
        }
        /// <summary>
        /// E.g. "Wall [12/40]": valid attributes over all recorded ones.
        /// </summary>
        public override string ToString()
        {
            return $"{Name} [{ValidAttributesCount}/{AttributesCount}]";
        }
    }
} 
