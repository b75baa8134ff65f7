/*
 * Discovers command viewers and describes each one. The XML files in a CommandViewers folder list
 * viewer assemblies, and each entry becomes a ViewerInfo. Building a ViewerInfo loads its assembly
 * by reflection, checks the type and entry point, fetches the viewer's commands and asks the
 * viewer whether it is enabled. Any failure is recorded on the instance as NotValid, with the
 * exception message, instead of being thrown. GetExecutionViewer then matches a "Name Feature
 * Version" string against the viewers that GetCommandViewers returns.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using System.Xml.Linq;
using Newtonsoft.Json;
using SX = System.Linq.Expressions.Expression;
using Newtonsoft.Json.Converters;
using DalbeTra.Api.Gui;


namespace DalbeTra.Api.Automation
{
  public enum ArgMode { None, Cmd, Arg }

  public enum LogSeverity { Critical = -2, Error = -1, Info = 0, Success = 1, Warning = 2, Verbose = 3 }

  /// <summary>
  /// None is an alias of NotSupported, so both hold -1 and compare equal.
  /// </summary>
  public enum CommandValueValidation { NotSupported = -1, None = NotSupported, Supported = 0, Required = 1 }

  public enum CommandOutputFormat { CommandLine, Url }

  public enum CellHoverState { Null, Passive, Hovered }

  public enum ViewerInfoValidation { NotValid = -1, NotChecked = 0, Valid = 1 }

  /// <summary>
  /// Its properties can only be set in the constructor. A default instance, such as Empty, has null
  /// strings, FeatureLevel 0 and Validation NotChecked, which is the 0 member.
  /// </summary>
  public struct ViewerInfo
  {
    public string Name { get; }
    public string CommandPath { get; }
    public string ViewerTypeName { get; }
    public string EntryPoint { get; }
    public string Version { get; }
    public string Feature { get; }
    public int FeatureLevel { get; }
    /// <summary>
    /// Null parts become empty text, so a viewer "View" with no feature or version gives "View"
    /// followed by two spaces. This is the value passed to CheckViewerEnabled.
    /// </summary>
    public string CompleteName { get => $"{Name} {Feature} {Version}"; }
    public ViewerInfoValidation Validation { get; }
    public string DisabledReason { get; }
    public Command[] ViewerCommands { get; }

    public ViewerInfo(string name, string commandPath, string viewerTypeName, string entryPoint = "ExecuteCommands", string version = null, string feature = null, int featureLevel = -1)
    {
      Name = name;
      CommandPath = commandPath;
      ViewerTypeName = viewerTypeName;
      EntryPoint = entryPoint;
      Version = version;
      Feature = feature;
      FeatureLevel = featureLevel;

      // A missing file, an assembly that fails to load, a missing type or entry point, a bad cast
      // and a false availability check all end in the catch below, so the constructor itself does
      // not throw.
      try
      {
        if (!File.Exists(CommandPath)) throw new AutomationException($"Command Path cannot be found: '{CommandPath}'");

        var assembly = Assembly.LoadFrom(CommandPath);
        var type = assembly.GetType(ViewerTypeName);
        if (type == null) throw new AutomationException($"Type name not found: '{ViewerTypeName}'");
        var entryPointMethodInfo = type.GetMethod(entryPoint);
        if (entryPointMethodInfo == null) throw new AutomationException($"Entry point not found: '{entryPoint}'");

        var viewerCommandsMethodInfo = type.GetMethod("GetViewerCommands");
        // GetViewerCommands is invoked as a static method with no arguments. A viewer type without
        // it gets null commands rather than a failure.
        ViewerCommands = viewerCommandsMethodInfo == null ? null : (Command[]) viewerCommandsMethodInfo.Invoke(null, null);

        Validation = ViewerInfoValidation.NotChecked;
        DisabledReason = null;

        var checkEnabledMethodInfo = type.GetMethod("CheckViewerEnabled");
        // Without a check method the viewer stays NotChecked while still carrying a reason.
        // GetExecutionViewer only excludes NotValid, so such viewers can still be selected.
        if (checkEnabledMethodInfo == null)
        {
          Validation = ViewerInfoValidation.NotChecked;
          DisabledReason = $"Avaiability check method 'CheckViewerEnabled' not available on viewer type '{ViewerTypeName}'";
        }
        else
        {
          // Returning false throws into the catch, which marks the viewer NotValid with this
          // message as the reason.
          var valid = (bool) checkEnabledMethodInfo.Invoke(null, new object[] { CompleteName });
          if (!valid) throw new AutomationException("The viewer availability check returned status 'NotValid'");
          Validation = ViewerInfoValidation.Valid;
          DisabledReason = null;
        }
      }
      catch (Exception ex)
      {
        // Clears any commands already fetched, so a viewer that failed after loading them exposes
        // none.
        ViewerCommands = null;
        Validation = ViewerInfoValidation.NotValid;
        DisabledReason = ex.Message;
      }
    }

    /// <summary>
    /// True only when all four strings are null or empty, as for Empty.
    /// </summary>
    public bool IsEmpty() => string.IsNullOrEmpty(Name + CommandPath + ViewerTypeName + EntryPoint);

    public static ViewerInfo Empty { get; } = new ViewerInfo();

    /// <summary>
    /// Null parts are skipped and the status is appended unless the viewer is Valid, for example
    /// "View Pro 2.1 (NotChecked)".
    /// </summary>
    public override string ToString() => $"{Name}{(Feature == null ? "" : " " + Feature)}{(Version == null ? "" : " " + Version)}{(Validation == ViewerInfoValidation.Valid ? "" : $" ({Validation})")}";

    /// <summary>
    /// Pads to columns of 15, 15 and 8 characters so the viewer list in the no-match error lines
    /// up.
    /// </summary>
    public string PrintName() => $"{Name.PadRight(15)}{(Feature ?? "").PadRight(15)}{(Version ?? "").PadRight(8)}{Validation.ToString()}";

    /// <summary>
    /// The name is split on spaces, and a missing feature defaults to "Max" while a missing version
    /// defaults to "Latest". So "View" means "View Max Latest". The name is compared ignoring case,
    /// while feature and version must match exactly unless they are one of the wildcards.
    /// </summary>
    public static ViewerInfo GetExecutionViewer(string viewerName)
    {
      var loadedViewers = GetCommandViewers();
      var nameParts = viewerName.Split(' ');
      var viewerBaseName = nameParts[0];
      var viewerFeature = nameParts.Count() > 1 ? nameParts[1] : "Max";
      var viewerVersion = nameParts.Count() > 2 ? nameParts[2] : "Latest";

      var viewers = loadedViewers
        .Where(v => v.Name.Equals(viewerBaseName, StringComparison.InvariantCultureIgnoreCase)
          && (viewerFeature == "Min" || viewerFeature == "Max" || viewerFeature == v.Feature)
          && (viewerVersion == "Latest" || viewerVersion == v.Version)
          && v.Validation!=ViewerInfoValidation.NotValid)
        .ToArray();

      // When nothing matches, the error lists every loaded viewer, including those that are
      // NotValid.
      if (!viewers.Any())
        throw new AutomationException($"No viewer loaded with name '{viewerBaseName}' with features '{viewerFeature}' @{viewerVersion}.\r\n" +
          "Match the loaded Feature or use flag 'Min|Max' to pick the lowest|highest available features set, i.e. \"<ViewerName> Min <Version>\"\r\n" +
          "Match the loaded Version or use flag 'Latest' to pick the latest available version, i.e. \"<ViewerName> <Feature> Latest\"\r\n" +
          $"For reference, registered viewers are:\r\n  - {string.Join("\r\n  - ", loadedViewers.Select(v => v.PrintName()))}");

      if (viewers.Count() == 1) return viewers[0];
      // When several viewers match, "Min"/"Max" with "Latest" pick by FeatureLevel, then by
      // Version compared numerically, so "10" sorts above "9".
      if (viewerFeature == "Min" && viewerVersion == "Latest") return viewers.OrderBy(v => v.FeatureLevel).ThenByDescending(v => ParseVersion(v.Version)).ThenByDescending(v => v.Version).First();
      else if (viewerFeature == "Max" && viewerVersion == "Latest") return viewers.OrderByDescending(v => v.FeatureLevel).ThenByDescending(v => ParseVersion(v.Version)).ThenByDescending(v => v.Version).First();
      else if (viewerVersion == "Latest") return viewers.Where(v => v.Feature == viewerFeature).OrderByDescending(v => ParseVersion(v.Version)).ThenByDescending(v => v.Version).First();

      // Reached when a version other than "Latest" is named; with "Min" or "Max" as the feature,
      // the lowest or highest FeatureLevel is picked.
      if (viewerFeature == "Min") return viewers.OrderBy(v => v.FeatureLevel).First();
      else if (viewerFeature == "Max") return viewers.OrderByDescending(v => v.FeatureLevel).First();
      // With both an explicit feature and an explicit version, the first match in load order is
      // returned.
      return viewers[0];
    }

    /// <summary>
    /// System.Version needs at least two parts, so a single number gets ".0": "10" becomes 10.0 and
    /// ranks above "9" as 9.0. Null or unparsable text becomes 0.0, and the ordering then falls
    /// back to comparing the raw strings.
    /// </summary>
    private static System.Version ParseVersion(string version)
    {
      if (version == null) return new System.Version(0, 0);
      var text = version.Contains('.') ? version : version + ".0";
      return System.Version.TryParse(text, out var parsed) ? parsed : new System.Version(0, 0);
    }

    /// <summary>
    /// Each call rereads the XML and rebuilds every ViewerInfo, which reloads assemblies and reruns
    /// the availability checks.
    /// </summary>
    public static ViewerInfo[] GetCommandViewers()
    {
      var viewers = new List<ViewerInfo>();

      try
      {
        // The folder beside this assembly is preferred, with a fixed install path used as the
        // fallback.
        var configFolderPath = Path.Combine(Path.GetDirectoryName(typeof(ViewerInfo).Assembly.Location), "CommandViewers");
        if (!Directory.Exists(configFolderPath))
          configFolderPath = "C:\\Program Files (x86)\\DalbeTra\\CommandViewers";

        var configPathFiles = Directory.GetFiles(configFolderPath, "*.xml");

        foreach (var configPathFile in configPathFiles)
        {
          // A bad file is logged and skipped, so the other files still load. A failure to list the
          // folder, such as a missing fallback path, is logged and rethrown.
          try
          {
            var viewersPart = LoadFileCommandViewers(configPathFile);
            if (!viewersPart.IsNullOrEmpty())
              viewers.AddRange(viewersPart);
          }
          catch (Exception e)
          {
            CLI.Log($"Failed to load viewers from file '{configPathFile}': {e.Message}", LogSeverity.Error);
          }
        }
      }
      catch (Exception e)
      {
        CLI.Log($"Failed to load viewers: {e.Message}", LogSeverity.Error);
        throw e;
      }

      return viewers.ToArray();
    }

    /// <summary>
    /// Accepts two layouts. If any Version element exists, one viewer is built per Version.
    /// Otherwise one viewer is built per CommandViewer element, and a file with neither is
    /// rejected.
    /// </summary>
    public static ViewerInfo[] LoadFileCommandViewers(string filePath)
    {
      var doc = XElement.Load(filePath);
      if (doc.Descendants("Version").Any())
      {
        return doc.Descendants("Version").Select(ver =>
          {
          // The viewer name always comes from the root element. The other attributes are taken
          // from the Version element first and then from the root.
          var name = (string) doc.Attribute("Name");
          var version = (string) ver.Attribute("Name");

          // FeatureLevel must appear on the Version or the root, because int.Parse throws on null
          // or non-numeric text. The caller then skips the whole file.
          return new ViewerInfo(name,
            (string)ver.Attribute("CommandPath") ?? (string)doc.Attribute("CommandPath"),
            (string)ver.Attribute("ViewerTypeName") ?? (string)doc.Attribute("ViewerTypeName"),
            feature: ((string)ver.Attribute("Feature")) ?? (string)doc.Attribute("Feature"),
            featureLevel: int.Parse((string)ver.Attribute("FeatureLevel") ?? (string)doc.Attribute("FeatureLevel")),
            version: version);
          }
        ).ToArray();
      }
      else if (doc.DescendantsAndSelf("CommandViewer").Any())
      {
        // The flat layout uses the default entry point, no feature or version, and FeatureLevel
        // -1.
        return doc.DescendantsAndSelf("CommandViewer").Select(vwr => new ViewerInfo(
          (string) vwr.Attribute("Name"),
          (string) vwr.Attribute("CommandPath"),
          (string) vwr.Attribute("ViewerTypeName"))).ToArray();
      }
      else
      {
        throw new AutomationException("the file contains no CommandViewer xml node.\r\n" +
          "Expected: <CommandViewer Name=\"\" ViewerTypeName=\"\", CommandPath=\"\"/> and optional children nodes <Version Name=\"\" Feature=\"\" FeatureLevel=\"\"/>");
      }
    }
  }
}
