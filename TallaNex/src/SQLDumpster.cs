/*
 * Reads and writes indexing data in SQL Server for the Dumpster base class: projects,
 * repositories, model records, unit parsing options, attribute rules and post-indexing tasks. Each
 * data method runs SQL text from the project resources, usually with the schema name formatted
 * into it and values passed as parameters. Each one opens its own connection, from the instance's
 * ConnectionString and Schema or from explicit arguments in the static overloads, and closes it
 * before returning. It also builds an upgrade script from embedded migration resources and either
 * writes it to a file or runs it batch by batch in one transaction. An assembly resolve handler is
 * registered once per process to load dependency DLLs from folders near the executing assembly.
 */
using Microsoft.Data.SqlClient;
using TallaNex.Properties;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Reflection;
using System.Diagnostics;
using System.Collections;
using System.IO;
using System.Runtime.CompilerServices;

[assembly: InternalsVisibleTo("TallaNex-Tests")]
namespace TallaNex
{
    /// <summary>
    /// SQL Server implementation of Dumpster. Instance methods delegate to static overloads that
    /// take the connection string and schema explicitly, so callers without an instance can run the
    /// same queries.
    /// </summary>
    public class SQLDumpster : Dumpster
    {
        /// <summary>
        /// Shared by every instance. Once set, later constructors skip subscribing, so the resolve
        /// and exit handlers are attached only once per process.
        /// </summary>
        private static bool _isResolvingAssemblies = false;
        /// <summary>
        /// Folder of the executing assembly with a trailing backslash, so the relative folders in
        /// _refPaths and a file name can be appended directly. For example, C:\App\ + Dependencies\
        /// + Foo.dll.
        /// </summary>
        private static string _localPath = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location) + @"\";
        /// <summary>
        /// Probe order used by ResolveAssembly: the assembly's own folder, then its Dependencies
        /// subfolder, then a Dependencies folder beside its parent. The first file that exists is
        /// loaded.
        /// </summary>
        private static string[] _refPaths = { @"", @"Dependencies\", @"..\Dependencies\" };
        /// <summary>
        /// 1753-01-01 is the lowest value SQL Server's datetime type accepts. AlreadyIndexed raises
        /// earlier ModifiedDate values to it before sending them as a parameter.
        /// </summary>
        private static DateTime MIN_DATE = new DateTime(1753, 1, 1);

        /// <summary>
        /// Post-indexing step that runs a stored procedure in the dumpster schema, named after the
        /// task with "Update" appended, passing the model id.
        /// </summary>
        public class PostIndexingSQLTask : PostIndexingTask
        {
            /// <summary>
            /// Passed to SqlCommand.CommandTimeout, which counts seconds; 0 means no limit.
            /// </summary>
            private int _timeOut;
            private string _SQL;
            private string _conString;
            /// <summary>
            /// The EXEC text is built once here, and nothing touches the database until Run is
            /// called.
            /// </summary>
            public PostIndexingSQLTask(string name, string schema, string conString, int timeOut) : base(name)
            {
                _timeOut = timeOut;
                _conString = conString;
                // Any ']' is doubled so the identifier stays inside its brackets, and spaces are
                // removed from the task name. For example, task "Clash Check" in schema "TallaNex"
                // gives EXEC [TallaNex].[ClashCheckUpdate] @modelId.
                _SQL = "EXEC [" + schema?.Replace("]", "]]") + "].[" + name.Replace(" ", "").Replace("]", "]]") + "Update] @modelId";
            }
            /// <summary>
            /// Opens a fresh connection on every call, so runs share no connection state. Any
            /// failure from Open or ExecuteNonQuery propagates to the caller after the using blocks
            /// dispose the command and connection.
            /// </summary>
            public override void Run(long modelId)
            {
                using (SqlConnection con = new SqlConnection(_conString))
                using (SqlCommand cmd = new SqlCommand(_SQL, con) {
                        CommandTimeout = _timeOut
                    })
                {
                    // Supplies the value for the @modelId placeholder that the constructor wrote
                    // into _SQL.
                    cmd.Parameters.Add(new SqlParameter("@modelId", modelId));
                    con.Open();
                    cmd.ExecuteNonQuery();
                }
            }
        }
        /// <summary>
        /// Leaves ConnectionString and Schema unset. They must be assigned through the properties
        /// before any instance data method is called.
        /// </summary>
        public SQLDumpster()
        {
            initializeAssemblyResolution();
        }

        /// <summary>
        /// Stores the connection target and schema used by every instance method, then makes sure
        /// dependency resolution is hooked.
        /// </summary>
        public SQLDumpster (string ConnectionString, string Schema) 
        {
            this.ConnectionString = ConnectionString;
            this.Schema = Schema;
            initializeAssemblyResolution();
        }

        /// <summary>
        /// Called from both constructors. The static flag makes every call after the first a no-op.
        /// </summary>
        private static void initializeAssemblyResolution()
        {
            if (!_isResolvingAssemblies)
            {
                // The runtime raises AssemblyResolve only after its normal probing fails, so this
                // handler is a fallback, not an override.
                AppDomain.CurrentDomain.AssemblyResolve += ResolveAssembly;
                // ProcessExit detaches both handlers when the process ends.
                AppDomain.CurrentDomain.ProcessExit += ProcessExit;
                _isResolvingAssemblies = true;
            }
        }

        private static Assembly ResolveAssembly(object sender, ResolveEventArgs e)
        {
            try
            {
                string assemblyFilename = e.Name.Split(',')[0];
                // Satellite resource assemblies are not probed. Returning null lets the runtime
                // fall back to its neutral resources.
                if (assemblyFilename.EndsWith(".resources")) return null;
                assemblyFilename += ".dll";

                foreach (var path in _refPaths)
                {
                    string assemblyPath = _localPath + path + assemblyFilename;

                    if (!File.Exists(assemblyPath)) continue;
                    // LoadFile loads the file at exactly this path.
                    return Assembly.LoadFile(assemblyPath);
                }
            }
            catch
            {
            }

            // Reached when no probe folder has the file or when anything above threw, because the
            // catch swallows every exception. Null tells the runtime this handler could not supply
            // the assembly.
            return null;
        }

        /// <summary>
        /// Runs once at process exit and removes the handlers added by
        /// initializeAssemblyResolution.
        /// </summary>
        private static void ProcessExit(object sender, EventArgs e)
        {
            AppDomain.CurrentDomain.AssemblyResolve -= ResolveAssembly;
            AppDomain.CurrentDomain.ProcessExit -= ProcessExit;
        }

        /// <summary>
        /// Returns the first column of every row from Dumpster_Get as a string, or an empty array
        /// when there are no rows. Unlike most queries here, the text is used without formatting in
        /// a schema.
        /// </summary>
        public override string[] GetDumpsters()
        {
            using (var con = new SqlConnection(this.ConnectionString))
            using (var com = new SqlCommand(Resources.Dumpster_Get, con))
            {
                List<string> schemas = new List<string>();

                try
                {
                    con.Open();
                    var rdr = com.ExecuteReader();
                    while (rdr.Read())
                        schemas.Add(rdr[0].ToString());
                }
                finally
                {
                    // The finally closes the connection even when Open or a read throws. The
                    // exception still propagates.
                    con.Close();
                }

                return schemas.ToArray();
            }
        }

        /// <summary>
        /// Reads only the first row of the version query. It returns null when the schema yields no
        /// row.
        /// </summary>
        public override DumpsterVersionInfo GetDumpsterVersion()
        {
            // when version is missing, this dumpster is probably not finalised.
            using (var con = new SqlConnection(this.ConnectionString))
            using (var com = new SqlCommand(String.Format(Resources.Dumpster_GetVersion, this.Schema), con))
            {
                try
                {
                    con.Open();
                    var rdr = com.ExecuteReader();
                    // Columns are read by name. A database null becomes an empty string through
                    // ToString.
                    if (rdr.Read()) return new DumpsterVersionInfo(rdr["SchemaVersion"].ToString(), rdr["MinAppVersion"].ToString()); ;
                    return null;
                }
                finally
                {
                    con.Close();
                }
            }
        }

        /// <summary>
        /// _IsLoaded stays false while the query runs and becomes true only after every row is
        /// converted, so an exception leaves it false.
        /// </summary>
        public override List<Project> GetProjects()
        {
            _IsLoaded = false;
            DataTable dt = new DataTable();
            using (var con = new SqlConnection(this.ConnectionString))
            using (var ada = new SqlDataAdapter(String.Format(Resources.Project_Get, Schema), con))
            {
                // When the connection is closed, Fill opens it itself and closes it again, so no
                // explicit Open is needed.
                ada.Fill(dt);
            }
            var projects = new List<Project>();
            foreach (DataRow r in dt.Rows)
            {
                // Field<int> throws on a null ProjectId. A null Name comes through as null.
                projects.Add(new Project { ProjectId = r.Field<int>("ProjectId"), Name = r.Field<string>("Name") });
            }
            _IsLoaded = true;
            return projects;
        }
        /// <summary>
        /// Builds a VersionSetSorter from every row returned for the project, in the order the
        /// query returns them.
        /// </summary>
        public override VersionSetSorter GetModelSorter(int ProjectId)
        {
            VersionSetSorter oVs = new VersionSetSorter();
            using (var con = new SqlConnection(this.ConnectionString))
            using (var com = new SqlCommand(String.Format(Resources.Versioning_Get, Schema), con))
            {
                com.Parameters.AddWithValue("@ProjectId", ProjectId);
                try
                {
                    con.Open();
                    var rdr = com.ExecuteReader();
                    while (rdr.Read())
                    {
                        // Each row supplies a title, a value and a sort order. The typed getters
                        // throw if any of these is null in the database.
                        oVs.AddVersion(rdr.GetString(rdr.GetOrdinal("Title")), rdr.GetString(rdr.GetOrdinal("Value")), rdr.GetInt32(rdr.GetOrdinal("SortOrder")));
                    }
                }
                finally
                {
                    // The connection is closed only if Open succeeded, because a failed Open
                    // leaves it Closed.
                    if (con.State != ConnectionState.Closed) con.Close();
                }
            }
            return oVs;
        }

        /// <summary>
        /// Fills one UnitParsingOption from four queries: unit definitions, prefixes, exponents and
        /// excluded attributes.
        /// </summary>
        public override UnitParsingOption GetUnitParsingOptions()
        {
            UnitParsingOption oOpt = new UnitParsingOption();
            using (var con = new SqlConnection(this.ConnectionString))
            {
                try
                {
                    // One connection serves all four queries, run in sequence. Each reader is
                    // closed before the next command runs, since a connection allows one open
                    // reader at a time unless multiple active result sets are enabled.
                    con.Open();

                    // unit definitions.
                    using (var com = new SqlCommand(String.Format(Resources.UnitDefinition_Get, Schema), con))
                    {
                        var rdr = com.ExecuteReader();
                        while (rdr.Read())
                        {
                            // Label is both the key and the definition's label. SIFactor is parsed
                            // from its string form with Decimal.Parse, which uses the current
                            // culture.
                            oOpt.Definitions(false).Add(rdr["Label"].ToString(), new UnitDefinition(rdr["Label"].ToString(), Decimal.Parse(rdr["SIFactor"].ToString()), rdr["Dimension"].ToString()));
                        }
                        rdr.Close();
                    }
                    // unit prefixes.
                    using (var com = new SqlCommand(String.Format(Resources.UnitPrefix_Get, Schema), con))
                    {
                        var rdr = com.ExecuteReader();
                        while (rdr.Read())
                        {
                            // Factor is unboxed directly, so the column must come back as a SQL
                            // decimal, or the cast throws InvalidCastException.
                            oOpt.Prefixes(false).Add(rdr["Prefix"].ToString(), (decimal)rdr["Factor"]);
                        }
                        rdr.Close();
                    }
                    // unit exponents.
                    using (var com = new SqlCommand(String.Format(Resources.UnitExponent_Get, Schema), con))
                    {
                        var rdr = com.ExecuteReader();
                        while (rdr.Read())
                        {
                            // Exponent is unboxed directly to int. It must arrive as a SQL int.
                            oOpt.Exponents(false).Add(rdr["Label"].ToString(), (int)rdr["Exponent"]);
                        }
                        rdr.Close();
                    }
                    // excluded attributes.
                    using (var com = new SqlCommand(String.Format(Resources.UnitExclusion_Get, Schema), con))
                    {
                        var rdr = com.ExecuteReader();
                        while (rdr.Read())
                        {
                            // FullNamify combines category and property into the single key stored
                            // in ExcludedAttributes.
                            oOpt.ExcludedAttributes.Add(Attribute.FullNamify(rdr["Category"].ToString(), rdr["Property"].ToString()));
                        }
                        rdr.Close();
                    }
                }
                finally
                {
                    if (con.State != ConnectionState.Closed) con.Close();
                }
            }
            return oOpt;
        }

        /// <summary>
        /// Returns one Repository per row linked to the project, or an empty list when there are
        /// none.
        /// </summary>
        public override List<Repository> GetProjectRepositories(int ProjectId)
        {
            DataTable dtProjectRepositories = new DataTable();
            using (var oSqlCon = new SqlConnection(this.ConnectionString))
            using (var oSqlCmd = new SqlCommand(String.Format(Resources.Repository_GetProject, Schema)))
            {
                oSqlCmd.Parameters.AddWithValue("@ProjectId", ProjectId);
                // The command is created without a connection and attached here, before the
                // adapter uses it. Fill opens and closes it.
                oSqlCmd.Connection = oSqlCon;
                using (var oSqlAda = new SqlDataAdapter(oSqlCmd))
                {
                    oSqlAda.Fill(dtProjectRepositories);
                }
            }

            var lstProjectRepositories = new List<Repository>();
            foreach (DataRow row in dtProjectRepositories.Rows)
            {
                lstProjectRepositories.Add(new Repository(row));
            }

            return lstProjectRepositories;
        }

        /// <summary>
        /// Uses the Schema argument, not this.Schema, together with this instance's connection
        /// string.
        /// </summary>
        public override Repository GetRepository(string Schema, int RepositoryId)
        {
            return GetRepository(ConnectionString, Schema, RepositoryId);
        }

        /// <summary>
        /// Reader for a Repository model. Returns null if the
        /// RepositoryId does not exist in the SQL repository table.
        /// </summary>
        /// <param name="ConnectionString">Standard connection string with credentials and target db.</param>
        /// <param name="Schema">The schema name used for the database and its replicas.</param>
        /// <param name="RepositoryId">The RepositoryId requested.</param>
        public static Repository GetRepository(string ConnectionString, string Schema, int RepositoryId)
        {
            // Fill handles opening and closing the connection.
            DataTable dtRepository = new DataTable();
            using (var oSqlCon = new SqlConnection(ConnectionString))
            using (var oSqlCmd = new SqlCommand(String.Format(Resources.Repository_Get, Schema), oSqlCon))
            {
                oSqlCmd.Parameters.AddWithValue("@RepositoryId", RepositoryId);
                using (var oSqlAda = new SqlDataAdapter(oSqlCmd))
                {
                    oSqlAda.Fill(dtRepository);
                }
            }

            var lstRepositories = new List<Repository>();
            foreach (DataRow row in dtRepository.Rows)
            {
                lstRepositories.Add(new Repository(row));
            }

            // Several matching rows yield only the first. No rows yields null through
            // FirstOrDefault.
            return lstRepositories.FirstOrDefault();
        }

        // Grain is not fundamental enough to load unless root selection is in effect.
        /// <summary>
        /// Get the modelled conditions for the ruleset.
        /// </summary>
        /// <param name="ProjectId">Projectid is used as a SQL safety.</param>
        public override List<ComponentRule> GetConditions(int ProjectId, int RepositoryId)
        {
            // Passes this instance's connection string and schema to the static overload.
            return GetConditions(ProjectId, RepositoryId, this.ConnectionString, this.Schema);
        }

        /// <summary>
        /// Returns every rule row for the project and repository as a ComponentRule, or an empty
        /// list.
        /// </summary>
        public static List<ComponentRule> GetConditions(int ProjectId, int RepositoryId, string ConnectionString, string Schema)
        {
            var g = new List<ComponentRule>();
            using (var oSqlCon = new SqlConnection(ConnectionString))
            using (var oSqlCmd = new SqlCommand(String.Format(Resources.ComponentRule_Get, Schema), oSqlCon))
            {
                oSqlCmd.Parameters.AddWithValue("@ProjectId", ProjectId);
                oSqlCmd.Parameters.AddWithValue("@RepositoryId", RepositoryId);
                try
                {
                    oSqlCon.Open();
                    var oSqlRdr = oSqlCmd.ExecuteReader();
                    while (oSqlRdr.Read())
                    {
                        // GroupId and Include are parsed from their text form. A SQL bit prints as
                        // "True" or "False", which bool.Parse accepts. A null Include prints as ""
                        // and makes bool.Parse throw.
                        g.Add(new ComponentRule
                        {
                            GroupId = int.Parse(oSqlRdr["GroupId"].ToString()),
                            Category = oSqlRdr["Category"].ToString(),
                            Property = oSqlRdr["Property"].ToString(),
                            Value = oSqlRdr["Value"].ToString(),
                            Include = bool.Parse((oSqlRdr["Include"].ToString())),
                            GroupName = oSqlRdr["GroupName"].ToString()
                        });
                    }
                    // Returning inside the try still runs the finally, which closes the
                    // connection.
                    return g;
                }
                finally
                {
                    if (oSqlCon.State != ConnectionState.Closed) oSqlCon.Close();
                }
            }
        }

        /// <summary>
        /// Query the indexing database for the current model block, using the
        /// combination of row value, project name and block name.
        /// </summary>
        /// <param name="model">Block to evaluate against the database.</param>
        /// <returns>Found model registration values including Block Id.</returns>
        public override Model AlreadyIndexed(Model model, bool AllowHistory)
        {
            // Sends the model's identifying fields to ModelAlreadyIndexed_Get and maps the first
            // row through ModelFromReader. It returns null when nothing matches.
            using (SqlConnection con = new SqlConnection(this.ConnectionString))
            using (SqlCommand cmd = new SqlCommand(String.Format(Resources.ModelAlreadyIndexed_Get, Schema), con))
            {
                cmd.Parameters.AddWithValue("@ProjectId", model.ProjectId);
                cmd.Parameters.AddWithValue("@ModelKey", model.ModelKey);
                cmd.Parameters.AddWithValue("@Stage", model.Stage);
                cmd.Parameters.AddWithValue("@Revision", model.Revision);
                cmd.Parameters.AddWithValue("@Version", model.Version);
                cmd.Parameters.AddWithValue("@Release", model.Release);
                // Keeps the parameter within the datetime range. For example, an unset
                // ModifiedDate of 0001-01-01 is sent as 1753-01-01, while 2020-05-01 is sent
                // unchanged.
                cmd.Parameters.AddWithValue("@ModifiedDate", MIN_DATE > model.ModifiedDate ? MIN_DATE : model.ModifiedDate);
                // The flag is inverted: AllowHistory true sends 0 for @MoreRecentOnly, and false
                // sends 1.
                cmd.Parameters.AddWithValue("@MoreRecentOnly", !AllowHistory);
                try
                {
                    con.Open();
                    var rdr = cmd.ExecuteReader();
                    if (rdr.Read())
                    {
                        // Only the first row is mapped. Further rows are ignored.
                        return ModelFromReader(rdr);
                    }
                    else
                    {
                        return null;
                    }
                }
                finally
                {
                    if (con.State != ConnectionState.Closed)
                        con.Close();
                }
            }
        }

        /// <summary>
        /// Runs Model_Delete for the id. Open or execute failures propagate after the connection is
        /// closed.
        /// </summary>
        public override void DeleteModel(long modelId)
        {
            using (var con = new SqlConnection(this.ConnectionString))
            using (var cmd = new SqlCommand(String.Format(Resources.Model_Delete, Schema), con))
            {
                cmd.Parameters.AddWithValue("@ModelId", modelId);
                try
                {
                    con.Open();
                    cmd.ExecuteNonQuery();
                }
                finally
                {
                    if (con.State != ConnectionState.Closed) con.Close();
                }
            }

        }

        /// <summary>
        /// Maps the reader's current row, so the caller must already have called Read and received
        /// true. Column FilePath becomes ResourceAddress. Every column except Archived uses a typed
        /// getter, which throws SqlNullValueException on a database null. Archived goes through
        /// GetValue with a null default.
        /// </summary>
        private static Model ModelFromReader(SqlDataReader reader)
        {
            return new Model(reader.GetInt32(reader.GetOrdinal("ProjectId")), reader.GetInt64(reader.GetOrdinal("ModelId")), reader.GetString(reader.GetOrdinal("ModelKey")))
            {
                Author = reader.GetString(reader.GetOrdinal("Author")),
                Discipline = reader.GetString(reader.GetOrdinal("Discipline")),
                Area = reader.GetString(reader.GetOrdinal("Area")),
                ReceivedDate = reader.GetDateTime(reader.GetOrdinal("ReceivedDate")),
                Stage = reader.GetString(reader.GetOrdinal("Stage")),
                Revision = reader.GetString(reader.GetOrdinal("Revision")),
                Version = reader.GetString(reader.GetOrdinal("Version")),
                Release = reader.GetString(reader.GetOrdinal("Release")),
                Milestone = reader.GetString(reader.GetOrdinal("Milestone")),
                ModifiedDate = reader.GetDateTime(reader.GetOrdinal("ModifiedDate")),
                ResourceAddress = reader.GetString(reader.GetOrdinal("FilePath")),
                FileSize = reader.GetInt64(reader.GetOrdinal("FileSize")),
                MinX = reader.GetDouble(reader.GetOrdinal("MinX")),
                MinY = reader.GetDouble(reader.GetOrdinal("MinY")),
                MinZ = reader.GetDouble(reader.GetOrdinal("MinZ")),
                MaxX = reader.GetDouble(reader.GetOrdinal("MaxX")),
                MaxY = reader.GetDouble(reader.GetOrdinal("MaxY")),
                MaxZ = reader.GetDouble(reader.GetOrdinal("MaxZ")),
                IndexedBy = reader.GetString(reader.GetOrdinal("IndexedBy")),
                IndexedDate = reader.GetDateTime(reader.GetOrdinal("IndexedDate")),
                ArchivedDate = reader.GetValue<DateTime?>("Archived", null),
                ArchivingStatus = reader.GetString(reader.GetOrdinal("Archiving"))
            };
        }

        /// <summary>
        /// Returns the category and property pair from each row recorded for the model's ModelId.
        /// </summary>
        public override List<Attribute> GetAttributeRecall(Model model)
        {
            using (var con = new SqlConnection(this.ConnectionString))
            using (var cmd = new SqlCommand(String.Format(Resources.ModelAttributeRecall_Get, Schema), con))
            {
                cmd.Parameters.AddWithValue("@ModelId", model.ModelId);
                var outp = new List<Attribute>();

                try
                {
                    con.Open();
                    var rdr = cmd.ExecuteReader();
                    while (rdr.Read())
                    {
                        outp.Add(new Attribute
                            (
                                rdr.GetString(rdr.GetOrdinal("Category")),
                                rdr.GetString(rdr.GetOrdinal("Property"))
                             ));
                    }
                    return outp;
                }
                finally
                {
                    if (con.State != ConnectionState.Closed) con.Close();
                }
            }
        }

        /// <summary>
        /// Passes this instance's connection string and schema to the static overload.
        /// </summary>
        public override List<Model> GetModelHistory(int ProjectId, string ModelKey)
        {
            return GetModelHistory(ProjectId, ModelKey, this.ConnectionString, this.Schema);
        }

        /// <summary>
        /// Maps every row for the project and model key through ModelFromReader. The list is empty
        /// when the key has no rows.
        /// </summary>
        public static List<Model> GetModelHistory(int ProjectId, string ModelKey, string ConnectionString, string Schema)
        {
            var r = new List<Model>();

            using (var oSqlCon = new SqlConnection(ConnectionString))
            using (var oSqlCmd = new SqlCommand(String.Format(Resources.ModelHistory_Get, Schema), oSqlCon))
            {
                oSqlCmd.Parameters.AddWithValue("@ProjectId", ProjectId);
                oSqlCmd.Parameters.AddWithValue("@ModelKey", ModelKey);
                try
                {
                    oSqlCon.Open();
                    var rdr = oSqlCmd.ExecuteReader();

                    while (rdr.Read())
                    {
                        r.Add(ModelFromReader(rdr));
                    }
                    return r;
                }

                finally
                {
                    if (oSqlCon.State != ConnectionState.Closed) oSqlCon.Close();
                }
            }
        }

        /// <summary>
        /// Passes this instance's connection string and schema to the static overload.
        /// </summary>
        public override List<AttributeRule> GetAttributeRule(int ProjectId)
        {
            return GetAttributeRule(this.ConnectionString, this.Schema, ProjectId);
        }

        /// <summary>
        /// Returns the project's category and property patterns with their include flags.
        /// </summary>
        public static List<AttributeRule> GetAttributeRule(string ConnectionString, string Schema, int ProjectId)
        {
            var r = new List<AttributeRule>();

            using (var oSqlCon = new SqlConnection(ConnectionString))
            using (var oSqlCmd = new SqlCommand(String.Format(Resources.AttributeRule_Get, Schema), oSqlCon))
            {
                oSqlCmd.Parameters.AddWithValue("@ProjectId", ProjectId);
                try
                {
                    oSqlCon.Open();
                    var rdr = oSqlCmd.ExecuteReader();
                    while (rdr.Read())
                    {
                        // The patterns go through ToString, so a null pattern becomes "". Include
                        // uses GetBoolean, which throws on null.
                        r.Add(new AttributeRule(rdr["CategoryPattern"].ToString(), rdr["PropertyPattern"].ToString(), rdr.GetBoolean(rdr.GetOrdinal("Include"))));
                    }
                    return r;
                }

                finally
                {
                    if (oSqlCon.State != ConnectionState.Closed) oSqlCon.Close();
                }
            }
        }

        /// <summary>
        /// Passes this instance's connection string and schema to the static overload.
        /// </summary>
        public override void DeleteAttributeRuleCategory(int ProjectId, bool Included, string CategoryPattern)
        {
            DeleteAttributeRuleCategory(this.ConnectionString, this.Schema, ProjectId, Included, CategoryPattern);
        }

        /// <summary>
        /// Removes the rule matching project, include flag and category pattern.
        /// </summary>
        public static void DeleteAttributeRuleCategory(string ConnectionString, string Schema, int ProjectId, bool Included, string CategoryPattern)
        {
            using (var oSqlCon = new SqlConnection(ConnectionString))
            using (var oSqlCmd = new SqlCommand(String.Format(Resources.AttributeRule_DeleteCategory, Schema), oSqlCon))
            {
                oSqlCmd.Parameters.AddWithValue("@ProjectId", ProjectId);
                oSqlCmd.Parameters.AddWithValue("@Include", Included);
                oSqlCmd.Parameters.AddWithValue("@CategoryPattern", CategoryPattern);
                // There is no try or finally here. The using block disposes the connection even
                // when Open or execute throws, and the exception reaches the caller.
                oSqlCon.Open();
                oSqlCmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Passes this instance's connection string and schema to the static overload.
        /// </summary>
        public override void DeleteAttributeRule(int ProjectId, bool Included, string CategoryPattern, string PropertyPattern)
        {
            DeleteAttributeRule(this.ConnectionString, this.Schema, ProjectId, Included, CategoryPattern, PropertyPattern);
        }

        /// <summary>
        /// Removes the rule matching project, include flag, category pattern and property pattern.
        /// </summary>
        public static void DeleteAttributeRule(string ConnectionString, string Schema, int ProjectId, bool Included, string CategoryPattern, string PropertyPattern)
        {
            using (var oSqlCon = new SqlConnection(ConnectionString))
            using (var oSqlCmd = new SqlCommand(String.Format(Resources.AttributeRule_Delete, Schema), oSqlCon))
            {
                oSqlCmd.Parameters.AddWithValue("@ProjectId", ProjectId);
                oSqlCmd.Parameters.AddWithValue("@Include", Included);
                oSqlCmd.Parameters.AddWithValue("@CategoryPattern", CategoryPattern);
                oSqlCmd.Parameters.AddWithValue("@PropertyPattern", PropertyPattern);
                oSqlCon.Open();
                oSqlCmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Passes this instance's connection string and schema to the static overload.
        /// </summary>
        public override void AddAttributeRuleCategory(int ProjectId, bool Included, string CategoryPattern)
        {
            AddAttributeRuleCategory(this.ConnectionString, this.Schema, ProjectId, Included, CategoryPattern);
        }

        /// <summary>
        /// Adds a category-level rule with the same key fields that DeleteAttributeRuleCategory
        /// matches on.
        /// </summary>
        public static void AddAttributeRuleCategory(string ConnectionString, string Schema, int ProjectId, bool Included, string CategoryPattern)
        {
            using (var oSqlCon = new SqlConnection(ConnectionString))
            using (var oSqlCmd = new SqlCommand(String.Format(Resources.AttributeRule_AddCategory, Schema), oSqlCon))
            {
                oSqlCmd.Parameters.AddWithValue("@ProjectId", ProjectId);
                oSqlCmd.Parameters.AddWithValue("@Include", Included);
                oSqlCmd.Parameters.AddWithValue("@CategoryPattern", CategoryPattern);
                oSqlCon.Open();
                oSqlCmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Passes this instance's connection string and schema to the static overload.
        /// </summary>
        public override void AddAttributeRule(int ProjectId, bool Included, string CategoryPattern, string PropertyPattern)
        {
            AddAttributeRule(this.ConnectionString, Schema, ProjectId, Included, CategoryPattern, PropertyPattern);
        }

        /// <summary>
        /// Adds a rule with the same four key fields that DeleteAttributeRule matches on.
        /// </summary>
        public static void AddAttributeRule(string ConnectionString, string Schema, int ProjectId, bool Included, string CategoryPattern, string PropertyPattern)
        {
            using (var oSqlCon = new SqlConnection(ConnectionString))
            using (var oSqlCmd = new SqlCommand(String.Format(Resources.AttributeRule_Add, Schema), oSqlCon))
            {
                oSqlCmd.Parameters.AddWithValue("@ProjectId", ProjectId);
                oSqlCmd.Parameters.AddWithValue("@Include", Included);
                oSqlCmd.Parameters.AddWithValue("@CategoryPattern", CategoryPattern);
                oSqlCmd.Parameters.AddWithValue("@PropertyPattern", PropertyPattern);
                oSqlCon.Open();
                oSqlCmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Passes this instance's connection string and schema to the static overload.
        /// </summary>
        public override void UpdateIgnoreValues(int RepositoryId, string IgnoreValues)
        {
            UpdateIgnoreValues(this.ConnectionString, this.Schema, RepositoryId, IgnoreValues);
        }

        /// <summary>
        /// Writes the IgnoreValues text for one repository. The text is stored as given, without
        /// parsing.
        /// </summary>
        public static void UpdateIgnoreValues(string ConnectionString, string Schema, int RepositoryId, string IgnoreValues)
        {
            using (var oSqlCon = new SqlConnection(ConnectionString))
            using (var oSqlCmd = new SqlCommand(String.Format(Resources.Repository_UpdateIgnoreValues, Schema), oSqlCon))
            {
                oSqlCmd.Parameters.AddWithValue("@RepositoryId", RepositoryId);
                oSqlCmd.Parameters.AddWithValue("@IgnoreValues", IgnoreValues);
                oSqlCon.Open();
                oSqlCmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Passes this instance's connection string and schema to the static overload.
        /// </summary>
        public override void ExcludeAttributeParsing(string Category, string Property)
        {
            ExcludeAttributeParsing(this.ConnectionString, Schema, Category, Property);
        }

        /// <summary>
        /// Inserts a category and property pair through ParsingExclusion_Add. It takes no project
        /// or repository argument.
        /// </summary>
        public static void ExcludeAttributeParsing(string ConnectionString, string Schema, string Category, string Property)
        {
            using (var oSqlCon = new SqlConnection(ConnectionString))
            using (var oSqlCmd = new SqlCommand(String.Format(Resources.ParsingExclusion_Add, Schema), oSqlCon))
            {
                oSqlCmd.Parameters.AddWithValue("@Category", Category);
                oSqlCmd.Parameters.AddWithValue("@Property", Property);
                oSqlCon.Open();
                oSqlCmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Uses this instance's TimeoutSeconds as the command timeout for every task returned.
        /// </summary>
        public override PostIndexingTask[] GetPostIndexingTasks()
                => GetPostIndexingTasksNames(ConnectionString, Schema, TimeoutSeconds);

        /// <summary>
        /// Despite the name, it returns task objects, not names. Each row's first column becomes a
        /// PostIndexingSQLTask that carries the schema, connection string and timeout, so it can
        /// run later on its own.
        /// </summary>
        public static PostIndexingTask[] GetPostIndexingTasksNames(string ConnectionString, string Schema, int timeOut)
        {
            using (var con = new SqlConnection(ConnectionString))
            using (var cmd = new SqlCommand(String.Format(Resources.AutoProcess_Get, Schema), con))
            {
                var tasks = new List<SQLDumpster.PostIndexingSQLTask>();
                con.Open();
                var rdr = cmd.ExecuteReader();
                while (rdr.Read())
                    tasks.Add(new SQLDumpster.PostIndexingSQLTask(rdr.GetFieldValue<string>(0), Schema, ConnectionString, timeOut));
                return tasks.ToArray();
            }
        }

        // Upgrades require credentials for CREATE (and for Replica, CREATE PROC and CREATE VIEW)
        // if in use, MortarQuarry will have different credentials and provide less access.
        // warning: as of today, this table is not synchronized to replicas by the app.
        private Migration[] GetMigrations(Version fromVersion)
        {
            // Migrations are the embedded resources whose names start with "TallaNex.DSS" and end in
            // ".sql". Migration reads its version, step and module from that name.
            string[] migrationResources = Assembly
                .GetExecutingAssembly()
                .GetManifestResourceNames()
                .Where(r => r.StartsWith("TallaNex.DSS") && r.EndsWith(".sql"))
                .ToArray();
            // Keeps Main-module migrations newer than fromVersion, ordered by version and then by
            // step within a version. For example, from 1.2, migrations 1.3 step 2, 1.3 step 1 and
            // 1.2 step 5 give 1.3 step 1, then 1.3 step 2.
            return
                migrationResources.Select(r => new Migration(r))
                    .Where(r => r.Version > fromVersion && r.Module == "Main")
                    .OrderBy(m => m.Version)
                    .ThenBy(m => m.Step).ToArray();
        }

        /// <summary>
        /// Builds a single upgrade script for three schemas that share a prefix. For example, the
        /// prefix "Dev" gives DevTallaNex, DevTallaNexGreen and DevTallaNexTO.
        /// </summary>
        private string GenerateScript(string schemaPrefix, Version fromVersion = null)
        {
            // A null fromVersion becomes 0.0, so every Main migration is included, which is the
            // fresh-install case.
            if (fromVersion == null) fromVersion = new Version("0.0");

            var migrations = GetMigrations(fromVersion);
            string mainSchema = schemaPrefix + "TallaNex";
            // Replace touches only the exact {0}, {1} and {2} tokens, so any other braces in the
            // migration SQL are left as they are.
            IEnumerable<string> query = migrations.Select(m => m.GetScript()
                .Replace("{0}", mainSchema)
                .Replace("{1}", schemaPrefix + "TallaNexGreen")
                .Replace("{2}", schemaPrefix + "TallaNexTO")
            );
            // Batches are joined with GO on its own line. Deploy later splits on the same token to
            // run them one by one.
            string script = string.Join("\r\nGO\r\n", query);
            // The version-record SQL is appended after the last migration, with no separator added
            // here. It stamps the main schema with the running app version and the minimum app
            // version.
            script += string.Format(Resources.Version_Add, mainSchema, TallaNex.Program.AppVersion().ToString(), Program.MIN_APP_VERSION); // 1.1 as at first DSS3 release
            // A fixed comment block placed before the first migration. Deploy sends it to the
            // server as part of the first batch.
            string scriptHeader = "/*\r\n" +
"THIS CODE IS AUTO GENERATED BY TALLANEX FOR THE SOLE PURPOSE\r\n" +
"OF DEPLOYING NEW INSTANCE OF, AND UPDATE TO, THE APPLICATION DATABASE.\r\n" +
"\r\n" +
"USING IT TO REVERSE ENGINEER OR OTERWISE ALTER THE APPLICATION IN ANY WAY CONSTITUTE\r\n" +
"AN INFRIGEMENT OF INTELLECTUAL PROPERTY, AND IF YOU ARE READING THIS, YOU PROBABLY WENT TOO FAR ALREADY.\r\n" +
"WHICH MAKES US REALLY MAD. SOME SAID SAD, EVEN.\r\n" +
"\r\n" +
"-The hard-working TallaNex Team\r\n" +
"*/\r\n" +
"\r\n";
            // Appends a comment naming the Windows domain and user and the local time of
            // generation. Deploy sends it as part of the last batch.
            string scriptFooter = "\r\n\r\n" +
                $"/*\r\nGenerated by '{Environment.UserDomainName}\\{Environment.UserName}'\r\n" +
                $"on {DateTime.Now:yyyy-M-dd HH:mm:ss.ffff}\r\n" +
                "That's right, we know who you are and when you did it within 10000th of the second.\r\n*/";

            return (scriptHeader + script + scriptFooter);
        }

        /// <summary>
        /// Looks only at the embedded migration resources, not the database. It is true when any
        /// Main migration is newer than fromVersion.
        /// </summary>
        public override bool HasSchemaUpdate(Version fromVersion)
        {
            var migrations = GetMigrations(fromVersion);
            return migrations.Length != 0;
        }
 
        /// <summary>
        /// dumpsterPrefix only sets the three schema names in the script. When executing, the
        /// target database is still this instance's ConnectionString.
        /// </summary>
        public override void Deploy(string dumpsterPrefix, Version fromVersion = null, string toScriptFilePath = null)
        {
            string script = GenerateScript(dumpsterPrefix, fromVersion);
            if (!string.IsNullOrEmpty(toScriptFilePath))
            {
                // With a file path, the script is only written, not executed, and Explorer is
                // opened with the new file selected.
                System.IO.File.WriteAllText(toScriptFilePath, script);
                System.Diagnostics.Process.Start("explorer.exe", "/select," + toScriptFilePath);
            }
            else
            {
                
                using (var con = new SqlConnection(this.ConnectionString))
                {

                    con.Open();

                    using (SqlTransaction trn = con.BeginTransaction())
                    {
                        // Splitting on "GO\r\n" removes the separators from GenerateScript.
                        // RemoveEmptyEntries drops empty pieces, so nOf counts only non-empty
                        // batches.
                        string[] commands = script.Split(new string[] { "GO\r\n" }, StringSplitOptions.RemoveEmptyEntries);
                        // n is the 1-based number of the batch now running. It advances only after
                        // a batch succeeds, so if the third batch throws, the message reads "Step
                        // 3 of nOf".
                        int n = 1;
                        int nOf = commands.Length;
                        try
                        {
                            foreach (var s in commands)
                            {
                                using (SqlCommand cmd = new SqlCommand(s, con, trn))
                                {
                                    cmd.ExecuteNonQuery();
                                    n++;
                                }
                            }
                            // The commit happens only after every batch has run, so the upgrade is
                            // applied all or nothing.
                            trn.Commit();
                        }
                        catch (Exception e)
                        {
                            // Rollback undoes every batch already run. The original exception is
                            // replaced by an ArgumentException that keeps only its message.
                            trn.Rollback();
                            throw new ArgumentException($"Step {n} of {nOf} raised an exception: {e.Message}.\r\n\r\n" +
                                "Transactions have been rolled back.");
                        }
                    }
                }
            }
        }

        // PLEASE NOTE that this is extremely frightening!
        public override void Delete(string targetSchema)
        {
            // Runs Dumpster_Delete, with the target schema as a parameter, inside a transaction on
            // this instance's connection.
            using (var con = new SqlConnection(ConnectionString))
            {
                con.Open();

                using (var trn = con.BeginTransaction())
                {
                    try
                    {
                        using (var cmd = new SqlCommand(TallaNex.Properties.Resources.Dumpster_Delete, con, trn))
                        {
                            // The schema name is passed as @TargetSchema, not formatted into the
                            // SQL text as the other queries do.
                            cmd.Parameters.Add(new SqlParameter("@TargetSchema", targetSchema));
                            cmd.ExecuteNonQuery();
                        }
                        trn.Commit();
                    }
                    catch
                    {
                        trn.Rollback();
                        // After the rollback, throw rethrows the original exception with its stack
                        // trace intact.
                        throw;
                    }
                }
            }

        }
    }
}
