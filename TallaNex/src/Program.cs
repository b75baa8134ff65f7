/*
 * Console entry point that opens the store configuration dialog when it gets no arguments. With
 * arguments, it logs the options and indexes files through the TallaNex indexing add-in. By
 * default Navisworks is driven in-process through PluginRunner; with --silent, Roamer.exe is
 * started as a separate process with -NoGui and is killed once the maximum run time passes. The
 * add-in's result becomes the process exit code.
 */
using System;
using System.Diagnostics;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;

namespace TallaNex
{
  class Program
  {
    public const string TOOL_NAME = "TallaNex";
    public const string MSG_TITLE = TOOL_NAME;
    public const string MSG_TITLE_ERROR = TOOL_NAME + " Error";
    public const string MIN_SCHEMA_APP_VERSION = "1.4";
    public const string MIN_APP_VERSION = "1.1";
    /// <summary>
    /// {0} is the plugin ID and {1} is the argument list already quoted and joined by
    /// ArgumentString.
    /// </summary>
    public const string PLUGIN_CALL_ARGS = "-NoGui -ExecuteAddinPlugin \"{0}\" \"{1}\"";
    /// <summary>
    /// {0} takes the two-digit year found by GetRoamerExe.
    /// </summary>
    public const string BASE_ROAMER_S_PATH = @"C:\Program Files\Autodesk\Navisworks Simulate 20{0}\Roamer.exe";
    public const string BASE_ROAMER_M_PATH = @"C:\Program Files\Autodesk\Navisworks Manage 20{0}\Roamer.exe";

    public static Version AppVersion() => Assembly.GetExecutingAssembly().GetName().Version;

    /// <summary>
    /// STAThread is needed for the Windows Forms dialog.
    /// </summary>
    [STAThread]
    static void Main(string[] args)
    {
      if (args == null || args.Length == 0)
      {
        Application.EnableVisualStyles();
        using (var ui = new StoreConfigUF(null))
        {
          ui.ShowDialog();
        }
      }
      else
      {
        var silent = false;
        // The default limit is 3 hours in milliseconds, which is 10,800,000.
        var maxRunTime = 3 * 60 * 60 * 1000;
        try
        {
          Indexer.StartLogger(args, true);
          Indexer.Logger.WriteLine("STARTED");
          Indexer.Logger.WriteLine($"VERSION {AppVersion()}");
          Indexer.Logger.WriteLine($"");
          Indexer.Logger.WriteLine($"OPTIONS:");
          Indexer.Logger.WriteLine($"Logging to {Indexer.Logger.LogFilePath}");

          var debug = args?.Contains("--debug") == true;
          Indexer.Logger.WriteLine($"Debug mode = {debug}");
          if (debug) if (!Debugger.IsAttached) Debugger.Launch();

          silent = args?.Contains("--silent") == true;
          Indexer.Logger.WriteLine($"Silent mode = {silent}");

          var maxruntimeswitch = args?.FirstOrDefault(a => a.StartsWith("--maxruntime"));
          // '--maxruntime=90' becomes '90' once the switch name, '=' and spaces are removed, then
          // 90 × 1000 × 60 = 5,400,000 ms; non-numeric text throws and ends in exit code -1.
          if (maxruntimeswitch != null) maxRunTime = int.Parse(maxruntimeswitch.Replace("--maxruntime", "").Replace("=", "").Replace(" ", "")) * 1000 * 60;
          Indexer.Logger.WriteLine($"Max run time = {maxRunTime / 1000 / 60:0 min}");
          Indexer.Logger.WriteLine($"");

          Environment.ExitCode = IndexFiles(args, silent, maxRunTime);
        }
        catch (Exception E)
        {
          Indexer.Logger.WriteLine($"");
          Indexer.Logger.WriteLine("ERROR: " + E.Message);
          // Any exception from logging setup, option parsing or indexing, including the timeout
          // kill, is reported as -1.
          Environment.ExitCode = -1;
        }

        if (Environment.ExitCode == 0)
        {
          Indexer.Logger.WriteLine($"");
          Indexer.Logger.WriteLine("COMPLETED");
        }
        else
        {
          Indexer.Logger.WriteLine($"");
          Indexer.Logger.WriteLine("COMPLETED WITH ERRORS");
        }
        // Waits for Enter so that a visible console stays open; silent runs exit at once.
        if (!silent) Console.ReadLine();
      }
    }

    private static int IndexFiles(string[] args, bool Silent, int maxRunTime)
    {
      if (args == null || args.Count() == 0 )
      {
        Indexer.Logger.WriteLine("No argument provided.");
        if (args == null) throw new Exception("No argument provided");
      }

      var res = 0;
      if (Silent)
      {
        for (int i = 0; i < args.Count(); i++)
        {
          // Each '--' switch gets an extra '--' prefix before it is passed to Roamer, so '--debug'
          // becomes '----debug'.
          if (args[i].StartsWith("--")) args[i] = "--" + args[i];
        }
        res = RunNavisworksProcess(args, maxRunTime);
      }
      else
      {
        using (var pluginRunner = new PluginRunner())
        {
          //code 0 : OK
          //code -1 : Error or exception
          res = pluginRunner.ExecuteAddInPlugin(TallaNexIndexingAddin.PLUGIN_ID, args);
        }
      }
      return res;
    }

    private static string ArgumentString(string[] args)
    {
      // Doubles each embedded quote and joins the arguments with a quote-space-quote separator, so
      // the outer quotes in PLUGIN_CALL_ARGS close each argument. For example, a and b c become a"
      // "b c, which ends up as "a" "b c".
      var replace = args.Select(a => a.Replace("\"", "\"\"")).ToArray();
      return string.Join("\" \"", replace);
    }

    private static string GetRoamerExe()
    {
      var paDLL = Assembly.GetExecutingAssembly().Location;
      // Takes characters 1–2 of the executable's folder name as the year, so a folder 'N23Plugin'
      // gives '23'; a folder name shorter than three characters makes Substring throw.
      var year = System.IO.Path.GetDirectoryName(paDLL).Split('\\').Last().Substring(1, 2);
      // Manage is tried before Simulate, and the run fails if neither Roamer.exe exists for that
      // year.
      var roamerPath = string.Format(BASE_ROAMER_M_PATH, year);
      if (!System.IO.File.Exists(roamerPath))
      {
        roamerPath = string.Format(BASE_ROAMER_S_PATH, year);
        if (!System.IO.File.Exists(roamerPath))
        {
          throw new Exception($"Navisworks version could not be inferred from execution directory {paDLL}, version Manage/Simulate? year {year}?: file {roamerPath} does not exists.");
        }
      }
      return roamerPath;
    }

    private static int RunNavisworksProcess(string pluginId, string[] args, int maxRunTime = 3 * 60 * 60 * 1000)
    {
      Indexer.Logger.WriteLine("Starting Navisworks without UI... (further login may not show in the console and only be available in the log file)");

      var proc = new Process();
      proc.ErrorDataReceived += Process_Message;
      proc.OutputDataReceived += Process_Message;
      proc.StartInfo.FileName = GetRoamerExe();
      proc.StartInfo.Arguments = string.Format(PLUGIN_CALL_ARGS, pluginId, ArgumentString(args));
      proc.StartInfo.UseShellExecute = false;
      proc.StartInfo.RedirectStandardError = true;
      proc.StartInfo.RedirectStandardOutput = true;
      proc.Start();
      proc.BeginErrorReadLine();
      proc.BeginOutputReadLine();
      // WaitForExit returns after maxRunTime even if Roamer is still running, so HasExited decides
      // between killing the process and reading its exit code.
      proc.WaitForExit(maxRunTime);
      if (!proc.HasExited)
      {
        proc.Kill();
        throw new Exception("The process ran for too long and was forcibly terminated");
      }
      return proc.ExitCode;
    }

    private static void Process_Message(object sender, DataReceivedEventArgs e)
    {
      Indexer.Logger.WriteLine(e.Data);
    }

    private static int RunNavisworksProcess(string[] args, int maxRunTime = 3 * 60 * 60 * 1000)
    {
      return RunNavisworksProcess(TallaNexIndexingAddin.PLUGIN_ID, args, maxRunTime);
    }
  }
}
