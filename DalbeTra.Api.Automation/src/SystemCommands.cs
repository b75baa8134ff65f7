/*
 * Turns parsed command-line commands into actions on a project, data source, data view, color
 * filter, rendered image and upload url, and keeps each of these in a static context field between
 * calls. RegisterInternalCommands builds the built-in command table the first time Commands is
 * read, viewers can append their own commands with RegisterViewerCommand, and GetCommand finds a
 * parsed command by its short or long name and validates it. Most executors read their value and
 * switches from the ParsedCommand, act on the DalbeTraController, and store what they create or
 * select in the context fields so later commands in the same run reuse it. When a command needs a
 * view, source or project that no earlier command chose, the CheckHasContext helpers chain from
 * view to source to project and take the first one available. CommandExit disposes that context
 * and ends the application.
 */
using DalbeTra.Api.Gui;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using System;
using System.Collections.Generic;
using System.Data;
using System.Diagnostics;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Mail;
using System.Windows.Forms;

namespace DalbeTra.Api.Automation
{
    /// <summary>
    /// Provides commands that are built in to the Automation app
    /// <para>Commands are regsitered first with a call to <see cref="Command"/> initialiser and executor function, 
    /// then <see cref="CommandSwitch"/> options can be registered as the Extra paramameter</para>
    /// This class also let Viewers register other commands with <see cref="RegisterViewerCommand"/>
    /// </summary>
    public class SystemCommands
    {

        /// <summary>
        /// Commands added at runtime by viewers. They are kept apart from the built-in list so they
        /// can be removed again by name, and they are merged into Commands only when the list is
        /// not empty.
        /// </summary>
        private static List<Command> _ViewerCommands = new List<Command>();
        /// <summary>
        /// Stays null until Commands is first read. The null check there is what triggers
        /// RegisterInternalCommands, so callers must go through Commands rather than this field.
        /// </summary>
        private static List<Command> _InternalCommands;
        public static Command[] Commands
        {
            get
            {
                // Lazy build of the built-in table on first access.
                if (_InternalCommands == null) RegisterInternalCommands();
                // Built-in commands come first and viewer commands after, so FirstOrDefault
                // lookups and the help listing see built-ins first. Union also drops entries that
                // the Command type treats as equal. A new array is built on every read, so a
                // caller that holds an array keeps a snapshot.
                return _ViewerCommands.IsNullOrEmpty() ? _InternalCommands.ToArray() : _InternalCommands.Union(_ViewerCommands).ToArray();
            }
        }

        /// <summary>
        /// Current project. It is set by -p and -P, by -Q when no project exists yet, or by
        /// CheckHasContextProject's fallback, and it is disposed and cleared by CommandExit.
        /// </summary>
        private static SensDispatcher _ContextProject = null;
        /// <summary>
        /// Current data source. It is set by -s, -S and -Q or by the fallback in
        /// CheckHasContextSource, and CommandEmail uses its parameter store when no view is set.
        /// </summary>
        private static SensDataSource _ContextSource = null;
        /// <summary>
        /// Current data view. It is set by -a, -D and -Q or by the fallback in CheckHasContextView,
        /// and most data, filter and output commands act on it.
        /// </summary>
        private static SensDataView _ContextView = null;
        /// <summary>
        /// Filter most recently applied through ApplyColorFilter. -o with -key needs it to paint
        /// the color key, and it is not cleared by CommandExit.
        /// </summary>
        private static ColorFilter _ContextColorFilter = null;
        /// <summary>
        /// Most recent render from -o. It is disposed before each new render, and -m embeds it for
        /// the image tag.
        /// </summary>
        private static Bitmap _ContextImage = null;
        /// <summary>
        /// Site url from the last -u. -m inserts it wherever the site tag appears, and it stays
        /// null until an upload has run.
        /// </summary>
        private static string _ContextUploadUrl = null;
        #region Generic Commands 

        /// <summary>
        /// Registers every built-in command in the order that -h prints them. The arguments pass
        /// short name, executor, long name, category, description and value label, then value help,
        /// value validation and switches. The trailing true is passed only for -S, -D, -t and -C,
        /// whose executors read GetDynamicArgs to set members by reflection.
        /// </summary>
        private static void RegisterInternalCommands()
        {
            // Creating the list here is what marks the table as built, because Commands calls this
            // method only while the field is null.
            _InternalCommands = new List<Command>();
            //Core Commands
            _InternalCommands.Add(new Command("-p", CommandProjectOpen, "--project", "Navigation",
                "Opens the Project from provided path",
                "Project File Path", null, CommandValueValidation.Required, new CommandSwitch[]
                {
                    new CommandSwitch("-add", "Append the project to other projects already opened if any, close them all otherwise", CommandValueValidation.NotSupported)
                }));

            // The value is optional here. AddNewProject replaces an empty directory with the
            // default auto-save directory and a missing -name with a fixed project name.
            _InternalCommands.Add(new Command("-P", CommandProjectNew, "--project-new", "Navigation", 
                "Creates a new Project in the provided directory if any, using default location otherwise",
                "Saving Directory", null, CommandValueValidation.Supported, new CommandSwitch[]
                {
                    new CommandSwitch("-name", "The file name with out extension", CommandValueValidation.Required),
                    new CommandSwitch("-overwrite", "Overwrite existing file, increments the name otherwise", CommandValueValidation.NotSupported),
                    new CommandSwitch("-add", "Append the project to other projects already opened if any, close them all otherwise", CommandValueValidation.NotSupported)
                }));
                    
            // CommandSource tries the value as a guid first, then as an integer index, then as a
            // VirtualPath plus Name path. A source whose path is made only of digits can therefore
            // only be reached by guid.
            _InternalCommands.Add(new Command("-s", CommandSource, "--source", "Navigation",
                "Selects the Data Source with matching guid, index or path in the Project",
                "Guid, Index or Path", null, CommandValueValidation.Required));

            // Any -Member=value switches after the type name are handed to the new source as
            // dynamic args. This is how the help example sets properties without dedicated
            // switches.
            _InternalCommands.Add(new Command("-S", CommandSourceNew, "--source-new", "Navigation", 
                "Adds a Data Source of the given type to the Project (e.g. ElteNo.SqlDataSource) and configure it with provided arguments",
                "Source Type Name", null, CommandValueValidation.Required, null, true));

            // No main value is accepted. The new view is configured entirely from dynamic switches
            // before it is activated.
            _InternalCommands.Add(new Command("-D", CommandViewNew, "--dataview-new", "Navigation",
                "Adds a View to the selected Data Source, and configure it with provided arguments",
                "Value", null, CommandValueValidation.NotSupported, null, true));

            // The value is tested as an absolute url before it is tested as an existing file.
            // -type is passed on to the provider only to break ties between source types.
            _InternalCommands.Add(new Command("-Q", CommandViewQuick, "--dataview-quick", "Navigation",
                "Creates a Data View from the specified url or file path",
                "Url or Filepath", null, CommandValueValidation.Required, new CommandSwitch[]
                {
                    new CommandSwitch("-type", "Optional Type Name of the Data Source to use if more than one type is supported (e.g. DalbeTraExcelNPOISource.ExcelNPOIDataSource)", CommandValueValidation.Required)
                }));

            // This uses the same guid, then index, then path resolution as -s, but searches the
            // project's views.
            _InternalCommands.Add(new Command("-a", CommandActivate, "--activate", "Navigation",
                "Activates the Data View with matching guid, index or path (and loads the data)",
                "Guid, Index or Path", null, CommandValueValidation.Required));

            // The transfer is found by guid first and then by exact TransferName. Dynamic switches
            // set transfer properties before it executes.
            _InternalCommands.Add(new Command("-t", CommandTransfer, "--transfer", "Data",
                "Run the Transfer with matching guid, or name on the active View",
                "Guid or Name", null, CommandValueValidation.Required, null, true));

            // -name defaults to 'Custom' in CommandFilter. -reset is passed through so that
            // existing filters are cleared before this one is set.
            _InternalCommands.Add(new Command("-f", CommandFilter, "--filter", "Data",
                "Applies a filter literal to data rows",
                "Filter", null, CommandValueValidation.Required, new CommandSwitch[]
                {
                    new CommandSwitch("-name", "the name to display for the filter, and to reuse to update its value", CommandValueValidation.Required),
                    new CommandSwitch("-reset", "Clears the existing filters before applying new filter", CommandValueValidation.NotSupported)
                }));
            // The bookmark name is passed as is to the view, together with the -reset and -negate
            // flags.
            _InternalCommands.Add(new Command("-b", CommandBookmark, "--bookmark", "Data",
                "Applies the bookmark with matching name",
                "Bookmark Name", null, CommandValueValidation.Required, new CommandSwitch[]
                {
                    new CommandSwitch("-reset", "Clears the existing filters before applying bookmark", CommandValueValidation.NotSupported),
                    new CommandSwitch("-negate", "Negate the filter before applying", CommandValueValidation.NotSupported),
                }));

            // The value help lists the long and short keys that CommandIDMatch reads through
            // GetTokenValueByNames. Besides the documented array, a single JSON object is also
            // accepted.
            _InternalCommands.Add(new Command("-l", CommandIDMatch, "--link", "Viewer",
                "Defines the id match from the provided condition(s)",
                "Condition(s)",
                "Json array of object(s) with keys: " +
                "\r\n  junction|j (AND/OR)," +
                "\r\n  column|c (View Column Name)," +
                "\r\n  group|g (Model Property Group/tab/category)," +
                "\r\n  property|p (Model Property Name), " +
                "\r\n  type|t (System data type), format varies with viewer, e.g. Navisworks: System.String|System.Double|etc. and Revit: String|Double|ElementId|etc.," +
                "\r\n  id|i (Model Property integer id), may be required depending on the Viewer," +
                "\r\n  guid|u (Model Property guid), may be required depending on the Viewer" +
                "\r\ne.g.: [{\"junction\":\"OR\", \"column\":\"Column1\",\"group\":\"CategoryA\", \"property\":\"Property1\", \"type\":\"System.String\", \"id\":42}, " +
                "{\"j\":\"OR\", \"c\":\"Column2\",\"g\":\"CategoryB\", \"p\":\"Property2\", \"t\":\"System.Float\", \"i\":11}]",
                CommandValueValidation.Required, new CommandSwitch[]
                {
                    new CommandSwitch("-inherit", "Inherit Properties from parent nodes, default true"),
                    new CommandSwitch("-cascade", "Inspect selection children for match, default true"),
                    new CommandSwitch("-sensitive", "Case sensitive matching, default false")
                }));

            // The filter is resolved by guid, then by index, then by exact name among the active
            // view's color filters. -all turns off the selection-only flag when the filter is
            // applied.
            _InternalCommands.Add(new Command("-c", CommandColorFilter, "--color", "Viewer",
                "Applies the color filter with matching guid, index or name",
                "Guid, Index or Path", null, CommandValueValidation.Required, new CommandSwitch[]
                {
                    new CommandSwitch("-all", "Apply to entire model regardless of selection", CommandValueValidation.NotSupported)
                }));

            // With no value, CommandColorFilterNew matches every value and colors each one at
            // random. When -implicit is present it overrides -color-new and -new-random, and -new
            // is then ignored.
            _InternalCommands.Add(new Command("-C", CommandColorFilterNew, "--color-new", "Viewer",
                "Creates a new color filter from a set of appearances", "Apperance(s)", 
                "Json array of object(s) with keys: " +
                "\r\n  value|v (the string value to match)," +
                "\r\n  color|c (the argb color components as comma delimted byte)," +
                "\r\n  show|s (to show or hide the items), " +
                "\r\n  key|k (to show or hide the value from the key)," +
                "\r\n  alias|a (to rename the value in the key);" +
                "\r\ne.g.: [{\"v\":\"value1\",\"c\":\"0,0,128,128\",\"s\":true,\"k\":true,\"a\":\"Value One\"} {\"value\":\"(Null)\",\"color\":\"50,255,0,0\",\"show\":true,\"key\":true,\"alias\":\"Nulls\"}]" +
                "\r\nWhen not provided, a random color is assigned to each distinct value. Can get ugly :/", CommandValueValidation.Supported, new CommandSwitch[]
                {
                    new CommandSwitch("-name", "Name of the filter", CommandValueValidation.Required),
                    new CommandSwitch("-target", "Name of Dataview column to apply filter from", CommandValueValidation.Required, false),
                    new CommandSwitch("-implicit", "[DEPRECATED: use -color-new and -new-random] Apply random appearance to values not listed explicitly."),
                    new CommandSwitch("-color-new", "Whether to apply color to values not listed expliticly, see -new & -rest."),
                    new CommandSwitch("-new", "The appearance to apply to values not in the -colors list when -color-new is on and -new-random is off.", CommandValueValidation.Required),
                    new CommandSwitch("-new-random", "Apply random color to new values."),
                    new CommandSwitch("-rest", "The appearance to apply to remaining values and unmatched items; when omited, no color is applied.", CommandValueValidation.Required),
                    new CommandSwitch("-gradient", "Calculate gradient between values; optional value supports combination of flags nokey|extendto indicate not to paint the key in the gradient and or whether to extend the gradient or not", CommandValueValidation.Supported),
                    new CommandSwitch("-apply", "Apply the filter after creation", CommandValueValidation.NotSupported),
                    new CommandSwitch("-all", "When used with -apply, applies to entire model regardless of selection", CommandValueValidation.NotSupported)
                },true));
            // -key reads _ContextColorFilter, so a filter must have been applied earlier in the
            // same run by -c or by -C with -apply. The render is kept in _ContextImage for a later
            // -m.
            _InternalCommands.Add(new Command("-o", CommandOutput, "--output", "Output", 
                "Exports a render of the viewport when loaded in a compatible viewer", 
                "Value", null, CommandValueValidation.NotSupported, new CommandSwitch[]
                {
                    new CommandSwitch("-path", "the path where to save the image; use {0:yyyy-MM-dd HH-mm-ss} in the path to insert parts of the date; The path can be omited when using the image in emails instead, see -m|--email." ,CommandValueValidation.Required),
                    new CommandSwitch("-size","the width,Height of the image, default is 1920,1080", CommandValueValidation.Required),
                    new CommandSwitch("-background","the rgb components of background color to set, e.g. 0,128,128", CommandValueValidation.Required),
                    new CommandSwitch("-key","The position of the colour filter key overlay on the picture: TopLeft (default) | TopRight | BottomRight | BottomLeft; the key is not painted if the argument is not specified; A color filter must have been applied with -c|--color prior to this call)", CommandValueValidation.Supported),
                    new CommandSwitch("-key-size","The width,Height of the key in pixels, default is 200,300", CommandValueValidation.Required),
                    new CommandSwitch("-key-scale","The scale factor of the key render, default is 1", CommandValueValidation.Required)
                }));
            // The -body help text is built from the EMAIL_TAG constants, so renaming a tag changes
            // both this text and the replacement done in CommandEmail.
            _InternalCommands.Add(new Command("-m", CommandEmail, "--email", "Output",
                "sends an email using the provided server and auth settings",
                "Value", null, CommandValueValidation.NotSupported, new CommandSwitch[]
                {
                    new CommandSwitch("-host", "The smtp host address e.g. smtp.gmail.com" ,CommandValueValidation.Required, false),
                    new CommandSwitch("-port","The server port numer, e.g. gmail is 587", CommandValueValidation.Required, false),
                    new CommandSwitch("-ssl","Whether to use SSL or not (required for gmail)"),
                    new CommandSwitch("-usr","Email account to connect to", CommandValueValidation.Required, false),
                    new CommandSwitch("-pwd","Password for the account (gmail requires dedicated app password)", CommandValueValidation.Required, false),
                    new CommandSwitch("-subject","The message Subject line", CommandValueValidation.Required, false),
                    new CommandSwitch("-body","the html message body. Use text '"+EMAIL_TAG_DATA+"' to insert a table with the filtered data, '"+EMAIL_TAG_IMAGE+ "' to include a snapshot of the model (snapshot must have been generated with -o|--output first)  '" + EMAIL_TAG_SITE + "' to insert the url of the published BIMWatcher site (published with -u|--upload)." +
                    "The tags are replaced by the corresponding objects with corresponding classes for css styling. Other parameters e.g. {AppUser}, {ProjectFile} etc. are supported depending on the active context." ,CommandValueValidation.Required),
                    new CommandSwitch("-template","the path to a html file to use as template for the body; supports the same parameters permutation as the -body." ,CommandValueValidation.Required),
                    new CommandSwitch("-from","the sender email, usr account is used if omitted", CommandValueValidation.Required),
                    new CommandSwitch("-to","the recipient(s) email, semi-colon delimited", CommandValueValidation.Required, false)
                }));
            // The scope names are read from the enums at registration time, so the help always
            // lists the current ModelExportScope and DataExportScope members.
            _InternalCommands.Add(new Command("-u", CommandUpload, "--upload", "Output",
                "Uploads the model and/or the data to a new or existing BIMWatcher site", 
                "Value", null, CommandValueValidation.NotSupported, new CommandSwitch[]
                {
                    new CommandSwitch("-model","The scope of the model to upload '"+ string.Join("|", Enum.GetNames(typeof(ModelExportScope))) +"'" ,CommandValueValidation.Required),
                    new CommandSwitch("-normals","Include normals in model mesh (results in larger models but smoother curve surfaces)" ,CommandValueValidation.NotSupported),
                    new CommandSwitch("-data","The scope of the data to upload '"+ string.Join("|", Enum.GetNames(typeof(DataExportScope))) +"'",CommandValueValidation.Required),
                    new CommandSwitch("-url","The BIMWatcher url to update, a new site is created if omitted",CommandValueValidation.Required),
                    new CommandSwitch("-open","Open the published or updated site in the user browser")
                }));

            // -interactive pauses between help sections instead of printing everything at once.
            _InternalCommands.Add(new Command("-h", CommandHelp, "--help", "Information", 
                "Prints description of main available commands", "Value", null, CommandValueValidation.NotSupported, new CommandSwitch[]
                {
                    new CommandSwitch("-interactive", "Walks you in slowly rather than dumping the whole text there." ,CommandValueValidation.NotSupported),
                }));
            // Prints the automation assembly's full name and the application info.
            _InternalCommands.Add(new Command("-v", CommandVersion, "--version", "Information", "Prints command line and dalbetra API versions and publish date"));
            // Registered only so the name parses and appears in help. CommandHide does nothing
            // when executed.
            _InternalCommands.Add(new Command("--hide", CommandHide, null, "Options", "Runs with the console hidden"));
            // Has effect only if it comes before the commands that need debugging, since commands
            // run in order.
            _InternalCommands.Add(new Command("--debug", CommandDebug, null, "Options", "Allows hooking a debugger"));
            // Only the Nodelock mode is implemented in CommandLicence, and every other LicenceMode
            // listed in the help throws.
            _InternalCommands.Add(new Command("--lic", CommandLicence, null, "Options", "Sets the licence for the Viewer (this is only required if the user has not opened DalbeTra before, and can be done via any Viewer on the machine as a one-off)", "Value", null, CommandValueValidation.NotSupported, new CommandSwitch[]
            {
                new CommandSwitch("-mode", "The licence mode '"+ string.Join("|", Enum.GetNames(typeof(LicenceMode))) +"'", CommandValueValidation.Required, false),
                new CommandSwitch("-filepath", "The file path for Nodelock mode", CommandValueValidation.Required, true),
            }));
            // CommandHelp treats this command as the boundary between built-in and viewer
            // commands, so it needs to stay the last built-in registration.
            _InternalCommands.Add(new Command("-x", CommandExit, "--exit", "Options", "Close the app after all operations are completed"));

        }

        #region Viewer Commands

        /// <summary>
        /// Registers a new command to the list of supported commands for how the command app runs. 
        /// Executor will need to know how to deal with the action, custom viewers should implement code to invoke Automation Commands
        /// <para>WARNING: this is deprecated in lieu of customisable command line parameters with json loadable from viewers folder, prefer the new approach</para>
        /// <para>or the commands need to be syncrhonised across the various viewers until we build a mechanism to load the json</para>
        /// </summary>
        /// <param name="cmd"></param>
        public static void RegisterViewerCommand(Command cmd)
        {
            // Validate command name
            if (!string.IsNullOrEmpty(cmd.Name) && HasCommand(cmd.Name) ||
                !string.IsNullOrEmpty(cmd.LongName) && HasCommand(cmd.LongName))
                throw new AutomationException("There is already a registered command with name(s) " + cmd.Names);
            // The check above looks up both the short and the long name through Commands, which
            // also builds the built-in table. A viewer command therefore cannot take a name
            // already held by a built-in or by an earlier viewer command.
            _ViewerCommands.Add(cmd);
        }
        /// <summary>
        /// unregister commands added by viewers,typically required when a host demands explicit removal
        /// <para>WARNING: this is deprecated in lieu of customisable command line parameters with json loadable from viewers folder, prefer the new approach</para>
        /// </summary>
        /// <param name="cmdName"></param>
        public static void UnRegisterViewerCommand(string cmdName)
        {
            // HasName matches either the short or the long name, and only the first matching
            // command is removed. An unknown name is ignored without error.
            if (_ViewerCommands.Any(c => c.HasName(cmdName)))
                _ViewerCommands.Remove(_ViewerCommands.First(c => c.HasName(cmdName)));
        }
        #endregion
        /// <summary>
        /// Returns the command with specified name, or null if no matching command
        /// </summary>
        public static Command GetCommand(ParsedCommand cmd, bool throwEx)
        {
            // Looks the command up by the parsed name, then lets the Command check the parsed
            // value and switches. throwEx is passed on to both steps.
            var com = GetCommand(cmd.Name, throwEx);
            com.Validate(cmd, throwEx);
            return com;
        }

        /// <summary>
        /// Returns the command with specified name, or null if no matching command
        /// </summary>
        public static Command GetCommand(string cmdName, bool throwEx)
        {
            // The first match wins, and because Commands lists built-ins first, a built-in is
            // always found ahead of a viewer command.
            Command com = Commands.FirstOrDefault(x => x.HasName(cmdName));
            // When nothing matches, IsEmpty is checked on the default that FirstOrDefault returns.
            // With throwEx false, that empty result goes back to the caller.
            if (com.IsEmpty && throwEx) throw new CommandException("No command with name '" + cmdName + "'");
            return com;
        }

        /// <summary>
        /// Returns true is a command with specified name exists
        /// </summary>
        public static bool HasCommand(string cmdName)
        {
            // Uses the non-throwing lookup, so an unknown name gives false rather than an
            // exception.
            return !GetCommand(cmdName, false).IsEmpty;
        }

        /// <summary>
        /// This is executed then the user explicitly runs the '-h" command
        /// </summary>
        /// <param name="cmd"></param>
        /// <param name="context"></param>
        public static void CommandHelp(ParsedCommand cmd = null, DalbeTraController context = null)
        {
            // -interactive is read only when a parsed command is given. A call with no arguments
            // prints the whole help without pausing.
            bool interactive = cmd != null && cmd.HasArg("-interactive");
            Console.WriteLine();
            WriteHelpSection("GETTING STARTED:");
                Console.WriteLine("Welcome to DalbeTra command line console, where you can automate your tasks and output from DalbeTra and its Viewers.");
                Console.WriteLine("Examples of things you can do include:\r\n  "+
                    "- A custom desktop shortcut that opens Navisworks, with a given model, connects to a database, load the data and apply a colour filter, all in one go\r\n  "+
                    "- A batch file that does all the above and outputs an image render of the model to a given folder that you can schedule to run at night (Windows Scheduler)\r\n  "+
                    "- Send a dalbetra// hyperlink to your colleagues, that will open a data set with a specific filter on, e.g. \"[Owner]='{User}' AND [Status]='Late'\" ;)"
                    );
            Console.WriteLine();

            WriteHelpSection("VERSION:");
                // Reuses the -v executor so that this section prints exactly what -v prints.
                CommandVersion(cmd, context);
            Console.WriteLine();
            Console.WriteLine();
            // Pauses only in interactive mode, and the prompt is erased afterwards by
            // AwaitUserKey.
            if (interactive) AwaitUserKey("Ready to go?");
            WriteHelpSection("OVERVIEW:");
                Console.WriteLine("The first argumment must be the name of the viewer to use to execute the commands, e.g. \"DalbeTra\", optionally with features set and version, e.g. \"Navisworks Manage 2022\".");
                Console.WriteLine("You can use flags 'Min|Max' to target feature sets, and 'Latest' to target latest version registered on the machine, e.g. \"Navisworks Max Latest\".");
                // Lists the viewers that ViewerInfo reports as registered on this machine, one per
                // line using PrintName.
                Console.WriteLine("For reference, registered viewers are:\r\n  - "+string.Join("\r\n  - ", ViewerInfo.GetCommandViewers().Select(v => v.PrintName())));
            Console.WriteLine();
            Console.WriteLine();
            if (interactive) AwaitUserKey("Many more arguments can be passed in...");
            Console.WriteLine("The remaining arguments are the list of commands, following these rules:\r\n"
                + "\r\n (1) Commands names are 'kebab-case' precedeed with double dash, case sensitive: --command-name."
                + "\r\n (2) Commands can have a short hand with single dash and single character: -c"
                + "\r\n (3) Commands may have an optional or mandatory value: -c value"
                + "\r\n (4) Command value must be qualified with double quote when containing special characters like blank space"
                + "\r\n (5) Double quote and other special charaters are escaped as usual with command line, with a preceeding backslash: -c \"Simon says \\\"Escape your quotes\\\"\""
                + "\r\n (6) Commands may support options or 'Switches', they are named with single dash and at least 2 characters: -c -switch1 -switch2"
                + "\r\n (7) Switches may have their own optional or mandatory value, following the same escape rule as command main value: -c -switch1=\"value 1\" -switch2"
                + "\r\n (8) Switches can be optional or mandatory. When provided, an optional switch may have a mandatory value. You should probably re-read this."
                + "\r\n (9) Commands may support dynamic switches, that will be used to set properties and call methods on the underlying objects using reflection. The provided names must match the name of a member of the object, but can include dash(es) that are removed: -Member-Name => MemberName. If a requested member cannot be found, a friendly console output will list the accessible members. Serious black magic in there."
                );
            Console.WriteLine();
            Console.WriteLine();
            if (interactive) AwaitUserKey("Let's have a look at those commands...");
            WriteHelpSection("COMMANDS:");
            // Commands yields the built-ins first and the viewer commands after them, so the
            // header printed after -x splits the list into two groups.
            foreach (var cm in Commands)
            {
                Console.WriteLine(cm.Describe());
                // After -x is printed, the viewer commands section header follows.
                if (cm.HasName(CMD_EXIT))
                {
                    Console.WriteLine();
                    WriteHelpSection("VIEWER COMMANDS:");
                    // The hint is printed only when -x is also the last command overall, which
                    // means no viewer command has been registered in this process. Names are
                    // compared with the Name property.
                    if (Commands.Last().Name == cm.Name)
                    {
                        Console.WriteLine("Additional commands may be registered at runtime by the viewers, run \"viewername\" -h to launch the viewer and see help for custom commands.");
                    }
                }
            }
            Console.WriteLine();
            Console.WriteLine();
            if (interactive) AwaitUserKey("Care to see examples?");
            WriteHelpSection("EXAMPLES:");
                // Embeds the running assembly's location so the batch example points at the
                // executable actually in use.
                Console.WriteLine("You can try the examples a number of ways:\r\n  "+
                    "- Create a batch file (.bat) and paste the example in, save then run or double click the file. In batch files, the commands are preceeded with the path to the automation executable: \""+typeof(SystemCommands).Assembly.Location+"\"\r\n  "+
                    "- Create a shortcut, to a url starting with protocol dalbetra: or dalbetra:// followed by the commands; This has the benefit of using firendly icons automatically, and lets you hide the console (even with --hide flag, the batch will show its own console :( )\r\n  "+
                    "- Type/paste the same url as your shortcut in a web browser, the browser will prompt to launch the app."
                    );
            Console.WriteLine();
            WriteHelpSection("Example 1:");
                Console.WriteLine("This example creates a new project pointing at a text file of your choice (batch mode)");
                // Chains -P, -S and -D in one line. -D needs no value and relies on _ContextSource
                // left by -S, and -SourceFilePath is a dynamic switch set by reflection.
                WriteExampleCommand("\""+ typeof(SystemCommands).Assembly.Location + "\" DalbeTra -P MyProject -S \"DalbeTraTextDataSource.TextDataSource\" -D -SourceFilePath=\"<your file path>\"");
            Console.WriteLine();
            if (interactive) AwaitUserKey("Next Example...");
            WriteHelpSection("Example 2:");
                Console.WriteLine("This example opens an existing project in Navisworks latest version, runs a colour filter and saves the output to a dated folder.\r\n" +
                    "Since we omit the arguments for source -s and view -d, the first available view will be activated.\r\n" +
                    "It expects that the Project that you specify already has an ID Match defined between the data and the model file you open, if it is not the case use the command -l|--link to configure one.");
                // No -s or -a is given, so -c relies on CheckHasContextView, which activates the
                // project's first source and that source's first view.
                WriteExampleCommand("\"" + typeof(SystemCommands).Assembly.Location + "\" \"Navisworks Min Latest\" --nw-file \"<your model file>\" -p \"<your dalbetra project file>\" -c \"<your filter name>\" -o \"<your filepath, use {0:format} to add date/time stamp where format is a combination of yyyy-MM-dd HH-mm-ss>\" -background=255,255,255 -key=BottomRight");
                Console.WriteLine();
            if (interactive) AwaitUserKey("Next Example...");
            WriteHelpSection("Example 3:");
                Console.WriteLine("This example creates a quick connection to a demo BIMWatcher site in Navisworks, opens a file, creates IdMatch and color filter and applies it (url mode)");
                // The inner JSON quotes are backslash-escaped because the value goes through
                // command-line parsing. -l here passes a single object rather than an array, which
                // CommandIDMatch accepts.
                WriteExampleCommand("dalbetra://\"Navisworks Manage 2020\" -Q \"https://reports.example/viewer/r?s=ezpyZXBvcnQvaWQgI3V1aWQgIjYzMmQ0MjhhLWY0OGItNDFlZS1iN2FiLTI2NGQ4NGVhM2E3MSJ9\" --nw-file \"<your model file>\" -l {\\\"c\\\":\\\"ElementId\\\",\\\"g\\\":\\\"Element\\\",\\\"p\\\":\\\"Id\\\"} -C \"[{\\\"v\\\":\\\"Walls\\\",\\\"c\\\":\\\"pink\\\"},{\\\"v\\\":\\\"Structural Columns\\\",\\\"c\\\":\\\"green\\\"}]\" -target=\"Type\" -apply -all");
                Console.WriteLine("You must escape quotes for command lines \\\" and escape url characters, for instance using this handy tool: https://www.urlencoder.org/:");
                // The same command in percent-encoded form, so it can be used as a link or typed
                // into a browser.
                WriteExampleCommand("dalbetra://%22Navisworks%20Manage%202020%22%20-Q%20%22https%3A%2F%2Freports.example%2Fviewer%2Fr%3Fs%3DezpyZXBvcnQvaWQgI3V1aWQgIjYzMmQ0MjhhLWY0OGItNDFlZS1iN2FiLTI2NGQ4NGVhM2E3MSJ9%22%20--nw-file%20%22yourfile%22%20-l%20%7B%5C%22c%5C%22%3A%5C%22ElementId%5C%22%2C%5C%22g%5C%22%3A%5C%22Element%5C%22%2C%5C%22p%5C%22%3A%5C%22Id%5C%22%7D%20-C%20%22%5B%7B%5C%22v%5C%22%3A%5C%22Walls%5C%22%2C%5C%22c%5C%22%3A%5C%22pink%5C%22%7D%2C%7B%5C%22v%5C%22%3A%5C%22Structural%20Columns%5C%22%2C%5C%22c%5C%22%3A%5C%22green%5C%22%7D%5D%22%20-target%3D%22Type%22%20-apply%20-all");
                Console.WriteLine("\r\nIf you think that's hard, imagine what it was to escape the double escape so that it prints on your screen now...");
        }
        /// <summary>
        /// Shows a cyan prompt and blocks on a single key press.
        /// </summary>
        private static void AwaitUserKey(string message = "Press any key to continue")
        {
            Console.ForegroundColor = ConsoleColor.Cyan;
            Console.Write(message);
            Console.ReadKey();
            // A carriage return, then spaces as long as the message, then another carriage return
            // erase the prompt in place. For example, a 12-character prompt is overwritten by 12
            // spaces, and the next output starts at column zero.
            Console.Write("\r" + (new string(' ', message.Length)) + "\r");
            // Restores the console colors so that later output is not cyan.
            Console.ResetColor();
        }
        /// <summary>
        /// Prints a section title in cyan and resets the color afterwards.
        /// </summary>
        private static void WriteHelpSection(string sectionName)
        {
            Console.ForegroundColor = ConsoleColor.Cyan;
            Console.WriteLine(sectionName);
            Console.ResetColor();
        }
        /// <summary>
        /// Prints an example command line in yellow so it stands out from the narrative text.
        /// </summary>
        private static void WriteExampleCommand(string narrative)
        {
            Console.ForegroundColor = ConsoleColor.Yellow;
            Console.WriteLine(narrative);
            Console.ResetColor();
        }
        /// <summary>
        /// Run after the user explicitly calls the "-v" command, prints app versions and context
        /// </summary>
        /// <param name="cmd"></param>
        /// <param name="context"></param>
        public static void CommandVersion(ParsedCommand cmd = null, DalbeTraController context = null)
        {
            // The full assembly name includes name, version, culture and public key token.
            Console.WriteLine(typeof(SystemCommands).Assembly.GetName().FullName);
            // The application-level name and version come from AppInfo.
            Console.WriteLine(AppInfo.FullName);
        }

        /// <summary>
        /// Dummy function, it is actually run before command parsing, hides the console app, if launched from a file
        /// </summary>
        public static void CommandHide(ParsedCommand cmd = null, DalbeTraController context = null)
        {
            
        }
        
        /// <summary>
        /// Run after the user user explicitly calls the "--debug" command, this command is optional but when used, should be called first to allow debugging the rest of the automation
        /// </summary>
        /// <param name="cmd"></param>
        /// <param name="context"></param>
        public static void CommandDebug(ParsedCommand cmd = null, DalbeTraController context = null)
        {
            // Launch prompts the user to attach a debugger. It is skipped when a debugger is
            // already attached, so a repeated --debug does not prompt again.
            if (!Debugger.IsAttached)
                Debugger.Launch();
        }

        /// <summary>
        /// Run after the user user explicitly calls the "--lic" command, gets the licence or sets it
        /// </summary>
        /// <param name="cmd"></param>
        /// <param name="context"></param>
        public static void CommandLicence(ParsedCommand cmd, DalbeTraController context = null)
        {
            // Both switches are registered as value-required, so GetArg is expected to return an
            // entry here.
            CLI.Log("Fetching licence...", LogSeverity.Info);
            // Validate Licence Mode
            var mode = ConvertUtils.EnumFromString<LicenceMode>(cmd.GetArg("-mode").Value);
            // The file path is read for every mode but is used only by the Nodelock branch.
            var filePath = cmd.GetArg("-filepath").Value;
            // Only Nodelock loads a licence, and it does so from the file given by -filepath.
            switch (mode)
            {
                case LicenceMode.Nodelock:
                    LicenceHolder.Holder.GetLicenceFromFile(filePath);
                    break;
                // Every other parsed mode stops the run with an error that names the supported
                // mode.
                default: throw new AutomationException($"Licence mode {mode} not supported yet, " +
                       $"use {LicenceMode.Nodelock} with filepath");
            }
            // Reached only after GetLicenceFromFile returns without throwing.
            CLI.Log("Licence acquired", LogSeverity.Info);
        }

        /// <summary>
        /// Run after the user explicitly calls the "-p" command, opens the project
        /// </summary>
        /// <param name="cmd"></param>
        /// <param name="context"></param>
        public static void CommandProjectOpen(ParsedCommand cmd, DalbeTraController context)
        {
            CLI.Log("Opening project...", LogSeverity.Info);
            // Without -add, every open dispatcher is removed from the controller's list before the
            // new one is added.
            if (!cmd.HasArg("-add"))
                context.Dispatchers.Clear();
            var filePath = cmd.Value;

            // If this file is already open, its dispatcher is closed first so that the project
            // does not appear twice once the fresh one is added.
            if (context.IsProjectOpen(filePath))
                context.CloseProject(context.Dispatchers.FirstOrDefault(d => d.SerializedFilePath == filePath));
            // The new dispatcher becomes the context project. _ContextSource and _ContextView are
            // not reset here, so they keep pointing at earlier objects until -s, -a or similar
            // commands replace them.
            _ContextProject = new SensDispatcher(context.Viewer, cmd.Value);
            context.Dispatchers.Add(_ContextProject);
            CLI.Log("Project '"+_ContextProject.Name+"' opened", LogSeverity.Info);
        }

        /// <summary>
        /// Run after the user explicitly calls the "-P" command, creates and saves the project
        /// </summary>
        /// <param name="cmd"></param>
        /// <param name="context"></param>
        public static void CommandProjectNew(ParsedCommand cmd, DalbeTraController context)
        {
            // The main value is the save directory. AddNewProject supplies defaults for a missing
            // directory or name.
            AddNewProject(context, cmd.Value, cmd.GetArgValue("-name"), cmd.HasArg("-overwrite"), cmd.HasArg("-add"));
        }
        /// <summary>
        /// Shared by -P and by -Q, which calls it with no directory, a fixed name, and neither
        /// overwrite nor add.
        /// </summary>
        private static void AddNewProject(DalbeTraController context, string path, string name, bool overwrite, bool add)
        {
            CLI.Log("Creating new project...", LogSeverity.Info);
            // No directory falls back to the default auto-save directory.
            if (string.IsNullOrEmpty(path))
                path = SensDispatcher.GetProjecDefaultAutoSaveDirectory();
            // A default name is used when -name is missing or empty.
            if(string.IsNullOrEmpty(name))
                name = "My Automation Project";
            // Appends the .bsxp extension when it is missing. For example, -name=Report gives
            // Report.bsxp, while Report.bsxp is left unchanged.
            if (!name.EndsWith(".bsxp"))
                name += ".bsxp";
            // The file name is joined to the directory before the safe-name step, so that step can
            // see the full path.
            var savePath = Path.Combine(path, name);
            // Without -overwrite, MakeSafeFileName is applied to the path, which the -overwrite
            // help describes as incrementing the name instead of replacing the file.
            if (!overwrite)
                savePath = savePath.MakeSafeFileName();
            _ContextProject = new SensDispatcher(context.Viewer);
            // The project is saved before it is registered, so its final path is known when
            // IsProjectOpen compares paths below.
            _ContextProject.SaveAs(savePath);
            // Unlike CommandProjectOpen, the list is cleared only after the new project is saved.
            if (!add)
                context.Dispatchers.Clear();
            // Closes any dispatcher already open on the same path so the new one is not
            // duplicated.
            if (context.IsProjectOpen(savePath))
                context.CloseProject(context.Dispatchers.FirstOrDefault(d => d.SerializedFilePath == savePath));
            context.Dispatchers.Add(_ContextProject);
            CLI.Log("Project '" + _ContextProject.Name + "' created @" + savePath, LogSeverity.Info);
        }

        /// <summary>
        /// Returns true when a context project exists, adopting the controller's first dispatcher
        /// if none has been set yet. If there is nothing to adopt, it throws, or returns false when
        /// throwEx is false. The throwEx false form is how CheckHasContextSource chains to it.
        /// </summary>
        private static bool CheckHasContextProject(DalbeTraController context, bool defaultToFirst, bool throwEx = true)
        {
            if (_ContextProject == null)
            {
                // A null context counts as having no projects.
                if (context != null &&  context.Dispatchers.Any())
                {
                    CLI.Log("Activating default project...", LogSeverity.Info);
                    // Adopting the project sets only the project field, and source and view stay
                    // as they were.
                    _ContextProject = context.Dispatchers.First();
                    CLI.Log("Project '" + _ContextProject.Name + "' activated", LogSeverity.Info);
                }
                else if  (throwEx) throw new AutomationException("No project initialized. Open -p or create -P one");
                else return false;
            }
            return true;
        }

        /// <summary>
        /// Run after the user explicitly calls the "-s" command, activates the Data Source in the current project
        /// </summary>
        /// <param name="cmd"></param>
        /// <param name="context"></param>
        public static void CommandSource(ParsedCommand cmd, DalbeTraController context = null)
        {
            // The project fallback throws when nothing is open, so the code below can dereference
            // _ContextProject.
            CLI.Log("Activating source...", LogSeverity.Info);
            CheckHasContextProject(context, true);
            // Stops before parsing the value when the project has no source at all.
            if (!_ContextProject.HasSource())
                throw new AutomationException("the project has no Data Source, create one using command -S");
            
            var source = cmd.Value;
            Guid sourceId = Guid.Empty;
            int sourceIndex = 0;
            // The collection the guid, index and path lookups search, and the list printed in
            // error messages.
            SensDataSourcesList srcs = _ContextProject.DataNode.DataSources;

            // Guid is tried first, so a value that parses as a guid is never treated as an index
            // or a path.
            if (Guid.TryParse(source, out sourceId))
            {
                _ContextSource = srcs.FirstOrDefault(s => s.SourceId == sourceId);
                if (_ContextSource == null)
                    throw new AutomationException($"No Data Source found with matching guid: '{sourceId}'. "
                        + $"For reference, available sources are:\r\n" + GetSourceRefs(srcs));
            }
            else if (int.TryParse(source, out sourceIndex))
            {
                // Index is zero-based. For example, with three sources, index 2 selects the last
                // one, and index 3 throws and reports 2 as the maximum.
                if (sourceIndex > srcs.Count - 1)
                    throw new AutomationException($"Target index '{sourceIndex}' is greater than " +
                        $"maximum index of Data Source in the Project '{srcs.Count - 1}' "
                        + $"For reference, available sources are:\r\n" + GetSourceRefs(srcs));
                _ContextSource = srcs[sourceIndex];
            }
            else
            {
                // The path is VirtualPath joined to Name with Path.Combine and compared exactly
                // with ==. For example, VirtualPath 'Sales' and Name 'Orders' match only
                // 'Sales\Orders' with that exact casing.
                _ContextSource = srcs.FirstOrDefault(s => Path.Combine(s.VirtualPath, s.Name) == source);
                if (_ContextSource == null)
                    throw new AutomationException("No Data Source found with path: '" + source + "'. "
                        + "For reference, available sources are:\r\n" + GetSourceRefs(srcs));
            }
            // Logs both the name and the type name so the chosen source is clear in the output.
            CLI.Log("Source '" + _ContextSource.Name + " (" + _ContextSource.TypeName + ")' selected", LogSeverity.Info);
        }
        private static string GetSourceRefs(IEnumerable<SensDataSource> sources)
        {
            // Used only in error messages. It lists each source's id and path so the user can
            // retry with either.
            if (sources.Count() == 0) return "No Source found";
            return string.Join("\r\n", sources.Select(s => $"  - {s.SourceId} : {Path.Combine(s.VirtualPath, s.Name)}"));
        }

        /// <summary>
        /// Run after the user explicitly calls the "-S" command, creates and saves the Data Source to the current project
        /// </summary>
        /// <param name="cmd"></param>
        /// <param name="context"></param>
        public static void CommandSourceNew(ParsedCommand cmd, DalbeTraController context = null)
        {
            // Falls back to the first open project, or throws when none is open.
            CLI.Log("Creating source...", LogSeverity.Info);
            CheckHasContextProject(context, true);
            var typeName = cmd.Value;
            // The type name is resolved against the source libraries the provider has loaded, and
            // null means no loaded library offers it.
            var instantiator = SensDataSourcesProvider.Provider.GetSourceInstantiator(typeName);
            if (instantiator == null)
            {
                // The error lists the full type name of every loaded source so the user can copy a
                // valid one.
                throw new AutomationException($"No Data Source library found to instantiate type '{typeName}'. "
                    + "For reference, types currently available on this machine:\r\n  - "
                    + string.Join("\r\n  - ", SensDataSourcesProvider.Provider.LoadedSources.Select(s => s.SourceType.FullName)));
            }

            // The source is added to the project before dynamic switches configure it, and the
            // project is saved only after configuration. A switch that fails by reflection
            // therefore leaves the source attached but unsaved.
            _ContextSource = instantiator.CreateInstance();
            _ContextProject.DataNode.DataSources.Add(_ContextSource);
            _ContextSource.SetFieldsFromArgs(cmd.GetDynamicArgs());
            _ContextProject.Save();
            CLI.Log("Source '" + _ContextSource.Name + " (" + _ContextSource.TypeName + ")' created", LogSeverity.Info);
        }
        /// <summary>
        /// With defaultFirst, this first makes sure a project exists without throwing, then adopts
        /// that project's first source. If either step finds nothing, it throws or returns false
        /// according to throwEx.
        /// </summary>
        private static bool CheckHasContextSource(DalbeTraController context, bool defaultFirst, bool throwEx = true)
        {
            if (_ContextSource == null)
            {
                // The project check is called with throwEx false, so the only exception comes from
                // this method's own message.
                if (defaultFirst && CheckHasContextProject(context, defaultFirst, false) && _ContextProject.DataNode.DataSources.Any())
                {
                    CLI.Log("Activating default source...", LogSeverity.Info);
                    _ContextSource = _ContextProject.DataNode.DataSources.First();
                    CLI.Log("Source '" + _ContextSource.Name + "' activated", LogSeverity.Info);
                }
                else if (throwEx) throw new AutomationException("No Data Source initialized, select -s or create -S one");
                else return false;
            }
            return true;
        }

        /// <summary>
        /// Run after the user explicitly calls the "-D" command, creates and saves the Data View to the current Data Source (must be given earlier for now)
        /// </summary>
        /// <param name="cmd"></param>
        /// <param name="context"></param>
        public static void CommandViewNew(ParsedCommand cmd, DalbeTraController context)
        {
            // Defaults to the first source of the first project when no -s or -S has run.
            CLI.Log("Creating new view...", LogSeverity.Info);
            CheckHasContextSource(context, true);
            // The source creates the view, and it is then added to the source's own DataViews.
            _ContextView = _ContextSource.NewView();
            _ContextSource.DataViews.Add(_ContextView);
            // Dynamic switches are applied before activation, so the view connects using its
            // configured settings.
            _ContextView.SetFieldsFromArgs(cmd.GetDynamicArgs());
            // Connecting triggers a refresh with RefreshReason.Connect, which -t, -f and -o then
            // rely on for loaded data.
            context.SetActiveView(_ContextView, RefreshReason.Connect);
            // Saves so that the new view is written to the project file.
            _ContextProject.Save();
            CLI.Log("View '" + _ContextView.Name + "' created", LogSeverity.Info);
        }

        /// <summary>
        /// Run after the user explicitly calls the "-Q" command, creates and activates a quick Data View from the target
        /// </summary>
        /// <param name="cmd"></param>
        /// <param name="context"></param>
        public static void CommandViewQuick(ParsedCommand cmd, DalbeTraController context)
        {
            // -Q works without -p or -P. It creates a 'Quick Project' in the default directory,
            // which replaces any open projects because add is false, and gets a safe name because
            // overwrite is false.
            CLI.Log("Creating quick view...", LogSeverity.Info);
            if (_ContextProject == null) AddNewProject(context, null, "Quick Project", false, false);
            var path = cmd.Value;
            // An empty type lets the provider choose when several source types could handle the
            // target.
            var typeName = cmd.GetArgValue("-type", "");
            // The url test comes first, so an absolute file uri is handled as a url, not as a file
            // path.
            if (Uri.IsWellFormedUriString(path, UriKind.Absolute))
                _ContextSource = SensDataSourcesProvider.Provider.GetSourceForUrl(path, typeName);
            else if (File.Exists(path))
                _ContextSource = SensDataSourcesProvider.Provider.GetSourceForFile(path, typeName);
            else throw new AutomationException($"Provided value is neither a valid url nor accessible file path '{path}'");
            // Uses the first view the provider built on the new source. The source is attached to
            // the project only after that, and then the view is activated.
            _ContextView = _ContextSource.DataViews.First();
            _ContextProject.DataNode.DataSources.Add(_ContextSource);
            context.SetActiveView(_ContextView, RefreshReason.Connect);
            // Saves the project with the new source so the quick project can be reopened later.
            _ContextProject.Save();
            CLI.Log("Quick View '" + _ContextView.Name + "' created", LogSeverity.Info);
        }


        /// <summary>
        /// Run after the user explicitly calls the "-a" command, activates the Data View with matching guid, index or path
        /// </summary>
        /// <param name="cmd"></param>
        /// <param name="context"></param>
        public static void CommandActivate(ParsedCommand cmd, DalbeTraController context)
        {
            // Unlike the other data commands, this one does not call a fallback helper, so it
            // relies on a project already having been opened or created.
            CLI.Log("Activating view...", LogSeverity.Info);
            var obj = cmd.Value;
            Guid objId = Guid.Empty;
            int objIndex = 0;
            // Views are searched in the list returned by GetViews(true), and an index addresses
            // that list.
            var views = _ContextProject.DataNode.GetViews(true);

            // The order is guid, then index, then path, the same as for sources.
            if (Guid.TryParse(obj, out objId))
            {
                _ContextView = views.FirstOrDefault(v => v.ViewId == objId);
                if (_ContextView == null)
                    throw new AutomationException($"No Data View found with matching guid: '{objId}'. "
                        + $"For reference, available views are:\r\n" + GetViewRefs(views));
            }
            else if (int.TryParse(obj, out objIndex))
            {
                // Index is zero-based. For example, with four views, 3 is valid and 4 throws and
                // reports 3 as the maximum.
                if (objIndex > views.Count - 1)
                    throw new AutomationException($"Target index '{objIndex}' is greater than " +
                        $"maximum index of Data View in the Project '{views.Count - 1}'. "
                        + $"For reference, available views are:\r\n" + GetViewRefs(views));
                _ContextView = views[objIndex];
            }
            else
            {
                // The path is VirtualPath joined to Name and compared exactly, the same as for
                // sources.
                _ContextView = views.FirstOrDefault(s => Path.Combine(s.VirtualPath, s.Name) == obj);
                if (_ContextView == null)
                    throw new AutomationException("No Data View found with path: '" + obj + "'. "
                        + "For reference, available views are:\r\n" + GetViewRefs(views));
            }
            if (_ContextView != null)
            {
                // Activation connects and loads the view's data.
                context.SetActiveView(_ContextView, RefreshReason.Connect);
                CLI.Log("View '" + _ContextView.Name + "' activated", LogSeverity.Info);
            }
        }
        /// <summary>
        /// Chains through CheckHasContextSource and CheckHasContextProject, so a command that needs
        /// a view can run right after -p alone. It takes the first source and that source's first
        /// view, and also activates the view so its data loads.
        /// </summary>
        private static bool CheckHasContextView(DalbeTraController context, bool defaultFirst, bool throwEx = true)
        {
            if (_ContextView == null)
            {
                // Defaulting requires a source that has at least one view, and otherwise it throws
                // or returns false.
                if (defaultFirst && CheckHasContextSource(context, defaultFirst, false) && _ContextSource.DataViews.Any())
                {
                    CLI.Log("Activating default View...", LogSeverity.Info);
                    _ContextView = _ContextSource.DataViews.First();
                    context.SetActiveView(_ContextView, RefreshReason.Connect);
                    CLI.Log("View '" + _ContextView.Name + "' activated", LogSeverity.Info);
                }
                else if (throwEx) throw new AutomationException("No Data View initialized, activate -a or create -D one");
                else return false;
            }
            return true;
        }
        private static string GetViewRefs(IEnumerable<SensDataView> views)
        {
            // Used only in error messages, one line per view with its id and path.
            if (views.Count() == 0) return "No View found";
            return string.Join("\r\n", views.Select(v => $"  - {v.ViewId} : {Path.Combine(v.VirtualPath, v.Name)}"));
        }


        /// <summary>
        /// Run after the user explicitly calls the "-t" command, selects and runs the Data Source Transfer by guid or name
        /// </summary>
        /// <param name="cmd"></param>
        /// <param name="context"></param>
        public static void CommandTransfer(ParsedCommand cmd, DalbeTraController context)
        {
            // Needs an active view, and falls back through the first source and its first view if
            // none is set.
            CLI.Log("Fetching data transfer...", LogSeverity.Info);
            CheckHasContextView(context, true);
            var obj = cmd.Value;
            Guid objId = Guid.Empty;
            // Transfers are fetched from the project for the active view, so -t only sees
            // transfers tied to that view.
            var transfers = _ContextProject.GetViewTransfers(_ContextView);
            DataTransfer transfer = null;
            // Guid is tried first, and any other value must equal TransferName exactly.
            if (Guid.TryParse(obj, out objId))
            {
                transfer = transfers.FirstOrDefault(t => t.TransferId == objId);
                if (transfer == null)
                    throw new AutomationException($"No Transfer found with matching guid: '{objId}' for the active View. "
                        + $"For reference, available transfers are:\r\n" + GetTransferRefs(transfers));
            }
            else
            {
                transfer = transfers.FirstOrDefault(t => t.TransferName == obj);
                if (transfer == null)
                    throw new AutomationException("No Data View found with path: '" + obj + "'. "
                        + "For reference, available views are:\r\n" + GetTransferRefs(transfers));
            }

            // Update props from command args (dynamically)
            transfer.SetFieldsFromArgs(cmd.GetDynamicArgs());
            // Reached only with a resolved transfer, because both lookups above throw when nothing
            // matches.
            CLI.Log("Executing data transfer " + transfer.TransferName + "...", LogSeverity.Info);
            // Execute the transfer
            transfer.Execute(_ContextProject.DataNode, context.Viewer);
            // Logged only after Execute returns, so an exception from the transfer skips this
            // message.
            CLI.Log("Transfer completed.", LogSeverity.Info);
        }
        private static string GetTransferRefs(IEnumerable<DataTransfer> transfers)
        {
            // Lists id, TransferName and DefaultName for each transfer to help the user pick the
            // right identifier.
            if (transfers.Count() == 0) return "No Transfer found";
            return string.Join("\r\n", transfers.Select(t => $"  - {t.TransferId} : {t.TransferName} ({t.DefaultName})"));
        }


        /// <summary>
        /// Run after the user explicitly calls the "-f" command, creates and applies the filter to the active view
        /// </summary>
        /// <param name="cmd"></param>
        /// <param name="context"></param>
        public static void CommandFilter(ParsedCommand cmd, DalbeTraController context)
        {
            // Applies to the view that CheckHasContextView settles on, which may be a defaulted
            // one.
            CLI.Log("Applying data filter...", LogSeverity.Info);
            CheckHasContextView(context, true);
            // -name defaults to 'Custom'. The -name help says a reused name updates that filter's
            // value, and -reset clears the existing filters first.
            _ContextView.FilterBuilder.SetDirectFilter(cmd.GetArgValue("-name", "Custom"), cmd.Value, cmd.HasArg("-reset"));
            CLI.Log("Filter applied.", LogSeverity.Info);
        }

        /// <summary>
        /// Run after the user explicitly calls the "-b" command, selects and applies the Data View Bookmark by name
        /// </summary>
        /// <param name="cmd"></param>
        /// <param name="context"></param>
        public static void CommandBookmark(ParsedCommand cmd, DalbeTraController context)
        {
            CLI.Log("Applying bookmark...",LogSeverity.Info);
            CheckHasContextView(context, true);
            // The bookmark is looked up by name inside SetBookmark, and -reset and -negate are
            // passed as plain flags.
            _ContextView.SetBookmark(cmd.Value, cmd.HasArg("-reset"), cmd.HasArg("-negate"));
            CLI.Log("Bookmark '" + cmd.Value + "' applied.", LogSeverity.Info);
        }

        /// <summary>
        /// Run after the user explicitly calls the "-c" command, selects and applies the Data View Color Filter by guid or index or name
        /// </summary>
        /// <param name="cmd"></param>
        /// <param name="context"></param>
        public static void CommandColorFilter(ParsedCommand cmd, DalbeTraController context)
        {
            CLI.Log("Fetching color filter...", LogSeverity.Info);
            CheckHasContextView(context, true);
            var obj = cmd.Value;
            Guid objGuid = Guid.Empty;
            int objIndex = 0;
            // The guid, index and name lookups all search the active view's color filters.
            var filters = _ContextView.ColorFilters;
            ColorFilter filter = null;

            // Guid is tried first, then a zero-based index, then an exact name match.
            if (Guid.TryParse(obj, out objGuid))
            {
                filter = filters.FirstOrDefault(x => x.ColorFilterId == objGuid);
                if (filter == null)
                    throw new AutomationException($"No Data View found with matching guid: '{objGuid}'. "
                        + $"For reference, available views are:\r\n" + GetColorFiltersRefs(filters));
            }
            else if (int.TryParse(obj, out objIndex))
            {
                // For example, with two filters, index 1 selects the second one and index 2
                // throws.
                if (objIndex > filters.Count - 1)
                    throw new AutomationException($"Target index '{objIndex}' is greater than " +
                        $"maximum index of Filters in the Data View: '{filters.Count - 1}'. "
                        + $"For reference, available filters are:\r\n" + GetColorFiltersRefs(filters));
                filter = filters[objIndex];
            }
            else
            {
                // The name comparison is exact and case-sensitive.
                filter = filters.FirstOrDefault(x => x.Name == obj);
                if (filter == null)
                    throw new AutomationException("No Color Filter found with name: '" + obj + "'. "
                        + "For reference, available views are:\r\n" + GetColorFiltersRefs(filters));
            }

            // -all is passed as is, and ApplyColorFilter inverts it into the selection-only flag.
            ApplyColorFilter(context, filter, cmd.HasArg("-all"));
        }

        /// <summary>
        /// Run after the user explicitly calls the "-C" command, creates and applies a new Data View Color Filter
        /// </summary>
        /// <param name="cmd"></param>
        /// <param name="context"></param>
        public static void CommandColorFilterNew(ParsedCommand cmd, DalbeTraController context)
        {
            // The filter is created against the view that CheckHasContextView settles on.
            CLI.Log("Creating color filter...", LogSeverity.Info);
            CheckHasContextView(context, true);
            // create a new filter
            var filter = new ColorFilter(_ContextView, cmd.GetArgValue("-target"))
            {
                Name = cmd.GetArgValue("-name", "Auto Filter"),
            };

            // Set any compound properties (for sub-objects) from arguments
            filter.SetFieldsFromArgs(cmd.GetDynamicArgs());

            // Create appearances
            if (cmd.HasValue)
            {
                // The value is parsed as generic JSON, so either an array of appearances or a
                // single appearance object is accepted.
                var token = JsonConvert.DeserializeObject(cmd.Value);
                JToken[] tokens = null;
                // The type is compared exactly. An array is split into its elements, and any other
                // token is wrapped as a one-item array.
                if (token.GetType() == typeof(JArray))
                    tokens = ((JArray)token).ToArray();
                else tokens = new JToken[] { (JToken)token };
                // Each appearance becomes one ColorValue, in the order given.
                for (int i = 0; i < tokens.Count(); i++)
                {
                    // Missing keys take the defaults set in GetColorFromToken.
                    var clr = GetColorFromToken(tokens[i]);
                    filter.ColoredValues.Add(clr);
                }
            }
            else // No value argument, assume auto mode
            {
                // Say we want to match everything
                filter.UseAllValues();
                // Add a random color per value
                filter.AutoColorize(true);
            }

            // Set new colors
            if (cmd.HasArg("-implicit"))
            {
                // -implicit forces both flags on, and the -color-new, -new-random and -new
                // switches are not read.
                filter.ApplyColorsToNewValues = true;
                filter.UseRandomColorForNewValues = true;
            }
            else
            {
                // Without -color-new, values not listed explicitly get no color, whatever -new or
                // -new-random say.
                filter.ApplyColorsToNewValues = cmd.HasArg("-color-new"); // the naming of variables is confusing as hell in platform :(
                filter.UseRandomColorForNewValues = cmd.HasArg("-new-random");
                // -new takes a single appearance object in the same JSON shape as the main value,
                // for example {"c":"0,0,255"}.
                if (cmd.HasArg("-new"))
                {
                    // CopyAppearance copies the parsed ColorValue onto the existing
                    // AppearanceOfNew object, so that object stays the same.
                    filter.AppearanceOfNew.CopyAppearance(GetColorFromToken((JToken)JsonConvert.DeserializeObject(cmd.GetArgValue("-new"))));
                }
            }

            // Set remaining
            if (cmd.HasArg("-rest"))
            {
                // -rest colors every remaining value and every unmatched item with the given
                // appearance.
                filter.ApplyAppearanceToTheRest = true;
                filter.AppearanceOfTheRest.CopyAppearance(GetColorFromToken((JToken)JsonConvert.DeserializeObject(cmd.GetArgValue("-rest"))));
            }
            else
            {
                // Set to false explicitly, so that without -rest unmatched items get no color.
                filter.ApplyAppearanceToTheRest = false;
            }

            // A bare -gradient turns the gradient on and leaves both gradient flags at their
            // defaults.
            if (cmd.HasArg("-gradient"))
            {
                filter.WithGradient = true;
                var args = cmd.GetArg("-gradient").Value;
                if (!string.IsNullOrEmpty(args))
                {
                    // The flags are found by substring search. 'extend', 'extendto' or
                    // 'nokey|extend' all set ExtendGradientEnds, and any value containing 'nokey'
                    // sets PaintKeyValuesAsRange.
                    filter.ExtendGradientEnds = args.Contains("extend");
                    filter.PaintKeyValuesAsRange = args.Contains("nokey");
                }
            }

            // The filter is added to the view before it is optionally applied, so it stays in the
            // view's list even if applying throws.
            _ContextView.ColorFilters.Add(filter);
            CLI.Log("Filter "+ filter.Name + " created", LogSeverity.Info);
            // Apply filter if required
            if (cmd.HasArg("-apply"))
                ApplyColorFilter(context, filter, cmd.HasArg("-all"));
        }
        /// <summary>
        /// Applies a filter through the viewer's appearances interface, throwing when the viewer
        /// has none.
        /// </summary>
        private static void ApplyColorFilter(DalbeTraController context, ColorFilter filter, bool all)
        {
            CLI.Log("Applying color filter...", LogSeverity.Info);
            // Only viewers that report appearance support can color the model, and others stop the
            // run here.
            if (!context.Viewer.IsAppearancesViewer())
                throw new AutomationException("Viewer '" + context.Viewer.Name + "' does not support color filtering, use a viewer subclass of 'DalbeTraAppearancesViewer'");
            // all is inverted because the viewer call takes a selection-only flag. For example,
            // -all gives false, so the whole model is colored.
            context.Viewer.AsAppearancesViewer().ApplyColorFilter(filter, !all);
            // Recorded only after the apply succeeds, so -o with -key paints the key of the filter
            // the viewer is actually showing.
            _ContextColorFilter = filter;
            CLI.Log("Filter '" + filter.Name + "' applied", LogSeverity.Info);
        }

        private static string GetColorFiltersRefs(IEnumerable<ColorFilter> filters)
        {
            // Used only in error messages, one id and name per filter.
            if (filters.Count() == 0) return "No Color Filter found";
            return string.Join("\r\n", filters.Select(x => $"  - {x.ColorFilterId} : {x.Name}"));
        }

        /// <summary>
        /// Builds a ColorValue from one JSON appearance. Defaults are '(Null)' for the value, red
        /// for the color, true for show and key, and null for the alias. For example,
        /// {"v":"Walls","c":"0,0,255"} gives Walls in opaque blue, shown and listed in the key.
        /// </summary>
        private static ColorValue GetColorFromToken(JToken colorToken)
        {
            // JSON booleans come back from Value<string> as 'True' or 'False', which bool.Parse
            // accepts. Any other text makes bool.Parse throw a FormatException.
            var cv = new ColorValue( //short forms back compatible
                GetTokenValueByNames(colorToken, "v", "value", "(Null)"), ColorFromString(GetTokenValueByNames(colorToken, "c", "color", "red")), bool.Parse(GetTokenValueByNames(colorToken, "s", "show", bool.TrueString)));
            // The key flag uses the same short-or-long lookup as show and defaults to true.
            cv.ShowInKey = bool.Parse(GetTokenValueByNames(colorToken, "k", "key", bool.TrueString));
            // No default is given, so a missing alias leaves KeyAlias null.
            cv.KeyAlias = GetTokenValueByNames(colorToken, "a", "alias");
            return cv;
        }

        /// <summary>
        /// Run after the user explicitly calls the "-l" command, applies an ID match to the active view
        /// </summary>
        /// <param name="cmd"></param>
        /// <param name="context"></param>
        public static void CommandIDMatch(ParsedCommand cmd, DalbeTraController context)
        {
            // The match is tied to the active view or the defaulted one.
            CLI.Log("Creating IDMatch...", LogSeverity.Info);
            CheckHasContextView(context, true);
            // A null MatchViewer is reported as the viewer not supporting IDMatch.
            var viewer = context.MatchViewer;
            if (viewer == null) throw new AutomationException("Viewer '" + context.Viewer.Name + "' does not support IDMatch");
            // The same single-object-or-array handling as in -C. A bare object, as in the help's
            // url example, becomes a one-condition match.
            var token = JsonConvert.DeserializeObject(cmd.Value);
            JToken[] tokens = null;
            if (token.GetType() == typeof(JArray))
                tokens = ((JArray)token).ToArray();
            else tokens = new JToken[] { (JToken)token };
            // One match per call, with one condition per JSON object in the order given.
            var match = new IDMatch(viewer, _ContextView);
            // Mandatory
            for (int i = 0; i < tokens.Count(); i++)
            {
                // Each condition joins the ones before it by its junction, which defaults to OR.
                IDMatchCondition cond = new IDMatchCondition();
                // short forms back compatible
                cond.Junction = GetTokenValueByNames(tokens[i], "j", "junction", "OR");
                // No default is given, so a condition without 'c' or 'column' gets a null column
                // name.
                cond.SourcePropertyName = GetTokenValueByNames(tokens[i], "c", "column"); // short form back compatible
                // Optional...
                string group = GetTokenValueByNames(tokens[i], "g", "group", "Item");
                string property = GetTokenValueByNames(tokens[i], "p", "property", "GUID");
                string type = GetTokenValueByNames(tokens[i], "t", "type", "System.String");
                string propid = GetTokenValueByNames(tokens[i], "i", "id");
                string propguid = GetTokenValueByNames(tokens[i], "u", "guid");
                // id takes precedence over guid, and the wrapper without id or guid is used when
                // neither is given. int.Parse and Guid.Parse throw on malformed text. For example,
                // {"c":"ElementId","g":"Element","p":"Id"} has neither, so it gets the
                // three-argument wrapper.
                if (!string.IsNullOrEmpty(propid)) cond.ModelProperty = new PropertyWrapper(group, property, type, int.Parse(propid));
                else if (!string.IsNullOrEmpty(propguid)) cond.ModelProperty = new PropertyWrapper(group, property, type, 0, Guid.Parse(propguid));
                else cond.ModelProperty = new PropertyWrapper(group, property, type);
                match.Conditions.Add(cond);
            }
            // Hands the finished match to the viewer for the active view.
            viewer.SetIdMatch(_ContextView, match);
            CLI.Log("IDMatch created", LogSeverity.Info);
        }
        /// <summary>
        /// Tries the short key, then the long key, then Default, so a short key wins when both
        /// appear. For example, {"j":"AND"} gives AND, and {} gives the caller's default.
        /// </summary>
        private static string GetTokenValueByNames(JToken token, string Name, string OtherName, string Default = null)
        {
            return token.Value<string>(Name) ?? token.Value<string>(OtherName) ?? Default;
        }

        /// <summary>
        /// Run after the user explicitly calls the "-o" command, generates a snapshot of the viewer and save to path if provided 
        /// </summary>
        /// <param name="cmd"></param>
        /// <param name="context"></param>
        private static void CommandOutput(ParsedCommand cmd, DalbeTraController context)
        {
            // Renders the viewport into _ContextImage, optionally overlays the color key, and
            // saves the image when -path is given. The image stays in memory for -m.
            CLI.Log("Generating snapshot...", LogSeverity.Info);

            // The 'as' cast doubles as the capability check, so a viewer that is not an
            // IRenderViewer is rejected before rendering.
            if (context.Viewer == null || context.Viewer as IRenderViewer == null)
                throw new AutomationException("Command '-o' requires a Viewer that implements the interface '" + nameof(IRenderViewer) + "'");
            var viewer = context.Viewer as IRenderViewer;
            // A capable viewer can still refuse in its current state, for example before a model
            // is loaded.
            if (!viewer.CanRenderImage())
                throw new AutomationException("Viewer '" + context.Viewer.Name + "' is a '" + nameof(IRenderViewer) + "' but cannot render an image in its current state");

            // create image
            Color background = Color.Empty;
            // -background goes through ColorFromString, so it accepts a name or components.
            // Without the switch, Color.Empty is passed to RenderImage.
            if (cmd.HasArg("-background")) background = ColorFromString(cmd.GetArgValue("-background"));
            // -size defaults to 1920,1080. A semicolon also separates the values, so '800;600'
            // works.
            var size = SizeFromString(cmd.GetArgValue("-size","1920,1080"));
            // Only one render is kept, and the previous one is disposed before it is replaced.
            if (_ContextImage != null) _ContextImage.Dispose();
            _ContextImage = viewer.RenderImage(size.Width, size.Height, background);

            // Add colour key if required
            if (cmd.HasArg("-key"))
            {
                // The key needs a filter from -c or from -C with -apply earlier in this run.
                CLI.Log("Ovelaying Key...", LogSeverity.Info);
                // Checked before any drawing so that the error explains what is missing.
                if (_ContextColorFilter == null)
                    throw new AutomationException("A color filter must be applied before calling --output with -key");
                // The key size defaults to 200 by 300 pixels.
                var keySize = SizeFromString(cmd.GetArgValue("-key-size", "200,300"));
                // The rectangle sits at the origin of the key bitmap and covers all of it.
                Rectangle keyRect = new Rectangle(new Point(), keySize);
                // Stays separate from the render until the final DrawImage copies it onto the
                // render.
                var bmpKey = new Bitmap(keySize.Width, keySize.Height);
                using (var gKey = Graphics.FromImage(bmpKey))
                {
                    // The key is drawn on a white fill so its text and swatches stay readable over
                    // the render.
                    gKey.FillRectangle(Brushes.White, keyRect);
                    (new ColorScaleRenderer()).PaintScaleBestFit(gKey, _ContextColorFilter, keyRect, new Font("Segoe UI", 12), Color.Black);
                }
                // Resize if required
                var keyscale = float.Parse(cmd.GetArgValue("-key-scale", "1"));
                // Scaling truncates to whole pixels. For example, 1.5 with the default size gives
                // 300 by 450, and 0.33 gives 66 by 99. float.Parse uses the current culture's
                // decimal separator.
                if (keyscale != 1)
                    bmpKey = new Bitmap(bmpKey, (int)(keyscale * keySize.Width), (int)(keyscale * keySize.Height));

                // A 10-pixel margin from the chosen corner.
                int border = 10;
                Point location;
                // Any value other than the three named corners falls to top left. For example,
                // BottomRight on a 1920 by 1080 render with a 200 by 300 key places it at (1710,
                // 770).
                switch (cmd.GetArgValue("-key", "TopLeft"))
                {
                    case ("TopRight"):
                        location = new Point(_ContextImage.Width - bmpKey.Width - border, border);
                        break;
                    case ("BottomRight"):
                        location = new Point(_ContextImage.Width - bmpKey.Width - border, _ContextImage.Height - bmpKey.Height - border);
                        break;
                    case ("BottomLeft"):
                        location = new Point(border, _ContextImage.Height - bmpKey.Height - border);
                        break;
                    default:
                        location = new Point(border, border);
                        break;
                }

                // Draws onto the stored render in place, so the key is also part of any image that
                // -m embeds later.
                using (var gView = Graphics.FromImage(_ContextImage))
                {
                    gView.DrawImage(bmpKey, location);
                }
            }

            // Logged once the image, with or without its key, is ready in memory.
            CLI.Log("Image generated", LogSeverity.Info);
            // Export image
            if (cmd.HasArg("-path"))
            {
                // Without -path the image is kept only in memory, which is enough for -m.
                var path = cmd.GetArgValue("-path");
                // The current time is inserted first, and the active view's parameters are
                // substituted next when a view exists.
                path = ResolvedName(path, _ContextView?.ParametersStore);
                string directory = Path.GetDirectoryName(path);
                // A bare file name has no directory part, so it is saved relative to the working
                // directory, and CreateDirectory is called only when a directory is present.
                if (!string.IsNullOrEmpty(directory))
                    Directory.CreateDirectory(directory);
                // Overwrites any existing file at the resolved path.
                _ContextImage.Save(path);
                CLI.Log("Image exported to " + path, LogSeverity.Info);
            }
        }

        /// <summary>
        /// Format a name for a file path with string format options
        /// </summary>
        /// <param name="parametrisedPath">string with a formattable parameter, e.g. '{0:yyyy-MM-dd HH-mm-ss}'</param>
        /// <returns></returns>
        public static string ResolvedName(string parametrisedPath, ParametersStore store = null)
        {
            // The path is formatted with DateTime.Now as argument 0. For example, 'shot
            // {0:HH-mm}.png' becomes 'shot ' followed by the current hour and minute, then '.png'.
            string stamped = String.Format(parametrisedPath, DateTime.Now);
            // Parameter substitution runs after date formatting, on text that has already been
            // stamped.
            if (store != null)
                stamped = store.SubstituteParameters(stamped, null, false, true);
            return stamped;
        }

        private static Color ColorFromString(string components)
        {
            // An empty or null string is rejected with a message that shows both accepted forms.
            if (string.IsNullOrEmpty(components)) throw new AutomationException("Color components cannot be null, must be either a named color e.g. red, or a [a]rgb list [0,]255,0,0");
            // Parts are split on ',' or ';' and trimmed. One part is a color name, three parts are
            // r,g,b at full alpha, and otherwise the first four parts are a,r,g,b. For example,
            // '50,255,0,0' is semi-transparent red and '0,128,128' is opaque teal.
            string[] cs = components.Split(new char[] { ',', ';' }).Select(x => x.Trim()).ToArray();
            // Color.FromName does not throw on an unknown name. byte.Parse throws for parts
            // outside 0 to 255.
            if (cs.Length == 1) return Color.FromName(cs[0]);
            else if (cs.Length == 3) return Color.FromArgb(byte.Parse(cs[0]), byte.Parse(cs[1]), byte.Parse(cs[2]));
            else return Color.FromArgb(byte.Parse(cs[0]), byte.Parse(cs[1]), byte.Parse(cs[2]), byte.Parse(cs[3]));
        }

        private static Size SizeFromString(string components)
        {
            // Needs at least two integers, and any extra values are ignored. For example, '1024,
            // 768' gives 1024 by 768.
            var vals = components.Split(new char[] { ',', ';' }).Select(x => int.Parse(x.Trim())).ToArray();
            return new Size(vals[0], vals[1]);
        }

        /// <summary>
        /// Run after the user explicitly calls the "-m" command, sends an email using the argument
        /// </summary>
        /// <param name="cmd"></param>
        /// <param name="context"></param>
        public static void CommandEmail(ParsedCommand cmd, DalbeTraController context)
        {
            // Both the client and the message are disposed when the email is sent or when an
            // exception is thrown.
            using (SmtpClient client = new SmtpClient())
            {
                client.Host = cmd.GetArgValue("-host");
                // int.Parse throws when -port is not a number.
                client.Port = int.Parse(cmd.GetArgValue("-port"));
                // The presence of -ssl alone turns SSL on.
                client.EnableSsl = cmd.HasArg("-ssl");
                // Turned off so the credentials from -usr and -pwd are used instead of the process
                // identity.
                client.UseDefaultCredentials = false;
                client.Credentials = new NetworkCredential(cmd.GetArgValue("-usr"), cmd.GetArgValue("-pwd"));
                using (MailMessage message = new MailMessage())
                {
                    // -from falls back to the -usr account.
                    message.From = new MailAddress(cmd.GetArgValue("-from", cmd.GetArgValue("-usr")));
                    // The whole -to value is given to MailAddressCollection.Add, which parses it
                    // as an address list.
                    message.To.Add(cmd.GetArgValue("-to"));
                    message.Subject = cmd.GetArgValue("-subject");
                    // The body is always sent as HTML, whether it comes from -body or -template.
                    message.IsBodyHtml = true;

                    //Create Body
                    string body = string.Empty;
                    // -body wins when both switches are given, and with neither the body stays
                    // empty.
                    if (cmd.HasArg("-body")) body = cmd.GetArgValue("-body");
                    else if (cmd.HasArg("-template"))
                    {
                        var skeleton = cmd.GetArgValue("-template");
                        // The template must exist and end in .htm or .html, in any letter case.
                        if (string.IsNullOrEmpty(skeleton) || !File.Exists(skeleton) || !new[] { ".htm", ".html" }.Contains(Path.GetExtension(skeleton).ToLowerInvariant()))
                            throw new AutomationException("Email body template '"+skeleton+"' cannot be found or loaded as a html file.");
                        else
                            body = File.ReadAllText(skeleton);
                    }

                    // Resolve params
                    if(SensParameter.IsLikelyParameterisedText(body))
                    {
                        // Uses the most specific context's parameter store, trying the view, then
                        // the source, then the project. If none exists, the text is left
                        // unchanged.
                        ParametersStore store = null;
                        if (_ContextView != null)
                            store = _ContextView.ParametersStore;
                        else if (_ContextSource != null)
                            store = _ContextSource.ParametersStore;
                        else if (_ContextProject != null)
                            store = _ContextProject.ParametersStore;
                        // Substitution is skipped when no context object has been created in this
                        // run.
                        if (store != null)
                            body = store.SubstituteParameters(body, null, false, false);
                    }

                    // Tagged content
                    if (body.Contains(EMAIL_TAG_SITE))
                        body = body.Replace(EMAIL_TAG_SITE, _ContextUploadUrl);
                    // The data tag triggers view defaulting, so a -m after -p alone can still
                    // build the table. CheckHasContextView throws if no view can be found.
                    if(body.Contains(EMAIL_TAG_DATA) && CheckHasContextView(context,true))
                        body = body.Replace(EMAIL_TAG_DATA, ToHTML(_ContextView));

                    // Inline resources
                    var stream = new MemoryStream();
                    // With the image tag, the render is embedded as a linked resource and is not
                    // sent as an attachment.
                    if (body.Contains(EMAIL_TAG_IMAGE))
                    {
                        // Needs a render from an earlier -o in the same run.
                        if (_ContextImage == null)
                            throw new AutomationException($"The email body requires an image but none has been " +
                                $"generated, use command {CMD_OUTPUT}|--output to make one first.");
                        // Encoded as JPEG into the memory stream and rewound, so LinkedResource
                        // reads it from the start.
                        _ContextImage.Save(stream, ImageFormat.Jpeg);
                        stream.Position = 0;
                        LinkedResource Img = new LinkedResource(stream, "image/jpeg");
                        // A random content id links the img tag's cid: source to this resource.
                        Img.ContentId = Guid.NewGuid().ToString();
                        body = body.Replace(EMAIL_TAG_IMAGE, "<img class='body-image' style='height:100%; width:100%; object-fit:cover;' src='cid:" + Img.ContentId + "'>");
                        // With an image, the HTML goes out only as an alternate view that carries
                        // the linked resource, and message.Body stays empty.
                        AlternateView AltV = AlternateView.CreateAlternateViewFromString(body, null, "text/html");
                        AltV.LinkedResources.Add(Img);
                        message.AlternateViews.Add(AltV);
                    }
                    else
                    {
                        // Without the image tag, the body is set directly and the empty stream is
                        // never used.
                        message.Body = body;
                    }

                    // Send
                    client.Send(message);
                    // Disposed only after Send, because the linked resource reads the stream while
                    // the message is sent.
                    if (stream != null) stream.Dispose();
                }
            }
            // Logged after both using blocks close, so it appears only after Send returns without
            // an exception.
            CLI.Log("Email sent", LogSeverity.Info);
        }

        /// <summary>
        /// Converts the current view/record data to an html table
        /// </summary>
        /// <param name="vw"></param>
        /// <returns></returns>
        public static string ToHTML(SensDataView vw)
        {
            // Column headers come from the underlying table, while rows are read through
            // BaseView's Count and indexer, so only the rows BaseView exposes are output.
            var table = vw.BaseView.Table;
            // The CSS class lets templates style the data table.
            string html = "<table class='body-data'>";
            //add header row
            html += "<tr>";
            for (int i = 0; i < table.Columns.Count; i++)
                html += "<td>" + WebUtility.HtmlEncode(table.Columns[i].ColumnName) + "</td>";
            html += "</tr>";
            //add rows
            for (int i = 0; i < vw.BaseView.Count; i++)
            {
                html += "<tr>";
                for (int j = 0; j < table.Columns.Count; j++)
                    html += "<td>" + WebUtility.HtmlEncode(vw.BaseView[i][j].ToString()) + "</td>";
                html += "</tr>";
            }
            html += "</table>";
            return html;
        } 

        /// <summary>
        /// Run after the user explicitly calls the "-u" command, uploads the model and/or data
        /// </summary>
        /// <param name="cmd"></param>
        /// <param name="context"></param>
        public static void CommandUpload(ParsedCommand cmd, DalbeTraController context)
        {
            // -data defaults to None, and no view is required in that case.
            var dscope = ConvertUtils.EnumFromString<DataExportScope>(cmd.GetArgValue("-data", DataExportScope.None.ToString()));
            // If data must be shared, we either need a valid view for scope view, or a record being inspected
            if (dscope != DataExportScope.None)
            {
                // Reuses the view fallback, but rewraps its error so the message names the
                // requested scope.
                try { CheckHasContextView(context, true); }
                catch (Exception x)
                {
                    throw new AutomationException($"Data upload scope '{dscope}' cannot be honored: " + x.Message);
                }
                // Loads the data first when needed, because the upload reads it from the view.
                if (!_ContextView.DataLoaded) _ContextView.Refresh(RefreshReason.Connect);
            }

            // If the model is to be shared, check there is a viewer loaded that has this capability
            var mscope = ConvertUtils.EnumFromString<ModelExportScope>(cmd.GetArgValue("-model", ModelExportScope.None.ToString()));
            // -model defaults to None, and then no viewer capability is checked.
            if (mscope != ModelExportScope.None)
            {
                // Model upload needs a viewer that supports model export.
                if (context.Viewer == null || !context.Viewer.IsModelExportViewer())
                    throw new AutomationException($"Model upload scope '{mscope}' cannot be honored: there is no compatible viewer loaded; Are you missing a -w|-viewer command?");
                // If data is shared also, we will have already refreshed
                if (_ContextView != null && !_ContextView.DataLoaded) _ContextView.Refresh(RefreshReason.Connect);
            }

            // An empty -url creates a new site. Otherwise only the view's data is replaced on the
            // given site, and the model scope and -normals are not used on that path.
            var url = cmd.GetArgValue("-url","");
            // Read here and passed on only when a new site is created.
            bool bIncludeNormals = cmd.HasArg("-normals");
            // The site is labelled with the viewer's name, or with the CLI namespace when no
            // viewer is loaded.
            var name = context.Viewer != null ? context.Viewer.Name : typeof(CLI).Namespace;

            // Create new or target site
            if (string.IsNullOrEmpty(url))
            {
                // Creates the site with share, schedule and variation permissions, and keeps the
                // returned url for the email's site tag.
                _ContextUploadUrl = BimWatcher.UploadReport(dscope, _ContextView, null,
                    mscope, bIncludeNormals, context.Viewer as IModelExportViewer, 
                    ReportPermissions.Share | ReportPermissions.Schedule | ReportPermissions.CreateVariation, true, name);
            }
            else
            {
                // The data is read from the current view in the requested scope.
                var data = _ContextView.GetDataAsDictionnary(dscope, true);
                // Replaces the site's data with the data read from the current view.
                BimWatcher.ReplaceSiteData(url, data, name, null);
                // The given url is remembered as is, so -m can insert it.
                _ContextUploadUrl = url;
            }
            // -open hands the url to Process.Start.
            if (cmd.HasArg("-open")) Process.Start(_ContextUploadUrl);
        }


        /// <summary>
        /// Run after the user explicitly calls the "-x" command
        /// </summary>
        /// <param name="cmd"></param>
        /// <param name="context"></param>
        public static void CommandExit(ParsedCommand cmd = null, DalbeTraController context = null)
        {
            // Disposes view, source, project and image in that order, setting each field to null
            // so nothing later in the process uses a disposed object. The color filter and upload
            // url fields are left as they are.
            _ContextView?.Dispose();
            _ContextView = null;
            _ContextSource?.Dispose();
            _ContextSource = null;
            _ContextProject?.Dispose();
            _ContextProject = null;
            _ContextImage?.Dispose();
            _ContextImage = null;
            // Asks the Windows Forms message loops to end once the context has been released.
            System.Windows.Forms.Application.Exit();
        }

        /// <summary>
        /// Command names that code in this class refers to. Each must match the short name used in
        /// RegisterInternalCommands.
        /// </summary>
        public const string CMD_HELP = "-h";
        public const string CMD_VERSION = "-v";
        public const string CMD_HIDE = "--hide";
        public const string CMD_DEBUG = "--debug";
        /// <summary>
        /// Quoted in the email error message that asks for a render first.
        /// </summary>
        public const string CMD_OUTPUT = "-o";
        /// <summary>
        /// Placeholders that CommandEmail replaces in -m bodies. They also appear in the -m help
        /// text.
        /// </summary>
        public const string EMAIL_TAG_DATA = "{body-data}";
        public const string EMAIL_TAG_IMAGE = "{body-image}";
        public const string EMAIL_TAG_SITE = "{body-site-url}";
        /// <summary>
        /// CommandHelp compares against this name to split built-in commands from viewer commands.
        /// </summary>
        public const string CMD_EXIT = "-x";
        #endregion

    }
}
