/*
 * Holds one Navisworks model file's versioning labels, file facts, scaled bounding box and
 * component list, and writes them to SQL Server under a given schema. LoadFile copies metadata
 * from a TallaNexFile, ParseBounds fills the box, and ComputeAttributesStats groups every
 * component attribute into per Category and Property statistics that are cached on the instance.
 * Index inserts the model row, bulk-copies components, reads their new ids back by path, then
 * bulk-copies valid attributes and the statistics, all inside one transaction. IndexRecall reuses
 * the component ids of a model already in the database to append attributes and to update or
 * delete statistic rows. On any failure, either method attempts a rollback and rethrows with the
 * model key in the message.
 */
using Autodesk.Navisworks.Api;
using Autodesk.Navisworks.Api.Plugins;
using TallaNex.Properties;
using System;
using System.Collections.Generic;
using System.Data;
using Microsoft.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Security.Cryptography;
using System.Text;
using static TallaNex.NavisworksExtensions;

namespace TallaNex
{
    /// <summary>
    /// Implements IVersionable explicitly, so GetLabel, GetReleaseLabel, GetMilestoneLabel and
    /// GetBaseDate are reachable only through an IVersionable reference, not through a Model
    /// variable.
    /// </summary>
    public class Model : IVersionable
    {
        public string Author { get; set; } = "";
        public string Discipline { get; set; } = "";
        public string Area { get; set; } = "";

        /// <summary>
        /// Stage, Revision and Version are the three labels GetLabel serves by title, and they also
        /// appear in FullVersion and in the model row written by Index.
        /// </summary>
        public string Stage { get; set; } = "";
        public string Revision { get; set; } = "";
        public string Version { get; set; } = "";

        /// <summary>
        /// Release and Milestone are served through their own interface getters instead of
        /// GetLabel.
        /// </summary>
        public string Release { get; set; } = "";
        public string Milestone { get; set; } = "";

        public string ArchivingStatus { get; set; } = "";

        /// <summary>
        /// This list is the single source for the component rows, the attribute rows and the
        /// statistics. Its Count is also stored as ModelComponents and is the divisor for
        /// ModelCoverage in Index.
        /// </summary>
        public List<Component> Components { get; set; } = new List<Component>();
        public string IndexedBy { get; set; } = "";

        #region Construction

        /// <summary>
        /// Leaves _ModelId at -1 and _ModelKey null until LoadFile or Index fills them.
        /// </summary>
        public Model(int ProjectId)
        {
            this.ProjectId = ProjectId;
        }

        /// <summary>
        /// For a model that is already stored. IndexRecall still takes its model id from the
        /// monitor, not from this field.
        /// </summary>
        public Model(int ProjectId, long ModelId, string ModelKey)
        {
            this.ProjectId = ProjectId;
            this._ModelId = ModelId;
            this._ModelKey = ModelKey;
        }

        #endregion Construction

        #region FileIO

        /// <summary>
        /// Copies file metadata and versioning flags from a TallaNexFile. This also sets ModelKey, and
        /// through ResourceAddress it sets LocalFilePath.
        /// </summary>
        public void LoadFile(TallaNexFile mf)
        {
            // ModelKey has no setter, so this line and the second constructor are the only places
            // it gets a value.
            _ModelKey = mf.ModelKey;

            // Assigned through the property, not the backing field, so the setter also recomputes
            // _LocalFilePath.
            ResourceAddress = mf.ResourceAddress;
            ReceivedDate = mf.TimeCreated;
            // Only ModifiedDate goes through the TruncatedDate extension. ReceivedDate keeps
            // TimeCreated unchanged.
            ModifiedDate = mf.TimeLastModified.TruncatedDate();
            FileSize = mf.FileSize;

            Author = mf.Author;
            Area = mf.Area;
            Discipline = mf.Discipline;

            Stage = mf.Stage;
            Revision = mf.Revision;
            Version = mf.Version;

            Release = mf.Release;
            Milestone = mf.Milestone;

            // The IsFile flags are copied as given. Nothing in this class reads them.
            IsFileStage = mf.IsFileStage;
            IsFileRevision = mf.IsFileRevision;
            IsFileVersion = mf.IsFileVersion;
            IsFileRelease = mf.IsFileRelease;
            IsFileMilestone = mf.IsFileMilestone;
        }

        #endregion FileIO

        #region Properties

        private string _ModelKey;

        /// <summary>
        /// Returns -1 until Index stores the id returned by the insert, unless the three-argument
        /// constructor supplied one.
        /// </summary>
        public long ModelId
        {
            get { return _ModelId; }
        }

        public string ModelKey
        {
            get { return this._ModelKey; }
        }

        public DateTime ReceivedDate { get; set; }

        public bool IsFileStage { get; set; }
        public bool IsFileRevision { get; set; }
        public bool IsFileVersion { get; set; }

        /// <summary>
        /// Explicit interface members that hand out the plain label strings without any formatting.
        /// </summary>
        string IVersionable.GetReleaseLabel() => Release;
        public bool IsFileRelease { get; set; }
        string IVersionable.GetMilestoneLabel() => Milestone;
        public bool IsFileMilestone { get; set; }

        public DateTime? ArchivedDate { get; set; }

        public DateTime ModifiedDate { get; set; }
        /// <summary>
        /// ModifiedDate, already truncated by LoadFile, serves as the base date for IVersionable.
        /// </summary>
        DateTime IVersionable.GetBaseDate() => ModifiedDate;
        /// <summary>
        /// Empty labels print as nothing after the equals sign, for example "Stage=S2, Rev=, Ver=3,
        /// ...". The format puts a colon, not a space, between the day and the hour.
        /// </summary>
        public string FullVersion { get => String.Format("Stage={0}, Rev={1}, Ver={2}, Rel={3}, Milestone={4}, Date={5:yyyy-MM-dd:HH:mm}", Stage, Revision, Version, Release, Milestone, ModifiedDate); }

        /// <summary>
        /// Matches titles exactly and with case, so "stage", "Release" or any other title returns
        /// null.
        /// </summary>
        string IVersionable.GetLabel(string title)
        {
            switch (title)
            {
                case "Stage": return Stage;
                case "Revision": return Revision;
                case "Version": return Version;
                default: return null;
            }
        }

        /// <summary>
        /// Cache pair: _LocalFilePath is always derived from _ResourceAddress by the setter below
        /// and is never set on its own.
        /// </summary>
        private string _ResourceAddress;
        private string _LocalFilePath;

        public string ResourceAddress
        {
            get { return _ResourceAddress; }
            set
            {
                // Object.Equals accepts nulls on either side. Assigning the same address again
                // skips the ToLocalPath call and keeps the cached local path.
                if (!Object.Equals(_ResourceAddress, value))
                {
                    _ResourceAddress = value;
                    _LocalFilePath = ExplorerFileProvider.ToLocalPath(value);
                }
            }
        }

        /// <summary>
        /// Read-only; it changes only as a side effect of setting ResourceAddress.
        /// </summary>
        public string LocalFilePath
        {
            get { return _LocalFilePath; }
        }

        public long FileSize { get; set; }

        /// <summary>
        /// Get-only, set by both constructors, and stamped on every model, component, attribute and
        /// statistic row.
        /// </summary>
        public int ProjectId { get; }

        /// <summary>
        /// The bounds default to zero and keep those values in the model row unless ParseBounds
        /// runs before Index.
        /// </summary>
        public double MinX { get; set; } = 0;
        public double MinY { get; set; } = 0;
        public double MinZ { get; set; } = 0;

        public double MaxX { get; set; } = 0;
        public double MaxY { get; set; } = 0;
        public double MaxZ { get; set; } = 0;

        /// <summary>
        /// Reads the unit scale factor once and multiplies all six coordinates by it. With a factor
        /// of 2, a box from (10, 0, -5) to (12, 4, 1) is stored as (20, 0, -10) to (24, 8, 2).
        /// </summary>
        public void ParseBounds(BoundingBox3D box)
        {
            double scaleFactor = NavisworksExtensions.UnitScaleFactor();
            this.MinX = box.Min.X * scaleFactor;
            this.MinY = box.Min.Y * scaleFactor;
            this.MinZ = box.Min.Z * scaleFactor;
            this.MaxX = box.Max.X * scaleFactor;
            this.MaxY = box.Max.Y * scaleFactor;
            this.MaxZ = box.Max.Z * scaleFactor;
        }
        public DateTime IndexedDate { get; set; }

        #endregion Properties

        #region Write
        /// <summary>
        /// Matched as a substring of SqlException.Message in the exception filters. Only that
        /// server message is turned into an ArgumentException listing column lengths; other SQL
        /// errors pass straight to the outer catch.
        /// </summary>
        private const string SQL_EX_TRUNCATE = "String or binary data would be truncated";  // used to catch database error in indexing queries
        /// <summary>
        /// -1 means not yet inserted; Index overwrites it with the id returned by the Model_Add
        /// query.
        /// </summary>
        private long _ModelId = -1;

        /// <summary>
        /// Writes the whole model in one transaction: the model row, then components, then
        /// attributes, then statistics. It returns the new model id only after the commit succeeds.
        /// Any exception rolls everything back and is rethrown as an Exception naming the model
        /// key.
        /// </summary>
        public long Index(string ConnectionString, string Schema, int TimeoutSeconds, IndexMonitor monitor, Progress p = null)
        {
            // Holds the label of the current step. It is shared by the monitor calls and the
            // progress sub-operations, and is reassigned before each phase.
            string subop = "Inserting Model";

            // Compute the stats (this has the side-effect that it also validate the attributes from the rules)...
            monitor.StartOperation(OperationType.Processing, "Computing attributes stats");

            // Statistics are built before any connection opens, and forceRecalculate makes them
            // reflect the current Components rather than an earlier cached list.
            List<AttributeStat> stats = ComputeAttributesStats(forceRecalculate: true);

            monitor.StartOperation(OperationType.DatabaseIO, subop);

            // Captured up front so the catch block can name the model even if something later
            // fails.
            string modelKey = ModelKey;

            using (SqlConnection con = new SqlConnection(ConnectionString))
            {
                con.Open();

                // The insert, the three bulk copies and the id lookup all share this transaction,
                // so nothing is visible to other sessions until the commit.
                using (SqlTransaction trans = con.BeginTransaction())
                using (SqlCommand cmd = new SqlCommand(String.Format(Properties.Resources.Model_Add, Schema), con) { Transaction = trans, CommandTimeout = TimeoutSeconds })
                {
                    try
                    {
                        // Each BeginSubOperation is paired with an EndSubOperation before the next
                        // one starts. The finally block closes whichever sub-operation is still
                        // open when the method exits.
                        p?.BeginSubOperation(0.01, "Writing model info into the databse");

                        // Parameter names must match those in the Model_Add resource text, which
                        // is formatted with the schema as placeholder {0}.
                        cmd.Parameters.AddWithValue("@ProjectId", ProjectId);
                        cmd.Parameters.AddWithValue("@ModelKey", ModelKey);

                        cmd.Parameters.AddWithValue("@Stage", Stage);
                        cmd.Parameters.AddWithValue("@Revision", Revision);
                        cmd.Parameters.AddWithValue("@Version", Version);

                        cmd.Parameters.AddWithValue("@Release", Release);
                        cmd.Parameters.AddWithValue("@Milestone", Milestone);

                        cmd.Parameters.AddWithValue("@Author", Author);
                        cmd.Parameters.AddWithValue("@Discipline", Discipline);
                        cmd.Parameters.AddWithValue("@Area", Area);

                        cmd.Parameters.AddWithValue("@ReceivedDate", ReceivedDate);
                        cmd.Parameters.AddWithValue("@ModifiedDate", ModifiedDate);

                        // The stored file path is ResourceAddress, not the derived LocalFilePath.
                        cmd.Parameters.AddWithValue("@FilePath", ResourceAddress);
                        cmd.Parameters.AddWithValue("@FileSize", FileSize);

                        cmd.Parameters.AddWithValue("@MinX", MinX);
                        cmd.Parameters.AddWithValue("@MinY", MinY);
                        cmd.Parameters.AddWithValue("@MinZ", MinZ);

                        cmd.Parameters.AddWithValue("@MaxX", MaxX);
                        cmd.Parameters.AddWithValue("@MaxY", MaxY);
                        cmd.Parameters.AddWithValue("@MaxZ", MaxZ);

                        // The query's first column must come back as a boxed long; any other type,
                        // or no row at all, fails this cast and ends in the outer catch with a
                        // rollback.
                        _ModelId = (long)cmd.ExecuteScalar();
                        // A negative id is rejected before any component is written, so -1 can
                        // never reach the Component table.
                        if (ModelId < 0) throw new Exception("Invalid model id returned");

                        subop = $"Building components table for modelid {ModelId}";
                        p?.EndSubOperation();
                        p?.BeginSubOperation(0.05, subop);

                        monitor.StartOperation(OperationType.Processing, subop);

                        // Write Components to SQL (NB: the table is assumed to exist)

                        DataTable d_c = new DataTable();

                        // Columns added without a type default to string. The table is staging
                        // only, and its column names are the mapping sources for the bulk copy.
                        d_c.Columns.Add("ModelId", typeof(long));
                        d_c.Columns.Add("ProjectId", typeof(int));
                        d_c.Columns.Add("Name");
                        d_c.Columns.Add("Path");
                        d_c.Columns.Add("Type");

                        // Component bounds are staged as single precision, unlike the model's own
                        // double bounds.
                        d_c.Columns.Add("MinX", typeof(Single));
                        d_c.Columns.Add("MinY", typeof(Single));
                        d_c.Columns.Add("MinZ", typeof(Single));
                        d_c.Columns.Add("MaxX", typeof(Single));
                        d_c.Columns.Add("MaxY", typeof(Single));
                        d_c.Columns.Add("MaxZ", typeof(Single));

                        // MeshHash is text; the glTF and binary mesh payloads are raw byte arrays.
                        d_c.Columns.Add("MeshHash");
                        d_c.Columns.Add("MeshGltf", typeof(byte[]));
                        d_c.Columns.Add("MeshBin", typeof(byte[]));

                        foreach (Component c in Components)
                        {
                            // Values are positional and must follow the column order added above.
                            // Every row repeats the model and project ids.
                            d_c.Rows.Add(new object[]
                                {
                                ModelId, ProjectId, c.Name, c.Path, c.Type,
                                c.MinX, c.MinY, c.MinZ, c.MaxX, c.MaxY, c.MaxZ,
                                c.MeshHash, c.MeshGltfBytes, c.MeshBinBytes
                             });
                        }

                        // Kept for the messages and reused as ModelComponents for every statistic
                        // row.
                        int components = Components.Count;

                        // Insert Components into SQL
                        subop = $"Writing info for {components} components into the database";
                        p?.EndSubOperation();
                        p?.BeginSubOperation(0.1, subop);

                        monitor.StartOperation(OperationType.DatabaseIO, subop);

                        try
                        {
                            // Passing the open connection and transaction enlists the bulk copy in
                            // the same transaction. Rows go to the server in batches of 10000.
                            using (SqlBulkCopy copy = new SqlBulkCopy(con, SqlBulkCopyOptions.Default, trans)
                            {
                                BulkCopyTimeout = TimeoutSeconds,
                                BatchSize = 10000,
                                DestinationTableName = $"[{Schema}].[Component]"
                            })
                            {
                                // Mappings are by name on both sides, so the destination's column
                                // order does not matter. Destination columns left unmapped, such
                                // as the generated ComponentId, are filled by the server.
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("ModelId", "ModelId"));
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("ProjectId", "ProjectId"));
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("Name", "Name"));
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("Path", "Path"));
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("Type", "Type"));
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("MinX", "MinX"));
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("MinY", "MinY"));
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("MinZ", "MinZ"));
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("MaxX", "MaxX"));
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("MaxY", "MaxY"));
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("MaxZ", "MaxZ"));

                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("MeshHash", "MeshHash"));
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("MeshGltf", "MeshGltf"));
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("MeshBin", "MeshBin"));

                                copy.WriteToServer(d_c);
                            }
                        }
                        catch (SqlException ex) when (ex.Message.Contains(SQL_EX_TRUNCATE))
                        {
                            // Rethrows with each string column's longest value, for example "Name:
                            // Max=212; Path: Max=1840". The outer catch then wraps this message
                            // again with the model key.
                            throw new ArgumentException(@"String or binary data would be truncated: " + TableStringFieldsStats(d_c), ex);
                        }
                        // Read Components back from SQL (we could do it using SqlBulkCopy.WriteToServer ID call back, but it would break when this feature is used inside a function call from TallaNex>SQL, even though it would work from the TallaNex workflow
                        subop = $"Building ids loolup table for {components} components";
                        p?.EndSubOperation();
                        p?.BeginSubOperation(0.05, subop);

                        monitor.StartOperation(OperationType.Processing, subop);

                        // Building the ComponentID table to refer to when exporting Attributes
                        DataTable d_cid = new DataTable();
                        // Lookup table from component path to the database id, used to give each
                        // attribute row its ComponentId.
                        d_cid.Columns.Add("ComponentId", typeof(long));
                        d_cid.Columns.Add("Path");

                        // Component_Get is formatted with the schema as {0} and the model id as
                        // {1} directly into the SQL text.
                        using (SqlDataAdapter ada = new SqlDataAdapter(String.Format(Properties.Resources.Component_Get, Schema, ModelId), con))
                        {
                            // A command on a connection with a pending local transaction must
                            // carry that transaction. This also lets the select see the
                            // uncommitted component rows inserted above.
                            ada.SelectCommand.Transaction = trans;
                            ada.Fill(d_cid);
                        }

                        // Counts only valid attributes, matching the rows written below, and
                        // serves as the denominator for progress updates.
                        int attributesCount = Components.Sum(c => c.ValidAttributesCount);
                        p?.EndSubOperation();
                        p?.BeginSubOperation(0.1, $"Building table for {attributesCount} attributes");

                        // Insert all Attributes into the SQL table
                        DataTable d_a = new DataTable();

                        // Attribute staging columns, mapped by name to the Attribute table further
                        // down.
                        d_a.Columns.Add("ComponentId", typeof(long));
                        d_a.Columns.Add("ModelId", typeof(long));
                        d_a.Columns.Add("ProjectId", typeof(int));
                        d_a.Columns.Add("CategoryIndex", typeof(int));

                        d_a.Columns.Add("Category");
                        d_a.Columns.Add("Property");
                        d_a.Columns.Add("Value");
                        d_a.Columns.Add("Unit");

                        d_a.Columns.Add("Type");
                        d_a.Columns.Add("Inherited", typeof(int));

                        // Declared as double so that p_i / attributesCount is a fraction rather
                        // than an integer division.
                        double p_i = 0;

                        // Each attribute finds its component id by its parent's path. Single
                        // quotes are doubled for the DataTable.Select expression, so O'Neil
                        // becomes 'O''Neil'. If no row matches, indexing [0] throws and the
                        // transaction rolls back. If several rows match, the first one is used.
                        foreach (Attribute att in Components.SelectMany(c => c.ValidAttributes))
                        {
                            d_a.Rows.Add(new object[] {
                                d_cid.Select("Path='"+ att.Parent.Path?.Replace("'", "''") + "'")[0]["ComponentId"], ModelId, ProjectId, att.CategoryIndex,
                                att.Category, att.Property, att.ValueAsString, att.Unit,
                                att.Type.Name, att.Inherited });

                            // Reports progress every 100 rows. At row 300 of 1200 attributes this
                            // reports 0.25.
                            if (++p_i % 100 == 0) p?.Update(p_i / attributesCount);
                        }

                        // Insert Attributes into SQL
                        subop = $"Writing info for {attributesCount} attributes into the database. Can take a while.";
                        p?.EndSubOperation();
                        p?.BeginSubOperation(0.8, subop);

                        monitor.StartOperation(OperationType.DatabaseIO, subop);

                        try
                        {
                            // Same enlistment as the component copy, so the attributes commit or
                            // roll back together with the model row.
                            using (SqlBulkCopy copy = new SqlBulkCopy(con, SqlBulkCopyOptions.Default, trans)
                            {
                                BulkCopyTimeout = TimeoutSeconds,
                                BatchSize = 10000,
                                DestinationTableName = $"[{Schema}].[Attribute]"
                            })
                            {
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("ComponentId", "ComponentId"));
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("ModelId", "ModelId"));
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("ProjectId", "ProjectId"));
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("CategoryIndex", "CategoryIndex"));
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("Category", "Category"));
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("Property", "Property"));
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("Value", "Value"));
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("Unit", "Unit"));
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("Type", "Type"));
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("Inherited", "Inherited"));

                                copy.WriteToServer(d_a);
                            }

                        }
                        catch (SqlException ex) when (ex.Message.Contains(SQL_EX_TRUNCATE))
                        {
                            throw new ArgumentException(@"String or binary data would be truncated: " + TableStringFieldsStats(d_a), ex);
                        }

                        // The number of distinct Category and Property pairs found across all
                        // attributes, including invalid ones.
                        int statsCount = stats.Count;

                        p?.EndSubOperation();
                        p?.BeginSubOperation(0.3, $"Building table for {statsCount} attributes statistics");

                        // Insert AttributeStatistics into the SQL table
                        DataTable d_s = new DataTable();

                        // Statistics staging columns; the numeric-only aggregates are typed double
                        // so they can hold DBNull.
                        d_s.Columns.Add("ModelId", typeof(long));
                        d_s.Columns.Add("ProjectId", typeof(int));
                        d_s.Columns.Add("Category");
                        d_s.Columns.Add("Property");
                        d_s.Columns.Add("InclusionStatus");

                        d_s.Columns.Add("Sample");
                        d_s.Columns.Add("NonNumericSample");
                        d_s.Columns.Add("Unit");
                        d_s.Columns.Add("IsNumeric", typeof(bool));

                        d_s.Columns.Add("ModelComponents", typeof(int));
                        d_s.Columns.Add("AssignedComponents", typeof(int));
                        d_s.Columns.Add("ModelCoverage", typeof(double));

                        d_s.Columns.Add("ValuesCount", typeof(int));
                        d_s.Columns.Add("NumericValuesCount", typeof(int));
                        d_s.Columns.Add("DistinctValuesCount", typeof(int));
                        d_s.Columns.Add("Unicity", typeof(double));

                        d_s.Columns.Add("DuplicateAssignments", typeof(int));
                        d_s.Columns.Add("ConflictingAssignments", typeof(int));

                        d_s.Columns.Add("Min", typeof(double));
                        d_s.Columns.Add("Max", typeof(double));

                        d_s.Columns.Add("Sum", typeof(double));
                        d_s.Columns.Add("Average", typeof(double));
                        d_s.Columns.Add("Median", typeof(double));
                        d_s.Columns.Add("Stdv", typeof(double));

                        foreach (AttributeStat s in stats)
                        {
                            // ModelCoverage is assigned components over all components: 45 of 60
                            // gives 0.75. Unicity is distinct values over assigned components: 9
                            // distinct over 45 gives 0.2. Sum, Average, Median and Stdv become
                            // DBNull for non-numeric attributes, while Min and Max are always
                            // passed through.
                            d_s.Rows.Add(new object[]
                            {
                            ModelId, ProjectId, s.Category, s.Property, s.InclusionStatus().ToString(),
                            s.Sample(), s.NonNumericSample(), s.Unit(), s.IsNumeric(),
                            components, s.Components(), s.Components()*1.0/components,
                            s.ValuesCount(), s.NumericValuesCount(), s.DistinctValuesCount(), s.DistinctValuesCount()*1.0/s.Components(),
                            s.DuplicateAssignments, s.ConflictingAssignments,
                            s.Min(), s.Max(),
                            s.IsNumeric() ? s.Sum() : DBNull.Value,
                            s.IsNumeric() ? s.Average() : DBNull.Value,
                            s.IsNumeric() ? s.Median() : DBNull.Value,
                            s.IsNumeric() ? s.Stdv() : DBNull.Value
                            });
                        }

                        // Insert AttributeStatistics into SQL
                        subop = $"Writing stats for {statsCount} attributes into the database.";
                        p?.EndSubOperation();
                        // The last sub-operation stays open until the finally block ends it.
                        p?.BeginSubOperation(1.0, subop);

                        monitor.StartOperation(OperationType.DatabaseIO, subop);

                        try
                        {
                            using (SqlBulkCopy copy = new SqlBulkCopy(con, SqlBulkCopyOptions.Default, trans)
                            {
                                BulkCopyTimeout = TimeoutSeconds,
                                BatchSize = 10000,
                                DestinationTableName = $"[{Schema}].[AttributeStatistics]"
                            })
                            {
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("ModelId", "ModelId"));
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("ProjectId", "ProjectId"));
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("Category", "Category"));
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("Property", "Property"));

                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("InclusionStatus", "InclusionStatus"));
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("Sample", "Sample"));
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("NonNumericSample", "NonNumericSample"));
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("Unit", "Unit"));
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("IsNumeric", "IsNumeric"));

                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("ModelComponents", "ModelComponents"));
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("AssignedComponents", "AssignedComponents"));
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("ModelCoverage", "ModelCoverage"));

                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("ValuesCount", "ValuesCount"));
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("NumericValuesCount", "NumericValuesCount"));
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("DistinctValuesCount", "DistinctValuesCount"));
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("Unicity", "Unicity"));

                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("DuplicateAssignments", "DuplicateAssignments"));
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("ConflictingAssignments", "ConflictingAssignments"));

                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("Min", "Min"));
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("Max", "Max"));

                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("Sum", "Sum"));
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("Average", "Average"));
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("Median", "Median"));
                                copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("Stdv", "Stdv"));

                                copy.WriteToServer(d_s);
                            }

                            // Commits only after all three bulk copies have succeeded. A
                            // truncation error on the statistics copy therefore never commits.
                            trans.Commit();

                            // Returned from inside the try, so the finally still ends the progress
                            // sub-operation.
                            return ModelId;
                        }
                        catch (SqlException ex) when (ex.Message.Contains(SQL_EX_TRUNCATE))
                        {
                            throw new ArgumentException(@"String or binary data would be truncated: " + TableStringFieldsStats(d_s), ex);
                        }
                    }
                    catch (Exception ex)
                    {
                        // A failed rollback is swallowed so that the original error is still the
                        // one reported.
                        try
                        {
                            trans.Rollback();
                        } catch {} // Sometimes (error 211 on rare SQL clients) rollback is impossible. "This SqlTransaction has completed; it is no longer usable."

                        // The new Exception carries the model key and the original message text.
                        throw new Exception($"Indexing Error in:\r\n\tModel: {modelKey}\r\n" + ex.Message);
                    }
                    finally
                    {
                        p?.EndSubOperation();
                    }
                }
            }
        }

        /// <summary>
        /// Appends the valid attributes of an already indexed model and refreshes its statistic
        /// rows in one transaction. The model id comes from monitor.ModelId. The recalled
        /// attributes give the Category and Property pairs whose statistics were stored before;
        /// pairs that no longer occur are deleted.
        /// </summary>
        public void IndexRecall(string ConnectionString, string Schema, int TimeoutSeconds, IEnumerable<Attribute> recalled, IndexMonitor monitor, Progress p = null)
        {
            string subop;
            // The model id is read from the monitor; this instance's ModelId is not consulted
            // anywhere in the method.
            long modelId = monitor.ModelId;

            // Compute the stats (this has the side-effect that it also validate the attributes from the rules)...
            subop = "Computing attributes stats";
            monitor.StartOperation(OperationType.Processing, subop);

            // Forced recomputation, as in Index, so InclusionStatus reflects the current rules
            // before it is written back.
            List<AttributeStat> stats = ComputeAttributesStats(forceRecalculate: true);

            subop = "Recalling Model Attributes";
            monitor.StartOperation(OperationType.DatabaseIO, subop);

            string modelKey = ModelKey;

            using (SqlConnection con = new SqlConnection(ConnectionString))
            {
                con.Open();

                // One transaction covers the attribute insert and the statistic update and delete,
                // which are committed together at the end.
                using (SqlTransaction trans = con.BeginTransaction())
                using (SqlCommand cmd = new SqlCommand(String.Format(Properties.Resources.Model_Add, Schema), con) { Transaction = trans, CommandTimeout = TimeoutSeconds })
                {
                    try
                    {

                        // With no valid attributes, the lookup and the attribute copy are skipped,
                        // but the statistic update and delete below still run.
                        int attributesCount = Components.Sum(c => c.ValidAttributesCount);

                        if (attributesCount > 0)
                        {
                            // Write Components to SQL (NB: the table is assumed to exist)
                            int components = Components.Count;

                            subop = $"Building ids loolup table for {components} components";
                            monitor.StartOperation(OperationType.Processing, subop);
                            p?.BeginSubOperation(0.2, subop);

                            // Build the ComponentID table to refer to when exporting Attributes
                            DataTable d_cid = new DataTable();
                            d_cid.Columns.Add("ComponentId", typeof(long));
                            d_cid.Columns.Add("Path");

                            // Lookup of the component ids already stored for this model, read
                            // within the same transaction.
                            using (SqlDataAdapter ada = new SqlDataAdapter(String.Format(Properties.Resources.Component_Get, Schema, modelId), con))
                            {
                                ada.SelectCommand.Transaction = trans;
                                ada.Fill(d_cid);
                            }

                            p?.EndSubOperation();
                            p?.BeginSubOperation(0.1, $"Building table for {attributesCount} attributes");

                            // Insert all Attributes into the SQL table
                            DataTable d_a = new DataTable();

                            d_a.Columns.Add("ComponentId", typeof(long));
                            d_a.Columns.Add("ModelId", typeof(long));
                            d_a.Columns.Add("ProjectId", typeof(int));
                            d_a.Columns.Add("CategoryIndex", typeof(int));

                            d_a.Columns.Add("Category");
                            d_a.Columns.Add("Property");
                            d_a.Columns.Add("Value");
                            d_a.Columns.Add("Unit");

                            d_a.Columns.Add("Type");
                            d_a.Columns.Add("Inherited", typeof(int));

                            // Components are processed one at a time so each path must resolve to
                            // exactly one stored row. Zero matches or several matches throw
                            // ArgumentException, which the outer catch wraps and rolls back.
                            foreach (Component c in Components)
                            {
                                DataRow[] d_c_ids = d_cid.Select("Path='" + c.Path?.Replace("'", "''") + "'");
                                if (d_c_ids == null || d_c_ids.Count() == 0)
                                {
                                    throw new ArgumentException($"Component at path '{c.Path}' cannot be found in the database for model {modelId} and cannot be recalled." +
                                        "If this is due to indexing rule having changed since the first indexing, the model need to be deleted and re-indexed entirely.");
                                }
                                else if (d_c_ids.Count() > 1)
                                {
                                    throw new ArgumentException($"Component at path '{c.Path}' has duplicate instances in the database for model {modelId} and cannot be recalled." +
                                        "The model may need to be deleted and re-indexed entirely.");
                                };

                                // Resolved once per component and shared by all of its attributes.
                                long id = (long)d_c_ids[0]["ComponentId"];

                                foreach (Attribute att in c.ValidAttributes)
                                {
                                    d_a.Rows.Add(new object[] {
                                id, modelId, ProjectId, att.CategoryIndex,
                                att.Category, att.Property, att.ValueAsString, att.Unit,
                                att.Type.Name, att.Inherited });
                                }
                            }

                            p?.EndSubOperation();

                            // Insert Attributes into SQL
                            subop = $"Writing info for {attributesCount} attributes into the database. Can take a while.";
                            monitor.StartOperation(OperationType.DatabaseIO, subop);
                            p?.BeginSubOperation(0.1, subop);

                            // Truncation on this copy is reported with column lengths, just as in
                            // Index.
                            try
                            {
                                using (SqlBulkCopy copy = new SqlBulkCopy(con, SqlBulkCopyOptions.Default, trans)
                                {
                                    BulkCopyTimeout = TimeoutSeconds,
                                    BatchSize = 10000,
                                    DestinationTableName = "[" + Schema + "].[Attribute]"
                                })
                                {
                                    copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("ComponentId", "ComponentId"));
                                    copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("ModelId", "ModelId"));
                                    copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("ProjectId", "ProjectId"));
                                    copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("CategoryIndex", "CategoryIndex"));
                                    copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("Category", "Category"));
                                    copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("Property", "Property"));
                                    copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("Value", "Value"));
                                    copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("Unit", "Unit"));
                                    copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("Type", "Type"));
                                    copy.ColumnMappings.Add(new SqlBulkCopyColumnMapping("Inherited", "Inherited"));

                                    copy.WriteToServer(d_a);
                                }
                            }
                            catch (SqlException ex) when (ex.Message.Contains(SQL_EX_TRUNCATE))
                            {
                                throw new ArgumentException(@"String or binary data would be truncated: " + TableStringFieldsStats(d_a), ex);
                            }
                        }

                        // Used only in messages; this is the number of recalled attributes, not
                        // the number of fresh statistics.
                        int statsCount = recalled.Count();

                        p?.EndSubOperation();
                        p?.BeginSubOperation(0.1, $"Building table for {statsCount} attributes statistics");

                        // Insert AttributeStatistics into the SQL table
                        DataTable d_s = new DataTable();

                        // Only the key columns and InclusionStatus are staged, because these are
                        // the only values the update and delete commands bind.
                        d_s.Columns.Add("ModelId", typeof(long));
                        d_s.Columns.Add("Category");
                        d_s.Columns.Add("Property");
                        d_s.Columns.Add("InclusionStatus");

                        // We only update the InclusionStatus, which is the only attribute that can change after an attribute has been recalled
                        // (then we delete stats not recalled)
                        if (stats != null)
                        {
                            foreach (AttributeStat s in stats)
                            {
                                // AcceptChanges makes the new row Unchanged, which SetModified
                                // requires, and SetModified then marks it Modified. The adapter
                                // has no InsertCommand, so it must see these rows as updates, not
                                // as new rows.
                                DataRow row = d_s.Rows.Add(new object[]
                                {
                                modelId, s.Category, s.Property, s.InclusionStatus().ToString()
                                });
                                row.AcceptChanges();
                                row.SetModified();
                            }
                        }

                        // Clean up stats by deleting all AttributeStat not found in the _Recalled_ AttributeStats
                        // For instance, indexing rules could have changed between first index and recall.
                        var d_s_zombies = recalled.Where(x => !stats.Any(s => s.Category == x.Category && s.Property == x.Property));
                        if (d_s_zombies != null && d_s_zombies.Count() > 0)
                        {
                            monitor.WriteLogLine($"Deleting {d_s_zombies.Count()} zombie stats");
                            foreach (Attribute zombie in d_s_zombies)
                            {
                                // The row is accepted and then deleted so that the adapter runs
                                // DeleteCommand with its original values. NotAssessed only fills
                                // the InclusionStatus column, which the delete parameters do not
                                // bind.
                                DataRow row = d_s.Rows.Add(new object[]
                                {
                                modelId, zombie.Category, zombie.Property, InclusionStatuses.NotAssessed.ToString()
                                });
                                row.AcceptChanges();
                                row.Delete();
                            }
                        }

                        p?.EndSubOperation();

                        // Insert AttributeStatistics into SQL
                        subop = $"Updating stats for {statsCount} recalled attributes.";
                        monitor.StartOperation(OperationType.DatabaseIO, subop);
                        p?.BeginSubOperation(0.1, subop);

                        try
                        {
                            // Command texts come from resources formatted with the schema.
                            // UpdatedRowSource must be None or OutputParameters when
                            // UpdateBatchSize is greater than one, otherwise the adapter rejects
                            // the batch.
                            using (SqlCommand delCmd = new SqlCommand(String.Format(Properties.Resources.AttributeStatistics_Delete, Schema), con)
                            {
                                CommandTimeout = TimeoutSeconds,
                                Transaction = trans,
                                UpdatedRowSource = UpdateRowSource.None
                            })
                            using (SqlCommand updCmd = new SqlCommand(String.Format(Properties.Resources.AttributeStatistics_Update, Schema), con)
                            {
                                CommandTimeout = TimeoutSeconds,
                                Transaction = trans,
                                UpdatedRowSource = UpdateRowSource.None
                            })
                            {
                                // Each parameter takes its value from the named source column of
                                // the row being sent.
                                delCmd.Parameters.Add("@ModelId", SqlDbType.BigInt, 1, "ModelId");
                                delCmd.Parameters.Add("@Category", SqlDbType.NVarChar, 100, "Category");
                                delCmd.Parameters.Add("@Property", SqlDbType.NVarChar, 120, "Property");

                                updCmd.Parameters.Add("@ModelId", SqlDbType.BigInt, 1, "ModelId");
                                updCmd.Parameters.Add("@Category", SqlDbType.NVarChar, 100, "Category");
                                updCmd.Parameters.Add("@Property", SqlDbType.NVarChar, 120, "Property");
                                updCmd.Parameters.Add("@InclusionStatus", SqlDbType.NVarChar, 100, "InclusionStatus");

                                // Update walks d_s by row state, sending Modified rows to updCmd
                                // and Deleted rows to delCmd, up to 1000 commands per batch.
                                using (var ada = new SqlDataAdapter
                                {
                                    UpdateCommand = updCmd,
                                    DeleteCommand = delCmd,
                                    UpdateBatchSize = 1000
                                })
                                {
                                    ada.Update(d_s);
                                }
                            }

                            // Commits attributes and statistic changes together; any earlier throw
                            // leaves both uncommitted.
                            trans.Commit();
                        }
                        catch (SqlException ex) when (ex.Message.Contains(SQL_EX_TRUNCATE))
                        {
                            throw new ArgumentException(@"String or binary data would be truncated: " + TableStringFieldsStats(d_s), ex);
                        }
                    }
                    catch (Exception ex)
                    {
                        try
                        {
                            trans.Rollback();
                        } catch { } // Sometimes (error 211 on rare SQL clients) rollback is impossible. "This SqlTransaction has completed; it is no longer usable."

                        // Same wrapping as in Index, with a distinct prefix so recall failures can
                        // be told apart.
                        throw new Exception($"Indexing Recall Error in:\r\n\tModel: {modelKey}\r\n" + ex.Message);
                    }
                    finally
                    {
                        p?.EndSubOperation();
                    }
                }
            }
        }
        #endregion Write


        #region Attributes Stats
        /// <summary>
        /// Holds the last computed list. Every call with forceRecalculate replaces it entirely
        /// rather than merging into it.
        /// </summary>
        private List<AttributeStat> _CachedStats = null;

        // NB: many operations (like querying multiple times the stats) require to compute all stats.
        public List<AttributeStat> ComputeAttributesStats(bool forceRecalculate = true)
        {
            // Reuses the cache only when forceRecalculate is false and a list already exists; the
            // default of true always rebuilds it.
            if (forceRecalculate || _CachedStats == null)
            {
                Dictionary<string, AttributeStat> stats = new Dictionary<string, AttributeStat>();
                foreach (Component c in Components)
                {
                    foreach (Attribute a in c.Attributes)
                    {
                        // Groups by FullName over all Attributes, not just the valid ones. The
                        // first attribute seen supplies the Category and Property of each new
                        // group.
                        if (!stats.ContainsKey(a.FullName)) stats.Add(a.FullName, new AttributeStat(a.Category, a.Property));
                        stats[a.FullName].AddValue(a);
                    }
                }
                _CachedStats = stats.Values.ToList();
                // ComputeStats runs only after every value has been added, so each aggregate sees
                // its complete group.
                _CachedStats.ForEach(s => s.ComputeStats());
            }
            return _CachedStats;
        }
        #endregion Attributes Stats


        #region Utilities
        /// <summary>
        /// Builds one "Column: Max=n" entry for each string column, joined by "; ", to show which
        /// column overflowed. Cells holding DBNull convert to an empty string and count as length
        /// 0.
        /// </summary>
        private static string TableStringFieldsStats(DataTable t)
        {
            // for debugging
            StringBuilder sb = new StringBuilder();
            foreach (DataColumn c in t.Columns)
            {
                if (c.DataType != typeof(string)) continue;

                // Measures the length of the text form of every row in the column, so its cost
                // grows with the size of the table.
                long max = t.Rows.Cast<DataRow>().Select(r => r[c].ToString().Length).Max();

                if (sb.Length > 0) sb.Append("; ");
                sb.Append($"{c.ColumnName}: Max={max}");
            }
            return sb.ToString();
        }
        #endregion Utilities

        public override string ToString()
        {
            return $"m: {ModelKey} @{FullVersion}";
        }
    }
}
