/*
 * Runs a command-line indexing job inside Navisworks. Switches of the form --name=value become a
 * Repository of options, either loaded from the database by repository id or built from the
 * switches, and the remaining arguments become files or directories. Index resolves the files
 * through a file provider and, for each one, uses its stored and in-batch version history to skip
 * it, delete an archived copy, recall attributes or index it fresh. Matching model items become
 * components, which are sent to the SQL database, and each file's monitor is logged afterwards.
 * ParseParameters must run before the parameterless Index, because it sets the logger, options and
 * file provider that the run reads.
 */
using Autodesk.Navisworks.Api;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using System.Linq;
using DalbeTra.Api;
using System.Diagnostics.Eventing.Reader;
using System.ComponentModel.Design;
using Application = Autodesk.Navisworks.Api.Application;
using System.IO;

namespace TallaNex
{
    /// <summary>
    /// Holds one run's database settings, options and argument lists. The static logger is shared
    /// by every instance.
    /// </summary>
    public class Indexer
    {
        /// <summary>
        /// Every switch starts with this prefix. GetParameterFiles also uses it to tell switches
        /// from file or directory arguments.
        /// </summary>
        public const string PS = "--";
        /// <summary>
        /// Mandatory: ParseParameters throws when no argument starts with this switch.
        /// </summary>
        public const string SWITCH_CONNECTION = PS + "connection";
        public const string SWITCH_SCHEMA = PS + "schema";
        public const string SWITCH_MAX_RUNTIME = PS + "maxruntime";
        /// <summary>
        /// Read with int.Parse, so a value that is not a number throws and stops parsing.
        /// </summary>
        public const string SWITCH_TIMEOUT = PS + "timeout";
        /// <summary>
        /// Only read when no repository switch is given; without it, parsing throws.
        /// </summary>
        public const string SWITCH_PROJECT = PS + "project";
        /// <summary>
        /// When present, the repository row from the database supplies every option below, and the
        /// matching switches are not read.
        /// </summary>
        public const string SWITCH_REPOSITORY = PS + "repository";
        public const string SWITCH_ROOT = PS + "root";
        public const string SWITCH_FILTER = PS + "filter";
        public const string SWITCH_FILE_REGEX = PS + "fileregex";
        public const string SWITCH_FOLDER_FILTER = PS + "folderFilter";
        public const string SWITCH_FOLDER_NAME_EXCL = PS + "folderexlcusion";
        /// <summary>
        /// A presence-only flag: GetParameterBool sets it to true whatever follows the name.
        /// </summary>
        public const string SWITCH_FILTER_EXPLICIT_FILES = PS + "enforcefilefilters";

        /// <summary>
        /// These values are passed unchanged into Options and later applied to each file by
        /// TallaNexFile.ParsePatterns.
        /// </summary>
        public const string SWITCH_AREA = PS + "area";
        public const string SWITCH_DISCIPLINE = PS + "discipline";
        public const string SWITCH_STAGE = PS + "stage";
        public const string SWITCH_REVISION = PS + "revision";
        /// <summary>
        /// Because matching is by prefix, an argument such as "--versionregex=..." also starts with
        /// this name. ParseParameters removes those arguments before reading it.
        /// </summary>
        public const string SWITCH_VERSION = PS + "version";
        public const string SWITCH_RELEASE = PS + "release";
        public const string SWITCH_MILESTONE = PS + "milestone";
        public const string SWITCH_VERSION_REGEX = PS + "versionregex";

        /// <summary>
        /// History and retention switches. They feed the retain-forever and outdated checks made
        /// for each file in __Index.
        /// </summary>
        public const string SWITCH_HISTORY = PS + "history";
        /// <summary>
        /// Compared with "Delete" in __Index: under that value, new outdated versions are skipped.
        /// </summary>
        public const string SWITCH_RETENTION_POLICY = PS + "retentionPolicy";
        public const string SWITCH_RETAIN_DAYS = PS + "retainDays";
        public const string SWITCH_RETAIN_EARLIEST = PS + "retainEarliest";
        public const string SWITCH_RETAIN_PREVIOUS = PS + "retainPrevious";
        /// <summary>
        /// Compared with "All" and "Final" in __Index to decide which milestone versions are always
        /// kept.
        /// </summary>
        public const string SWITCH_RETAIN_MILESTONES = PS + "retainMilestone";

        public const string SWITCH_DEBUG = PS + "debug";
        public const string SWITCH_SILENT = PS + "silent";

        public const string SWITCH_ALLOW_NO_COMP = PS + "allownocomponent";
        public const string SWITCH_REVIEW = PS + "review";
        /// <summary>
        /// Despite its name, the value is read as text into Options.IgnoreValues, which the log
        /// describes as a comma-delimited list.
        /// </summary>
        public const string SWITCH_IGNORE_VALUES = PS + "ignorezero";
        public const string SWITCH_IGNORE_WIREFRAME = PS + "ignorewireframe";
        public const string SWITCH_INHERIT_ATTRIBUTES = PS + "inheritAttributes";
        public const string SWITCH_INCLUDE_MESH = PS + "includeMeshGeometry";

        public const string SWITCH_LOG_FILE = PS + "logfile";

        public const string SWITCH_PARSE_UNITS = PS + "parseunits";
        public const string SWITCH_MAX_EXPONENT = PS + "maxexponent";
        public const string SWITCH_PARSE_MAX_LENGTH = PS + "maxmixed";
        public const string SWITCH_PARSE_FORCE_SI = PS + "forceSI";
        

        /// <summary>
        /// Static, so one logger is shared by all Indexer instances. It stays null until
        /// StartLogger runs, which is why ParseParameters calls it first.
        /// </summary>
        static Logger _Logger;

        //thus list gets all the file path from the parameters...
        public List<string> Files { get; } = new List<string>();
        /// <summary>
        /// Directory arguments go here and file arguments go to Files. ParseParameters only appends
        /// to both lists and does not clear them.
        /// </summary>
        public List<string> Dirs { get; } = new List<string>();

        /// <summary>
        /// Set only from the connection switch. Both the repository lookup and every database write
        /// in __Index use it.
        /// </summary>
        public string ConnectionString { get; set; } = null;
        public string Schema { get; set; } = "dbo";
        /// <summary>
        /// Passed to Model.Index and Model.IndexRecall as the database command timeout; the default
        /// is 300 seconds.
        /// </summary>
        public int TimeOutSeconds { get; set; } = 300;
        /// <summary>
        /// When true, __Index throws the collected error summary at the end of the run instead of
        /// returning it in the results.
        /// </summary>
        public bool Silent { get; set; } = false;

        

        /// <summary>
        /// Read-only access to the shared logger. It returns null until StartLogger has run.
        /// </summary>
        public static Logger Logger
        {
            get
            {
                return _Logger;
            }
        }

        /// <summary>
        /// When no log file switch is given, the file goes under the roaming AppData folder in
        /// TallaNex\Logs and is named from the start time, e.g. Log_240105-142233. Any failure is
        /// rethrown as a plain Exception that keeps only the message.
        /// </summary>
        public static void StartLogger(string[] args, bool clear)
        {
            // Any failure, including one from the Logger constructor, becomes a plain Exception
            // that carries only the message text.
            try
            {
                string path = GetParameterText(args, SWITCH_LOG_FILE);
                if (string.IsNullOrEmpty(path))
                { 
                    string folder = System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData), "TallaNex", "Logs");
                    path = System.IO.Path.Combine(folder, string.Format("Log_{0:yyMMdd-HHmmss}", DateTime.Now));
                }
                _Logger = new Logger(path, clear);
            }
            catch (Exception e)
            {
                throw new Exception("Failed to initiate the log: " + e.Message);
            }
        }

        /// <summary>
        /// Set from the review switch in ParseParameters; this class only logs it.
        /// </summary>
        public bool PreviewResults
        {
            get;
            set;
        }

        /// <summary>
        /// Chosen in ParseParameters from the normalised root folder. __Index uses it to list
        /// files, find the virtual root and fetch local copies.
        /// </summary>
        private ITallaNexFileProvider _FileProvider = null;

        public ITallaNexFileProvider FileProvider
        {
            get
            {
                return _FileProvider;
            }
        }

        /// <summary>
        /// Null until ParseParameters succeeds. It is reset to null at the start of each parse, so
        /// a failed parse leaves no stale options.
        /// </summary>
        private Repository _Options = null;

        public Repository Options
        {
            get => _Options;
        }

        /// <summary>
        /// Returns the first argument that starts with the name, with "name=" removed. For example,
        /// "--schema=prj" returns "prj". When nothing matches, it returns an empty string rather
        /// than null.
        /// </summary>
        public static string GetParameterText(IEnumerable<string> args, string parameterName)
        {
            string param = args.FirstOrDefault(a => a.StartsWith(parameterName));
            if (string.IsNullOrEmpty(param)) return ""; else return param.Replace(parameterName + "=", "");
        }

        /// <summary>
        /// Presence-only check: "--history" and "--history=anything" both give true, and the value
        /// is never read.
        /// </summary>
        public static bool GetParameterBool(IEnumerable<string> args, string parameterName)
        {
            return args.Any(a => a.StartsWith(parameterName));
        }

        public static string[] GetParameterFiles(IEnumerable<string> args)
        {
            // Every argument that does not start with "--" counts as a file or directory,
            // including empty strings.
            return args.Where(a => !a.StartsWith(PS)).ToArray();
        }

        /// <summary>
        /// Same prefix test as GetParameterBool, used to branch on whether a valued switch was
        /// supplied.
        /// </summary>
        public static bool HasParameter(IEnumerable<string> args, string parameterName)
        {
            return args.Any(a => a.StartsWith(parameterName));
        }

        /// <summary>
        /// Produces a connection string that can be logged. A non-empty password is replaced by
        /// asterisks. If SqlConnectionStringBuilder cannot parse the text, a fixed placeholder is
        /// returned, so the raw string never reaches the log.
        /// </summary>
        private static string MaskConnectionString(string connectionString)
        {
            try
            {
                var builder = new Microsoft.Data.SqlClient.SqlConnectionStringBuilder(connectionString);
                if (!string.IsNullOrEmpty(builder.Password)) builder.Password = "*****";
                return builder.ConnectionString;
            }
            catch
            {
                return "(connection string not shown)";
            }
        }

        /// <summary>
        /// Order matters: the logger starts first so every later step can log; the connection
        /// string comes before the repository lookup that needs it; the options must exist before
        /// the file provider is chosen from their root folder.
        /// </summary>
        public void ParseParameters(string[] args)
        {
            StartLogger(args, false);
            Logger.WriteLine("");
            Logger.WriteLine("PARSING PARAMTERS...");

            _Options = null;

            List<string> argsList = args.ToList();

            // StartLogger has already used this switch to pick the file. This step repeats it on
            // the Logger and logs the chosen path.
            string path = GetParameterText(argsList, SWITCH_LOG_FILE);
            if (!string.IsNullOrEmpty(path))
            {
                Logger.LogFilePath = GetParameterText(argsList, SWITCH_LOG_FILE);
                Logger.WriteLine("Logging to: " + Logger.LogFilePath);
            }
            else Logger.WriteLine("No file path was provided for logging, the information will only display in the console");

            // A missing connection switch is logged and then thrown, which ends parsing before any
            // options are set.
            if (HasParameter(argsList, SWITCH_CONNECTION))
            {
                ConnectionString = GetParameterText(argsList, SWITCH_CONNECTION);
                Logger.WriteLine("Indexing into database: " + MaskConnectionString(ConnectionString));
            }
            else
            {
                Logger.WriteLine(SWITCH_CONNECTION + " is mandatory");
                throw new Exception("The connection string parameter '" + SWITCH_CONNECTION + "' must be supplied.");
            }

            // Without the switch, Schema keeps its "dbo" default.
            if (HasParameter(argsList, SWITCH_SCHEMA))
            {
                Schema = GetParameterText(argsList, SWITCH_SCHEMA);
                Logger.WriteLine("Targeting schema: " + Schema);
            }
            else
            {
                Logger.WriteLine("Targeting default schema (" + Schema + ")");
            }

            if (HasParameter(argsList, SWITCH_TIMEOUT))
            {
                TimeOutSeconds = int.Parse(GetParameterText(argsList, SWITCH_TIMEOUT));
                Logger.WriteLine("Database timeout: " + TimeOutSeconds);
            }
            else
            {
                Logger.WriteLine("Using default timeout " + TimeOutSeconds + "s");
            }

            // The repository id must parse as an integer. The database version is checked for
            // compatibility before the repository row is read, and a missing row throws.
            if (HasParameter(argsList, SWITCH_REPOSITORY))
            {
                int repo = int.Parse(GetParameterText(argsList, SWITCH_REPOSITORY));
                SQLDumpster sql = new SQLDumpster(ConnectionString, Schema);
                string msg = null;
                if (!sql.GetVersionCompatibility(ref msg).IsCompatible())
                    throw new Exception("Invalid Dumpster: " + msg);

                _Options = sql.GetRepository(Schema, repo);
                if (_Options == null)
                    throw new Exception("Repository '" + repo + "' not found on the database");
                Logger.WriteLine("Indexing for repository '" + repo + ":" + Options.Name + "' of project id '" + Options.ProjectId + "'");
            }
            else
            {
                // No repository id: a fresh Repository is filled field by field from the switches,
                // and the project id is mandatory.
                _Options = new Repository();

                if (HasParameter(argsList, SWITCH_PROJECT))
                {
                    Options.ProjectId = int.Parse(GetParameterText(argsList, SWITCH_PROJECT));
                    Logger.WriteLine("Indexing from explicit parameters for project id: " + Options.ProjectId);

                }
                else
                {
                    string msg = "'" + SWITCH_PROJECT + "' is mandatory to index without a target repository id.";
                    Logger.WriteLine(msg);
                    throw new Exception(msg);
                }

                // Switches left out give empty strings here.
                Options.RootFolder = GetParameterText(argsList, SWITCH_ROOT);
                Options.OnlyFileExtensions = GetParameterText(argsList, SWITCH_FILTER);
                Options.FileFilterRegex = GetParameterText(argsList, SWITCH_FILE_REGEX);
                Options.OnlyFolderNames = GetParameterText(argsList, SWITCH_FOLDER_FILTER);
                Options.NotFolderNames = GetParameterText(argsList, SWITCH_FOLDER_NAME_EXCL);
                Options.EnforceFilesFilters = GetParameterBool(argsList, SWITCH_FILTER_EXPLICIT_FILES);

                Options.AreaPattern = GetParameterText(argsList, SWITCH_AREA);
                Options.DisciplinePattern = GetParameterText(argsList, SWITCH_DISCIPLINE);
                Options.StagePattern = GetParameterText(argsList, SWITCH_STAGE);
                Options.RevisionPattern = GetParameterText(argsList, SWITCH_REVISION);
                // Arguments starting with "--versionregex" are removed first. Otherwise
                // "--versionregex=x" would be the first prefix match for "--version", and its text
                // would become the version pattern.
                Options.VersionPattern = GetParameterText(argsList.Where(a => !a.StartsWith(SWITCH_VERSION_REGEX)), SWITCH_VERSION);
                Options.ReleasePattern = GetParameterText(argsList, SWITCH_RELEASE);
                Options.MilestonePattern = GetParameterText(argsList, SWITCH_MILESTONE);
                Options.FileVersioningRegex = GetParameterText(argsList, SWITCH_VERSION_REGEX);

                Options.IndexHistory = GetParameterBool(argsList, SWITCH_HISTORY);
                Options.HistoryRetentionPolicy = GetParameterText(argsList, SWITCH_RETENTION_POLICY);
                // Like the max-exponent and max-length switches below, this value goes through
                // int.Parse, so it must be a whole number.
                Options.RetainDays = int.Parse(GetParameterText(argsList, SWITCH_RETAIN_DAYS));
                Options.RetainEarliest = GetParameterBool(argsList, SWITCH_RETAIN_EARLIEST);
                Options.RetainPrevious = GetParameterBool(argsList, SWITCH_RETAIN_PREVIOUS);
                Options.RetainMilestones = GetParameterText(argsList, SWITCH_RETAIN_MILESTONES);

                Options.InheritAttributes = GetParameterBool(argsList, SWITCH_INHERIT_ATTRIBUTES);
                Options.IncludeMeshGeometry = GetParameterBool(argsList, SWITCH_INCLUDE_MESH);
                Options.IgnoreWireframe = GetParameterBool(argsList, SWITCH_IGNORE_WIREFRAME);
                Options.IgnoreValues = GetParameterText(argsList, SWITCH_IGNORE_VALUES);
                Options.AllowNoComponent = GetParameterBool(argsList, SWITCH_ALLOW_NO_COMP);
                Options.ParseUnits = GetParameterBool(argsList, SWITCH_PARSE_UNITS);
                Options.UnitsMaxExponent = int.Parse(GetParameterText(argsList, SWITCH_MAX_EXPONENT));
                Options.MaxParseLength = int.Parse(GetParameterText(argsList, SWITCH_PARSE_MAX_LENGTH));
                Options.ForceSI = GetParameterText(argsList, SWITCH_PARSE_FORCE_SI);
            }

            // From this point the options are complete whichever branch built them, so both paths
            // share the file provider choice and the settings log.
            Logger.WriteLine("Indexing Root: " + Options.NormalisedFolderRoot);
            // Repository picks the provider from the root text. __Index later uses the provider to
            // resolve and fetch files.
            this._FileProvider = Repository.GetRootFileProvider(Options.NormalisedFolderRoot);

            Logger.WriteLine("File Extensions: " + Options.OnlyFileExtensions);
            Logger.WriteLine("File Filter Regex: " + Options.FileFilterRegex);
            Logger.WriteLine("Including only Folder Names: " + Options.OnlyFolderNames);
            Logger.WriteLine("Excluding Folder Names: " + Options.NotFolderNames);
            Logger.WriteLine("Enforcing Filters: " + Options.EnforceFilesFilters);
            Logger.WriteLine("Area Pattern: " + Options.AreaPattern);
            Logger.WriteLine("Discipline Pattern: " + Options.DisciplinePattern);
            Logger.WriteLine("Stage Pattern: " + Options.StagePattern);
            Logger.WriteLine("Revision Pattern: " + Options.RevisionPattern);
            Logger.WriteLine("Version Pattern: " + Options.VersionPattern);
            Logger.WriteLine("Release Pattern: " + Options.ReleasePattern);
            Logger.WriteLine("Milestone Pattern: " + Options.MilestonePattern);
            Logger.WriteLine("Versioning Regex: " + Options.FileVersioningRegex);
            Logger.WriteLine("Allow history: " + Options.IndexHistory);
            Logger.WriteLine("Retention policy: " + Options.HistoryRetentionPolicy);
            Logger.WriteLine("Retain for " + Options.RetainDays + " day(s)");
            Logger.WriteLine("Always retain baseline/earliest: " + Options.RetainEarliest);
            Logger.WriteLine("Always retain previous: " + Options.RetainPrevious);
            Logger.WriteLine("Always retain milestones: " + Options.RetainMilestones);
            Logger.WriteLine("Accept models without components = " + Options.AllowNoComponent);
            Logger.WriteLine("Ignore values in the comma delimited list: " + Options.IgnoreValues);
            Logger.WriteLine("Ignore wireframe: " + Options.IgnoreWireframe);
            Logger.WriteLine("Inherit attributes: " + Options.InheritAttributes);
            Logger.WriteLine("Enforce file filters: " + Options.EnforceFilesFilters);
            Logger.WriteLine("Including Mesh Geometry: " + Options.IncludeMeshGeometry);
            Logger.WriteLine("Parse units: " + Options.ParseUnits);
            Logger.WriteLine("Units max exponent: " + Options.UnitsMaxExponent);
            Logger.WriteLine("Units parsing max length: " + Options.MaxParseLength);
            Logger.WriteLine("SI Conversion: " + Options.ForceSI);


            // Presence-only flag; it is stored and logged, but nothing in this class acts on it.
            PreviewResults = GetParameterBool(argsList, SWITCH_REVIEW);
            Logger.WriteLine("Review index before sending to database: " + PreviewResults);

            Logger.WriteLine("Filtering files of types: " + Options.OnlyFileExtensions);
            if (!string.IsNullOrEmpty(Options.NotFolderNames)) Logger.WriteLine("Ignore content of folders: " + Options.NotFolderNames);
            if (!string.IsNullOrEmpty(Options.OnlyFolderNames)) Logger.WriteLine("Filtering files from folders: " + Options.OnlyFolderNames + " and descendants");

            // Each non-switch argument is checked on disk: an existing file goes to Files, an
            // existing directory goes to Dirs. Anything else, including an empty string, is only
            // logged as invalid and never throws.
            foreach (string file in GetParameterFiles(args))
            {
                if (!string.IsNullOrEmpty(file))
                {
                    if (System.IO.File.Exists(file))
                    {
                        Files.Add(file);
                        continue;
                    }
                    if (System.IO.Directory.Exists(file))
                    {
                        Dirs.Add(file);
                        continue;
                    }
                }
                Logger.WriteLine("Invalid argument " + file + ", it should be a valid filename or directory. Use "+ PS + " prefix for options.");
            }
        }

        /// <summary>
        /// Convenience entry point that parses the arguments and then runs the indexing, so the
        /// options are always fresh.
        /// </summary>
        public IndexSummary Index(string[] args)
        {
            ParseParameters(args);
            return Index();
        }

        /// <summary>
        /// Wraps the run in a Navisworks progress session. The finally block ends the progress even
        /// if the run throws, ignores errors from EndProgress, and disposes the progress object
        /// only if it is not already disposed.
        /// </summary>
        public IndexSummary Index()
        {
            Autodesk.Navisworks.Api.Progress progress = null;
            try
            {
                progress = Autodesk.Navisworks.Api.Application.BeginProgress("TallaNex", "Indexing...");
                return __Index(progress);
            }
            finally
            {
                try { Autodesk.Navisworks.Api.Application.EndProgress(); } catch { }
                if (progress != null)
                {
                    if (!progress.IsDisposed) progress.Dispose();
                    progress = null;
                }
            }
        }

        /// <summary>
        /// Runs the whole batch. It lists and pattern-parses the files, loads the project's rules
        /// and tasks from the database, then processes each file in a try/catch/finally. A failure
        /// in one file is recorded, and the loop moves on to the next file.
        /// </summary>
        private IndexSummary __Index(Autodesk.Navisworks.Api.Progress p)
        {
            // The licence is checked before any file or database work starts.
            if (!LicenceHolder.Holder.IsValidAuthor(false, false)) throw new Exception("Indexing requires a DalbeTra Professional Contributor Licence");


            IndexSummary results = new IndexSummary();

            Logger.WriteLine("");
            Logger.WriteLine("PARSING FILES...");

            // File discovery takes one tenth of the progress bar, and each file then gets an equal
            // share of what follows.
            p.BeginSubOperation(0.1, "Searching folders/files...");
            List<TallaNexFile> fileList = FileProvider.ResolveFiles(this, new NavisworksProgressWrapper(p)).ToList();
            if (p.IsCanceled) throw new Exception("Operation Canceled.");
            int count = fileList.Count;
            // An empty file list after filtering stops the run with an explanatory message instead
            // of returning an empty summary.
            if (count == 0)
            {
                string msg = "Bummer! No file found/remaining after applying filters and exclusion criterias.\r\n\r\n" +
                      "Make sure that you specified valid directories and/or file paths with accepted extensions (e.g. '*.nwc' or '*.ifc,*.rvt'), that they are from the appropriate root directory and not in excluded folders;\r\n\r\n" +
                      "OR change the indexing settings...";
                Logger.WriteLine(msg);
                throw new Exception(msg);
            }
            Logger.WriteLine("Found " + count + " file(s)");

            // Each file resolves its area, discipline, stage, revision and other patterns against
            // the provider's virtual form of the root folder.
            string root = FileProvider.GetVirtualRoot(Options.NormalisedFolderRoot);
            fileList.ForEach(f => f.ParsePatterns(Options, root));
            p.EndSubOperation();

            Logger.WriteLine("Runnign in " + Autodesk.Navisworks.Api.Application.Version.RuntimeProductName + " (" + Autodesk.Navisworks.Api.Application.Version.RuntimeMajor + "." + Autodesk.Navisworks.Api.Application.Version.RuntimeMinor + ")");

            Dumpster db = new SQLDumpster(ConnectionString, Schema);

            // The project's attribute rules are split into exclusions and inclusions, and each
            // component constructor receives both lists.
            List<AttributeRule> attributeRules = db.GetAttributeRule(Options.ProjectId);
            List<AttributeRule> ignoredRules = attributeRules.Excluded();
            List<AttributeRule> includeRules = attributeRules.Included();
            List<ComponentRule> componentInfo = db.GetConditions(Options.ProjectId, Options.RepositoryId);
            // The component rules for this project and repository become one Navisworks search.
            // When it is null, no items are collected.
            Search search = componentInfo.GetNavisworksSearch();
            UnitParsingOption unitsOption = db.GetUnitParsingOptions();
            unitsOption.LoadRepoSettings(Options);

            // Post-indexing tasks are read once per run and started again for every file that
            // indexes successfully.
            PostIndexingTask[] tasks = db.GetPostIndexingTasks();
            List<Task> postIndexingTasks = new List<Task>();
            if (tasks == null || tasks.Count() == 0) Logger.WriteLine("No automatic post indexing tasks found.");
            else
            {
                Logger.WriteLine(tasks.Count() + " automatic post indexing tasks found:");
                tasks.ToList().ForEach(iv => Logger.WriteLine("\t- " + iv));
            }

            Logger.WriteLine("");
            Logger.WriteLine("");
            Logger.WriteLine("INDEXING...");
            // Header for the pipe-separated log rows. In the status column, "1" marks a start or
            // information row, "0" a success and "2" a failure.
            Logger.WriteLine("Index" + "|" + "Status" + "|" + "File" + "|" + "Message");

            // The sorter orders versions within a model key. A comparison result of 0 means two
            // entries are the same version, and the history checks below rely on that.
            VersionSetSorter sorter = db.GetModelSorter(Options.ProjectId);
            // History is cached per ModelKey. The first file with a given key loads the stored
            // versions and adds any sibling files from this batch not yet stored. Later files with
            // that key reuse the set, so Latest can point to a file that is not yet indexed (a
            // TallaNexFile, not a Model).
            Dictionary<string, ModelHistorySet> history = new Dictionary<string, ModelHistorySet>();
            // imod counts files, starting at 1. errors collects each failed file as its path, a
            // CRLF, then the message, with CRLF between entries.
            int imod = 0;
            string errors = null;
            string iIndex = null;
            foreach (TallaNexFile modelFile in fileList)
            {
                if (p.IsCanceled) break;

                imod++;
                // Fixed-width position, for example the third of twelve files gives "0003/0012".
                iIndex = imod.ToString("0000") + "/" + count.ToString("0000");
                string file = modelFile.ResourceAddress;

                Logger.WriteLine(iIndex + "|" + "1" + "|" + file + "|" + "Started");

                // One monitor per file. The finally block logs it to the database whether the file
                // succeeds, fails or is skipped.
                IndexMonitor monitor = results.AddMonitor(Options.ProjectId, Options.RepositoryId, file);
                string tempPath = null;
                


                try
                {
                    // Paired with the EndSubOperation in finally, so skipped files (continue) and
                    // failed files also close their share of the progress.
                    p.BeginSubOperation(1.0 / count, Path.GetFileName(file));
                    monitor.StartOperation(OperationType.Processing, "Parsing Hierarchies");
                    Model mod = new Model(Options.ProjectId);
                    mod.LoadFile(modelFile);
                    monitor.FileSize = mod.FileSize;

                    ModelHistorySet versions;
                    string key = modelFile.ModelKey;
                    if (!history.ContainsKey(key))
                    {
                        versions = new ModelHistorySet(sorter);
                        versions.AddRange(db.GetModelHistory(Options.ProjectId, key));
                        List<TallaNexFile> localFiles = fileList.Where(f => f.ModelKey == key && !versions.Any(v => sorter.Compare(v, f) == 0 )).ToList();
                        versions.AddRange(localFiles);
                        history.Add(key, versions);
                    }
                    else versions = history[key];

                    // Only entries already stored (Model, not TallaNexFile) with the same sort
                    // position count as existing.
                    Model existing = versions.FirstOrDefault(v => v.GetType() == typeof(Model) && sorter.Compare(v, mod) == 0) as Model;
                    IVersionable latest = versions.Latest;
                    bool exists = existing != null;
                    bool isLatest = versions.IsLatest(mod);
                    // Worked example: the file is not latest, RetainEarliest is false and
                    // RetainPrevious is true, and it is the previous version, so it is kept
                    // forever. If nothing retains it and it is 40 days old with RetainDays 30, it
                    // is outdated.
                    bool retainForever = isLatest || ((Options.RetainEarliest && versions.IsEarliest(mod)) || (Options.RetainPrevious && versions.IsPrevious(mod)) || (!string.IsNullOrEmpty(mod.Milestone) && (Options.RetainMilestones == "All" || (Options.RetainMilestones == "Final" && versions.IsFinalMilestone(mod)))));
                    bool isOutdated = !retainForever && mod.Age() > Options.RetainDays;
                    List<Attribute> attributesRecall = new List<Attribute>();
                    // A stored copy not marked "To Recover" is skipped as already indexed, unless
                    // the database has pending attribute recalls for it.
                    if (exists && existing.ArchivingStatus != "To Recover")
                    {
                        attributesRecall = db.GetAttributeRecall(existing);
                        monitor.IsRecall = attributesRecall.Count > 0;
                        if (!monitor.IsRecall)
                        {
                            string log = "This model has already been indexed " + "by " + existing.IndexedBy + " on " + existing.IndexedDate.ToString("yyyy-MM-dd HH:mm") + ", " + existing.FullVersion + ")";
                            Logger.WriteLine(iIndex + "|" + "1" + "|" + file + "|" + log);
                            monitor.WriteLogLine(log);
                            monitor.Status = IndexStatus.Skipped;
                            continue;
                        }
                    }

                    // Without history indexing, only the latest version of a model key is indexed.
                    // The log names the newer version, whether already stored (Model) or waiting
                    // later in this batch (TallaNexFile).
                    if (!exists && !Options.IndexHistory && !isLatest)
                    {
                        string log = null;
                        if (latest.GetType() == typeof(Model))
                        {
                            Model latestModel = (Model)latest;
                            log = "A more recent version of this model has already been indexed " + "by " + latestModel.IndexedBy + " on " + latestModel.IndexedDate.ToString("yyyy-MM-dd HH:mm") + ", " + latestModel.FullVersion + ")";
                        }
                        else
                        {
                            log = "A more recent version of this model is about to be indexed as " + ((TallaNexFile)latest).FullVersion;
                        }

                        Logger.WriteLine(iIndex + "|" + "1" + "|" + file + "|" + log);
                        monitor.WriteLogLine(log);
                        monitor.Status = IndexStatus.Skipped;
                        continue;
                    }
                    // Under the "Delete" policy, a new version older than the retention window is
                    // not indexed at all.
                    if (!exists && Options.IndexHistory && isOutdated && Options.HistoryRetentionPolicy == "Delete")
                    {
                        string log = string.Format("Skip {0:#} days old model under retention policy 'Delete after {1} day(s)'", modelFile.Age(), Options.RetainDays);
                        Logger.WriteLine(iIndex + "|" + "1" + "|" + file + "|" + log);
                        monitor.WriteLogLine(log);
                        monitor.Status = IndexStatus.Skipped;
                        continue;
                    }
                    // An archived copy is deleted and the recall is cleared, so the file continues
                    // as a fresh index below rather than a recall.
                    if ((monitor.IsRecall && existing.ArchivedDate != null) || (existing != null && existing.ArchivingStatus == "To Recover"))
                    {
                        string log = "The model was archived and must be deleted to force re-indexing";
                        Logger.WriteLine(iIndex + "|" + "1" + "|" + file + "|" + log);
                        monitor.WriteLogLine(log);
                        monitor.StartOperation(OperationType.DatabaseIO, "Deleting archived model " + existing.ModelId + " to be recovered");
                        db.DeleteModel(existing.ModelId);
                        monitor.IsRecall = false;
                        attributesRecall.Clear();
                        monitor.WriteLogLine("Model deleted");
                    }
                    // A recall keeps the stored model id. The model is not re-created, and only
                    // the recalled attributes are sent later.
                    if (monitor.IsRecall)
                    {
                        monitor.ModelId = existing.ModelId;
                        string log = "The model was already indexed as id '" + monitor.ModelId + "' but has a pending attributes recall for " + attributesRecall.Count + " attribute(s)";
                        Logger.WriteLine(iIndex + "|" + "1" + "|" + file + "|" + log);
                    }


                    monitor.StartOperation(OperationType.DiskIO, "Fetching file from provider '" + FileProvider.GetType().Name + "'");
                    // The shared active document is cleared before the provider fetches the next
                    // file, so the previous model is unloaded first.
                    Application.ActiveDocument.Clear();
                    string localFile = FileProvider.GetSystemFile(file);


                    monitor.StartOperation(OperationType.DiskIO, "Opening File in Navisworks");
                    p.BeginSubOperation(0.01);
                    Application.ActiveDocument.OpenFile(localFile);
                    p.EndSubOperation();

                    monitor.StartOperation(OperationType.Model, "Analysing Model");
                    // Bounds are only parsed for a fresh index, because a recall does not rewrite
                    // the model row.
                    if (!monitor.IsRecall)
                    {
                        ModelItemCollection roots = new ModelItemCollection();
                        roots.AddRange(Application.ActiveDocument.Models.RootItems);
                        BoundingBox3D mbbox = roots.BoundingBox(true);
                        mod.ParseBounds(mbbox);
                    }

                    p.BeginSubOperation(0.1, "Searching model for components to index...");


                    List<ModelItem> items = new List<ModelItem>();
                    if (search != null)
                    {
                        // Searching starts from the whole document, so every item matching the
                        // component rules is found.
                        search.Selection.SelectAll();
                        ModelItemCollection found = search.FindAll(Application.ActiveDocument, false);
                        items = found.ToList();

                        if (items.Count > 0)
                        {
                            try
                            {
                                // Inverting leaves the items that did not match. The extra search
                                // counts those that meet an Item/Icon property condition, and only
                                // reports that count. An exception here only changes the log line.
                                found.Invert(Application.ActiveDocument);
                                if (found.Count > 0)
                                {
                                    Search exclusionCheck = new Search();
                                    exclusionCheck.SearchConditions.Add(SearchCondition.HasPropertyByDisplayName("Item", "Icon").EqualValue(new VariantData(new NamedConstant(8, "LcOaNodeIcon"))));
                                    exclusionCheck.Selection.CopyFrom(found);
                                    ModelItemCollection ghost = exclusionCheck.FindAll(Application.ActiveDocument, false);
                                    if (ghost.Count > 0) monitor.WriteLogLine("Ignored " + ghost.Count + " components not matching selection rules");
                                }
                            }
                            catch
                            {
                                monitor.WriteLogLine("Ignored an unknown number of components not matching selection rules");
                            }
                        }
                    }
                    // With the wireframe option on, only items that have triangles are kept. For
                    // example, 120 items of which 20 have none gives "Filtered 20 wireframe
                    // components".
                    if (Options.IgnoreWireframe)
                    {
                        int n = items.Count;
                        items = items.Where(x => x.HasTriangles()).ToList();
                        if (items.Count < n) monitor.WriteLogLine("Filtered " + (n - items.Count) + " wireframe components");
                    }
                    int total = items.Count;

                    // Unless empty models are allowed, a file with no components fails here and is
                    // recorded as an error.
                    if (!Options.AllowNoComponent && total == 0)
                    {
                        throw new Exception("No components found to index. Either allow indexing without component or change the indexing rules to match component from this model");
                    }

                    p.EndSubOperation();
                    p.BeginSubOperation(0.7, "Loading attributes for " + items.Count + " components...");

                    double k = 0;
                    monitor.ComponentsCount = items.Count;

                    // The mesh cache folder is per day and per file name, e.g. %TEMP%\TallaNex\Mesh
                    // Cache\20240105_Tower. It is deleted in finally, so nothing is cached across
                    // files.
                    tempPath = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "TallaNex","Mesh Cache", $"{DateTime.Now:yyyyMMdd}_{System.IO.Path.GetFileNameWithoutExtension(localFile)}");

                    // The component warning flags are reset once per file, before its components
                    // are built.
                    Component.ResetWarningsFlags();
                    foreach (ModelItem item in items)
                    {
                        if (p.IsCanceled) break;
                        try
                        {
                            // Mesh geometry is only collected for a fresh index. The label shows
                            // the file and component positions, for example "3/12 > 5/250 > ".
                            mod.Components.Add(new Component(item, ignoredRules, includeRules, attributesRecall, Options.ValuesToIgnore, Options.InheritAttributes, unitsOption, Options.IncludeMeshGeometry && !monitor.IsRecall, tempPath, monitor, p, $"{imod}/{count} > {k+1}/{total} > "));
                        }
                        catch(Exception e)
                        {
                            // One failing component fails the whole file. The message adds the
                            // item's name and path, and the outer catch records it.
                            throw new Exception("Parsing error on component '" + item.SafeName() + "' @" + item.Path() + ".\n" + e.Message);
                        }

                        // Progress is updated every 100 components. With 250 items, it reports 0.4
                        // at 100 and 0.8 at 200.
                        if ((++k) % 100 == 0) p.Update(k / total);
                    }

                    p.EndSubOperation();
                    // Breaking here still runs the finally block, so the cancelled file's monitor
                    // is logged and its mesh cache removed.
                    if (p.IsCanceled) break;

                    int atCount = mod.Components.Sum(c => c.ValidAttributesCount);
                    monitor.AttributesCount = atCount;

                    // Waits for the previous model's post-indexing tasks before this model writes
                    // to the database, so two models' tasks never overlap these writes.
                    WaitTasksCompleted(postIndexingTasks, monitor);

                    p.BeginSubOperation(1, "Sending " + atCount.ToString("#,##0") + " records to the database..." + "\r\n" + "This can take between a few seconds and forever");
                    if (!monitor.IsRecall)
                    {
                        // A fresh index returns the new model id, which the post-indexing tasks
                        // receive. A recall writes only the recalled attributes against the id set
                        // earlier.
                        monitor.ModelId = mod.Index(ConnectionString, Schema, TimeOutSeconds, monitor, p);
                    }
                    else
                    {
                        mod.IndexRecall(ConnectionString, Schema, TimeOutSeconds, attributesRecall,  monitor, p);
                    }
                    p.EndSubOperation();
                    Logger.WriteLine(iIndex + "|" + "0" + "|" + file + "|" + "areas=" + mod.Area + ", disciplines=" + mod.Discipline + ", added.");
                    monitor.Status = IndexStatus.Success;

                }
                catch (Exception e)
                {
                    // A failure is logged, added to the error summary and marked on the monitor.
                    // The loop then continues with the next file.
                    Logger.WriteLine(iIndex + "|" + "2" + "|" + file + "|" + "FAILED TO PROCESS FILE: " + e.Message);
                    if (!string.IsNullOrEmpty(errors)) errors += "\r\n";
                    errors += file + "\r\n" + e.Message;
                    monitor.WriteLogLine("ERROR: " + e.Message);
                    monitor.Status = IndexStatus.Error;

                }
                finally
                {
                    p.EndSubOperation();
                    monitor.EndMonitor();
                    try
                    {
                        // Every file's monitor is written to the database, including skipped and
                        // failed ones.
                        monitor.LogToDatabase(ConnectionString, Schema);

                        if (monitor.Status == IndexStatus.Success)
                        {
                            foreach (PostIndexingTask t in tasks)
                            {
                                // Each task runs in the background with this file's model id. The
                                // lambda captures the loop's own monitor and task variable, so
                                // later files do not change them.
                                Task task = new Task(() => t.Run(monitor.ModelId));
                                postIndexingTasks.Add(task);
                                task.Start();
                                Logger.WriteLine("Post Indexing task '" + t.Name + "' started for model " + monitor.ModelId);
                            }

                        }
                        // After the last file, the remaining background tasks are awaited so they
                        // finish before the summary is returned.
                        if (imod == count)//last indexe
                        {
                            p.BeginSubOperation(1, "Awaiting post indexing tasks completion.");
                            WaitTasksCompleted(postIndexingTasks);
                            p.EndSubOperation();
                        }
                    }
                    catch (Exception e)
                    {
                        // A failure while logging the monitor or starting tasks is only written to
                        // the log and does not mark the file as failed.
                        Logger.WriteLine(iIndex + "|" + "1" + "|" + file + "|" + "Enable to log indexing stats: " + e.Message);
                    }

                    try
                    {
                        // The mesh cache is removed for every file. When the file failed before
                        // the path was set, tempPath is null and Directory.Exists returns false.
                        if (Directory.Exists(tempPath)) Directory.Delete(tempPath, true);
                    }
                    catch
                    {
                        Logger.WriteLine(iIndex + "|" + "1" + "|" + file + "|" + "Enable to clean cached meshes @" + tempPath);
                    }
                    
                }

            }


            // Errors are always copied into the results, but they are only thrown as one exception
            // when Silent is set.
            if (!string.IsNullOrEmpty(errors))
            {
                results.Errors = errors;
                if (Silent) throw new Exception("ERRORS SUMMARY:\r\n" + errors + ")");
            }

            // The full log text becomes the summary message.
            results.Message = Logger.Log;
            return results;
        }

        /// <summary>
        /// Waits only if some task has not run to completion. Task.WhenAll(...).Wait rethrows any
        /// task failure, which is only logged to the monitor when one is given. The list is always
        /// cleared, so no task is awaited twice.
        /// </summary>
        private void WaitTasksCompleted(List<Task> Tasks, IndexMonitor monitor = null)
        {
            if (Tasks.Count > 0)
            {
                try
                {
                    if (Tasks.Any(a => a.Status != TaskStatus.RanToCompletion))
                    {
                        monitor?.StartOperation(OperationType.DatabaseIO, "Post Indexing Tasks");
                        monitor?.WriteLogLine("Awaiting completion of post indexing tasks from previous model.");
                        Task.WhenAll(Tasks).Wait();
                        monitor?.WriteLogLine("All post indexing tasks completed.");
                    }
                }
                catch (Exception ex)
                {
                    monitor?.WriteLogLine("At least one of the post indexing tasks threw an exception: " + ex.ToDetailedString());
                }
                finally
                {
                    Tasks.Clear();
                }
            }
        }
    }
}
