/*
 * Holds the settings of one model repository: file filters, path patterns for model metadata,
 * history retention, component options and unit parsing. Values come from property defaults or
 * from a database row through the DataRow constructor. The comma-list setters re-split their text
 * into cached arrays on each change, and RootFolder likewise recomputes a normalised root. Exclude
 * and ExcludeReason test paths against those cached values, and GetIndexerArgs turns the settings
 * into command-line switches. The Get* pattern methods hand the normalised root and one pattern to
 * PatternHelpers, and the System.ComponentModel attributes group, describe or hide the properties
 * for editors that read them.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.IO;
using System.Linq;
using System.Reflection;

namespace TallaNex
{
    public class Repository
    {
        [Category("Files"), Description("A regular expression to filter only file path that match")]
        public string FileFilterRegex { get; set; } = null;

        [Category("Files"), Description("Force apply filters on files provided explicitly. When this is set to false, the filters (root directory, extension etc.) are still applied on folder search, but not on files provided explicitly (e.g. ran manually via Navisworks)")]
        public bool EnforceFilesFilters { get; set; } = true;

        [Category("Patterns"), Description("A regular expression to take out versioning string from ModelKey so that different versions of the same model are recognised as such. To use only when the default behaviour creates false positive or with mix of files with and without version.")]
        public string FileVersioningRegex { get; set; } = null;

        [Category("History"), Description("Index files that are older than the most recent version for that ModelKey (version as defined by versioning attributes)")]
        public bool IndexHistory { get; set; } = false;

        #region History Retention Settings
        [Category("History"), Description("Index files that are older than the most recent version for that ModelKey (version as defined by versioning attributes)")]
        public string HistoryRetentionPolicy { get; set; } = "Keep";

        [Category("History"), Description("Duration in days to keep historical models")]
        public int RetainDays { get; set; } = 90;

        [Category("History"), Description("Retain baseline/earliest models passed retention period")]
        public bool RetainEarliest { get; set; } = true;

        [Category("History"), Description("Retain previous models passed retention period")]
        public bool RetainPrevious { get; set; } = true;

        [Category("History"), Description("Retain milestone models passed retention period")]
        public string RetainMilestones { get; set; } = "All";
        #endregion

        #region Inclusion/Exclusion Settings
        [Category("Settings"), Description("Allow indexing of models that contains no components (as detected using the project selection rule sets)")]
        public bool AllowNoComponent { get; set; } = false;

        /// <summary>
        /// Backing fields for IgnoreValues. The setter keeps _ValuesToIgnore equal to the split
        /// form of _IgnoreValues, so assign through the property, never the fields.
        /// </summary>
        private string _IgnoreValues = null;
        private string[] _ValuesToIgnore = null;

        [Category("Settings"), Description("Ignore wireframe components (components without triangle/face in their mesh)")]
        public bool IgnoreWireframe { get; set; } = false;
        [Category("Settings"), Description("Include attributes from the parent nodes of the components in the tree, so long as they do not conflict with more direct attributes.")]
        public bool InheritAttributes { get; set; } = true;
        [Category("Settings"), Description("Include mesh triangle geometry in the index.")]
        public bool IncludeMeshGeometry { get; set; } = false;
        #endregion

        #region Units/Numbers Parsing
        [Category("Units"), Description("Detect and parse string value containing units (e.g. '42 mm')")]
        public bool ParseUnits { get; set; } = true;

        [Category("Units"), Description("Limit the exponent supported in unit parsing, to minimise false positive like 120M23 -> 120 m²³")]
        public int UnitsMaxExponent { get; set; } = 5;

        [Category("Units"), Description("Limit the length of an attribute that can be parsed.")]
        public int MaxParseLength { get; set; } = 25;

        [Category("Units"), Description("Convert dimensions to International System (metric).")]
        public string ForceSI { get; set; } = "Native";
        #endregion
        /// <summary>
        /// Keeps every declared default. RootFolder stays null, so NormalisedFolderRoot is null
        /// until RootFolder is set.
        /// </summary>
        public Repository() : base()
        {
        }
        /// <summary>
        /// Assigns through the properties, so RootFolder and the comma lists fill their derived
        /// fields. Field&lt;T&gt; throws on DBNull in the int and bool columns. A null string
        /// column clears its setting; a null OnlyFileExtensions, for instance, removes the
        /// extension filter instead of keeping the "*.nwc,*.nwd" default.
        /// </summary>
        public Repository(DataRow dr)
        {
            RepositoryId = dr.Field<int>("RepositoryId");
            ProjectId = dr.Field<int>("ProjectId");
            Name = dr.Field<string>("Name");
            RootFolder = dr.Field<string>("RootFolder");
            OnlyFileExtensions = dr.Field<string>("OnlyFileExtensions");
            OnlyFolderNames = dr.Field<string>("OnlyFolderNames");
            NotFolderNames = dr.Field<string>("NotFolderNames");
            EnforceFilesFilters = dr.Field<bool>("EnforceFilesFilters");
            FileFilterRegex = dr.Field<string>("FileFilterRegex");
            AreaPattern = dr.Field<string>("AreaPattern");
            DisciplinePattern = dr.Field<string>("DisciplinePattern");
            StagePattern = dr.Field<string>("StagePattern");
            RevisionPattern = dr.Field<string>("RevisionPattern");
            VersionPattern = dr.Field<string>("VersionPattern");
            ReleasePattern = dr.Field<string>("ReleasePattern");
            MilestonePattern = dr.Field<string>("MilestonePattern");

            FileVersioningRegex = dr.Field<string>("FileVersioningRegex");

            IndexHistory = dr.Field<bool>("IndexHistory");
            HistoryRetentionPolicy = dr.Field<string>("HistoryRetentionPolicy");
            RetainDays = dr.Field<int>("RetainDays");
            RetainEarliest = dr.Field<bool>("RetainEarliest");
            RetainMilestones = dr.Field<string>("RetainMilestones");
            RetainPrevious = dr.Field<bool>("RetainPrevious");

            AllowNoComponent = dr.Field<bool>("AllowNoComponent");
            IgnoreWireframe = dr.Field<bool>("IgnoreWireframe");
            IncludeMeshGeometry = dr.Field<bool>("IncludeMeshGeometry");
            InheritAttributes = dr.Field<bool>("InheritAttributes");
            IgnoreValues = dr.Field<string>("IgnoreValues");

            ParseUnits = dr.Field<bool>("ParseUnits");
            UnitsMaxExponent = dr.Field<int>("UnitsMaxExponent");
            MaxParseLength = dr.Field<int>("MaxParseLength");
            // Only ForceSI is read through GetValue, with "Native" as the fallback argument, which
            // matches the property default.
            ForceSI = dr.GetValue<string>("ForceSI", "Native");
        }

        [Category("Defintion"), Description("The name of the repository")]
        public string Name { get; set; }
        [Category("Defintion"), Description("The Id of that repository in the database")]
        public int RepositoryId { get; set; }
        [Category("Defintion"), Description("The Id of the parent project in the database")]
        public int ProjectId { get; set; }

        [Category("Files"), Description("The path to the folder or sharepoint url to search for model matching the filters")]
        public string RootFolder
        {
            get => _RootFolder; set
            {
                // Normalisation runs only on a real change. Assigning null while the field is
                // still null leaves NormalisedFolderRoot null.
                if (!object.Equals(value, _RootFolder))
                {
                    _RootFolder = value;
                    _NormalisedFolderRoot = __NormalisePath(value);
                }
            }
        }
        private string _RootFolder;
        [Browsable(false)]
        public string NormalisedFolderRoot => _NormalisedFolderRoot;
        private string _NormalisedFolderRoot;
        /// <summary>
        /// A const, so it can be concatenated into the Description attribute arguments below, which
        /// must be compile-time constants.
        /// </summary>
        private const string PATTERN_TUTORIAL =
@"Patterns are used to extract meta data about the model from filename and or folder path.
Index 0 is the root folder of the repository, positive indexes are the children level, negative indexes are the parent levels;
> Use the 'l' (el) character to target the last level;
> Use the 'f' prefix to target the file name instead of the folder levels;
> Use the pattern '[c]n' to split the target text by the specified character(s) 'c', and take the nth member (1 based) of the results set;
> Use '\' (backslash) to concatenate multiple strings together into a hierarchy 'Pattern1\Pattern2\etc.'
e.g.:
    f[-_]l-2   splits the file name by '-' and '_' then takes the 2nd from last string
    2\l       takes the second and last child directory levels, concatenated by a '\'
    -3\f[.]1  takes the 3rd parent directory and the second string from the file name split by '.', concatenated by a '\'";

        [Category("Files"), Description("The file extensions that will be indexed when using folder/repository mode")]
        public string OnlyFileExtensions
        {
            get => _OnlyFileExtensions; set
            {
                if (!object.Equals(_OnlyFileExtensions, value))
                {
                    _OnlyFileExtensions = value;
                    // Entries must keep the "*.ext" form, because IsValidExtension compares
                    // against "*" plus the file's extension. A bare "nwd" would never match.
                    _FileFilters = CleanSplit(_OnlyFileExtensions);
                }
            }
        }
        /// <summary>
        /// The array default is written out pre-split to match the string default, because field
        /// initialisers do not run the setter.
        /// </summary>
        private string _OnlyFileExtensions = "*.nwc,*.nwd";
        private string[] _FileFilters = { "*.nwc", "*.nwd" };

        [Browsable(false)]
        public string[] RequiredExtensions => _FileFilters;

        [Category("Files"), Description("Comma delimited names of folders in which the files must reside. When defined the files paths must contain at least one of the folders names.")]
        public string OnlyFolderNames
        {
            get => _OnlyFolderNames; set
            {
                if (!object.Equals(_OnlyFolderNames, value))
                {
                    _OnlyFolderNames = value;
                    _RequiredFolderNames = CleanSplit(_OnlyFolderNames);
                }
            }
        }
        private string _OnlyFolderNames = "";
        /// <summary>
        /// Null, which is what CleanSplit returns for an empty list, means no folder is required.
        /// </summary>
        private string[] _RequiredFolderNames = null;

        [Browsable(false)]
        public string[] RequiredFolderNames => _RequiredFolderNames;

        [Category("Files"), Description(@"Comma delimited names of folders to exclude from the indexing when using folder/repository mode.
If any of the parent directories of the file matches one of the name the file is ignored")]
        public string NotFolderNames
        {
            get => _NotFolderNames; set
            {
                if (!object.Equals(value, _NotFolderNames))
                {
                    _NotFolderNames = value;
                    _ExcludedFolderNames = CleanSplit(_NotFolderNames);
                }
            }
        }
        private string _NotFolderNames = "";
        private string[] _ExcludedFolderNames = null;

        [Browsable(false)]
        public string[] ExcludedFolderNames => _ExcludedFolderNames;

        [Category("Patterns"), Description(
@"The pattern to use to classify the model 'Area' (Buildings, Levels, Zones etc.).

"+ PATTERN_TUTORIAL)]
        public string AreaPattern { get; set; }

        [Category("Patterns"), Description(
@"The pattern to use to classify the model 'Discipline' (Sub Disciplines, Trades, Packages etc.).

" + PATTERN_TUTORIAL)]
        public string DisciplinePattern { get; set; }

        [Category("Patterns"), Description(
@"The pattern to use to classify the model 'Stage'. " + TIME_PATTERN_TUTORIAL)]
        public string StagePattern { get; set; }

        [Category("Patterns"), Description(
@"The pattern to use to classify the model 'Revision'. " + TIME_PATTERN_TUTORIAL)]
        public string RevisionPattern { get; set; }

        [Category("Patterns"), Description(
@"The pattern to use to classify the model 'Version'. " + TIME_PATTERN_TUTORIAL)]
        public string VersionPattern { get; set; }

        [Category("Patterns"), Description(
@"The pattern to use to classify the model 'Release'. " + TIME_PATTERN_TUTORIAL)]
        public string ReleasePattern { get; set; }

        [Category("Patterns"), Description(
@"The pattern to use to classify the model 'Milestone'.

" + PATTERN_TUTORIAL)]
        public string MilestonePattern { get; set; }

        /// <summary>
        /// Declared after its first use; constants do not depend on declaration order.
        /// </summary>
        private const string TIME_PATTERN_TUTORIAL =
@"Stage, Revision, Version, Release and file modified date are used in this order to establish model history for a ModelKey

" + PATTERN_TUTORIAL;

        [Category("Settings"), Description("The comma delimited list of values to ignore, e.g. 0,'','N/A'")]
        public string IgnoreValues
        {
            get => _IgnoreValues; set
            {
                if (!object.Equals(_IgnoreValues, value))
                {
                    _IgnoreValues = value;
                    _ValuesToIgnore = CleanSplit(_IgnoreValues);
                }
            }
        }

        [Browsable(false)]
        public string[] ValuesToIgnore => _ValuesToIgnore;

        /// <summary>
        /// Produces one array element per switch, with each value appended unquoted after '='. Text
        /// settings are added only when non-empty, and booleans only as bare flags when true. The
        /// project id, retention policy, retention days, exponent, parse length and ForceSI are
        /// always emitted. ProjectId 7 with defaults gives "--project=7", "--filter=*.nwc,*.nwd",
        /// "--enforcefilefilters", "--retentionPolicy=Keep", "--retainDays=90", and so on.
        /// </summary>
        public string[] GetIndexerArgs()
        {
            var args = new List<string>();
            args.Add($"--project={ProjectId}");
            if (!string.IsNullOrEmpty(RootFolder))
                args.Add("--root=" + RootFolder);
            if (!string.IsNullOrEmpty(OnlyFileExtensions))
                args.Add("--filter=" + OnlyFileExtensions);
            if (!string.IsNullOrEmpty(OnlyFolderNames))
                args.Add("--folderFilter=" + OnlyFolderNames);
            if (!string.IsNullOrEmpty(NotFolderNames))
                args.Add("--folderexlcusion=" + NotFolderNames);
            if (!string.IsNullOrEmpty(FileFilterRegex))
                args.Add("--fileregex=" + FileFilterRegex);
            if (EnforceFilesFilters)
                args.Add("--enforcefilefilters");
            if (!string.IsNullOrEmpty(AreaPattern))
                args.Add("--area=" + AreaPattern);
            if (!string.IsNullOrEmpty(DisciplinePattern))
                args.Add("--discipline=" + DisciplinePattern);
            if (!string.IsNullOrEmpty(StagePattern))
                args.Add("--stage=" + StagePattern);
            if (!string.IsNullOrEmpty(RevisionPattern))
                args.Add("--revision=" + RevisionPattern);
            if (!string.IsNullOrEmpty(VersionPattern))
                args.Add("--version=" + VersionPattern);
            if (!string.IsNullOrEmpty(ReleasePattern))
                args.Add("--release=" + ReleasePattern);
            if (!string.IsNullOrEmpty(MilestonePattern))
                args.Add("--milestone=" + MilestonePattern);
            if (!string.IsNullOrEmpty(FileVersioningRegex))
                args.Add("--versionregex=" + FileVersioningRegex);

            if (IndexHistory)
                args.Add("--history");
            args.Add("--retentionPolicy=" + HistoryRetentionPolicy);
            args.Add($"--retainDays={RetainDays}");
            if (RetainEarliest)
                args.Add("--retainEarliest");
            if (RetainPrevious)
                args.Add("--retainPrevious");
            if (!string.IsNullOrEmpty(RetainMilestones))
                args.Add("--retainMilestone=" + RetainMilestones);

            if (AllowNoComponent)
                args.Add("--allownocomponent");
            // The ignore list goes out as the original comma string, not the split array.
            if (!string.IsNullOrEmpty(IgnoreValues))
                args.Add("--ignorezero=" + IgnoreValues);
            if (IgnoreWireframe)
                args.Add("--ignorewireframe");
            if (InheritAttributes)
                args.Add("--inheritAttributes");
            if (IncludeMeshGeometry)
                args.Add("--includeMeshGeometry");

            if (ParseUnits)
                args.Add("--parseunits");
            args.Add($"--maxexponent={UnitsMaxExponent}");
            args.Add($"--maxmixed={MaxParseLength}");
            args.Add($"--forceSI={ForceSI}");
            return args.ToArray();
        }

        /// <summary>
        /// Chooses a provider from the path alone: SharePointFileProvider when it recognises the
        /// path, otherwise ExplorerFileProvider.
        /// </summary>
        public static ITallaNexFileProvider GetRootFileProvider(string RootDir)
        {
            if (SharePointFileProvider.IsSharepointPath(RootDir))
                return new SharePointFileProvider();
            else
                return new ExplorerFileProvider();
        }
        /// <summary>
        /// Uses the normalised root rather than the raw RootFolder text.
        /// </summary>
        public ITallaNexFileProvider GetRootFileProvider() => GetRootFileProvider(NormalisedFolderRoot);

        public bool Exclude(string path, bool folderMode = false)
        {
            // The tests short-circuit in this order, so an invalid path is rejected before it is
            // normalised or split. In folderMode the required-folder and regex tests are skipped,
            // leaving the root, excluded-folder and extension tests.
            return !IsValidPath(path) || !IsValidRoot(path) || HasExcludedFolder(path) || !IsValidExtension(path) || (!folderMode && !PassFolderFilter(path)) || (!folderMode && !PassFileRegex(path));
        }
        /// <summary>
        /// Runs the same tests in the same order but always includes the folder filter and the
        /// regex. It returns the text for the first failure, or null when the path passes, so it
        /// can name a reason for a path that Exclude accepted in folder mode.
        /// </summary>
        public string ExcludeReason(string path)
        {
            if (!IsValidPath(path)) return "Directory/File not found or invalid";
            if (!IsValidRoot(path)) return "Not from root directory";
            if (HasExcludedFolder(path)) return "Excluded sub folder name";
            if (!IsValidExtension(path)) return "Extension not accepted";
            if (!PassFolderFilter(path)) return "Missing mandatory folder name";
            if (!PassFileRegex(path)) return "Not matching file regex";
            return null;
        }
        /// <summary>
        /// Environment variables such as %TEMP% are expanded first. An http or https URL passes on
        /// its scheme alone, while other absolute paths must pass LongPath.Exists. A relative path
        /// makes the Uri constructor throw, and any exception yields false.
        /// </summary>
        private static bool IsValidPath(string path)
        {
            if (string.IsNullOrEmpty(path))
                return false;
            path = Environment.ExpandEnvironmentVariables(path);
            try
            {
                return new Uri(path).Scheme.StartsWith("http", StringComparison.InvariantCultureIgnoreCase) || LongPath.Exists(path);
            }
            catch
            {
                return false;
            }
        }
        private bool HasExcludedFolder(string path)
        {
            if (IsNullOrEmpty(ExcludedFolderNames))
                return false;
            // Both separators are unified, and every segment, including the file name, is compared
            // whole and case-insensitively. With NotFolderNames "archive", "C:\Proj\Archive\m.nwd"
            // is excluded but "C:\Proj\Archived\m.nwd" is not.
            return path.Replace('/', '\\').Split('\\').Any(d => ExcludedFolderNames.Contains(d, StringComparer.InvariantCultureIgnoreCase));
        }
        private bool PassFolderFilter(string path)
        {
            if (IsNullOrEmpty(RequiredFolderNames))
                return true;
            // Uses the same segment test as HasExcludedFolder, but here one matching segment is
            // required instead of forbidden.
            return path.Replace('/', '\\').Split('\\').Any(d => RequiredFolderNames.Contains(d, StringComparer.InvariantCultureIgnoreCase));
        }
        private bool IsValidRoot(string path)
        {
            // Both sides go through the same normalisation so that separators and SharePoint URL
            // forms line up before the case-insensitive prefix test.
            string normPath = __NormalisePath(path);
            string normRoot = __NormalisePath(RootFolder);

            return normPath.StartsWith(normRoot, StringComparison.InvariantCultureIgnoreCase);
        }
        /// <summary>
        /// Cleans the SharePoint URL form, converts the result to a resource address through
        /// ExplorerFileProvider, then collapses doubled forward slashes.
        /// </summary>
        private string __NormalisePath(string path) => ExplorerFileProvider.ToResourceAddress(SharePointFileProvider.cleanSharePointUrl(path)).Replace("//", "/");

        /// <summary>
        /// A path without an extension passes. Otherwise "*" plus the extension must be listed, so
        /// "m.NWD" gives "*.NWD", which matches "*.nwd" ignoring case.
        /// </summary>
        private bool IsValidExtension(string path) => IsNullOrEmpty(RequiredExtensions) || !Path.HasExtension(path) || RequiredExtensions.Contains("*" + Path.GetExtension(path), StringComparer.InvariantCultureIgnoreCase);
        /// <summary>
        /// The regex is unanchored and runs on the whole path, so a match anywhere is enough. An
        /// invalid pattern makes Regex.IsMatch throw.
        /// </summary>
        private bool PassFileRegex(string path) => string.IsNullOrEmpty(FileFilterRegex) || System.Text.RegularExpressions.Regex.IsMatch(path, FileFilterRegex);

        /// <summary>
        /// string[] implements IList&lt;T&gt;, so this serves the cached arrays. Null and zero
        /// length both mean the filter is unset.
        /// </summary>
        private static bool IsNullOrEmpty<T>(IList<T> list) => list == null || list.Count == 0;

        #region Pattern

        /// <summary>
        /// When customRoot is given, it replaces the repository root as level 0 for the pattern
        /// indexes.
        /// </summary>
        public string GetArea(string FileName, string customRoot = null) => PatternHelpers.TryGetPathAttributes(customRoot ?? NormalisedFolderRoot, FileName, AreaPattern);
        public string GetDiscipline(string FileName, string customRoot = null) => PatternHelpers.TryGetPathAttributes(customRoot ?? NormalisedFolderRoot, FileName, DisciplinePattern);
        public string GetStage(string FileName, string customRoot = null) => PatternHelpers.TryGetPathAttributes(customRoot ?? NormalisedFolderRoot, FileName, StagePattern);
        public string GetRevision(string FileName, string customRoot = null) => PatternHelpers.TryGetPathAttributes(customRoot ?? NormalisedFolderRoot, FileName, RevisionPattern);
        public string GetVersion(string FileName, string customRoot = null) => PatternHelpers.TryGetPathAttributes(customRoot ?? NormalisedFolderRoot, FileName, VersionPattern);
        public string GetRelease(string FileName, string customRoot = null) => PatternHelpers.TryGetPathAttributes(customRoot ?? NormalisedFolderRoot, FileName, ReleasePattern);
        public string GetMilestone(string FileName, string customRoot = null) => PatternHelpers.TryGetPathAttributes(customRoot ?? NormalisedFolderRoot, FileName, MilestonePattern);
        #endregion

        /// <summary>
        /// Splits on commas, drops empty entries and trims each part, so "*.nwc, *.nwd" gives
        /// ["*.nwc", "*.nwd"]. Null or empty input gives null rather than an empty array, and the
        /// filters read that as no restriction.
        /// </summary>
        private static string[] CleanSplit(string concatenatedValues) => !string.IsNullOrEmpty(concatenatedValues) ?
            concatenatedValues.Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries).Select(e => e.Trim()).ToArray()
            : null;
    }
}
