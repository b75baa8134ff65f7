/*
 * Registers three Navisworks plugins. The first is an indexing add-in run by ID from the command
 * line, the second a dock pane that hosts the TallaNex control, and the third a ribbon add-in that
 * toggles that pane or starts indexing in it. Each class repeats its Plugin attribute name and
 * developer id in PLUGIN_NAME and PLUGIN_AUTHOR, and PLUGIN_ID joins them with a dot. The
 * attribute and the constants must therefore change together, or FindPlugin and ExecuteAddInPlugin
 * stop finding the plugin.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using Autodesk.Navisworks.Api;
using Autodesk.Navisworks.Api.Automation;
using Autodesk.Navisworks.Api.Plugins;
using DalbeTra.Api;

// ReSharper disable CheckNamespace

namespace TallaNex
{
  #region Plugins

  [Plugin("TallaNex.TallaNexIndexingAddin", "ZALRILOR",
      DisplayName = "TallaNex")]
  [AddInPlugin(AddInLocation.AddIn)] // "*Must* be set to run from command-line" 
  internal class TallaNexIndexingAddin : AddInPlugin
  {
    public const string PLUGIN_NAME = "TallaNex.TallaNexIndexingAddin";
    public const string PLUGIN_AUTHOR = "ZALRILOR";
    public const string PLUGIN_ID = PLUGIN_NAME + "." + PLUGIN_AUTHOR;

    /// <summary>
    /// Returns 0 after a completed run and -1 for missing parameters or any exception; Program uses
    /// this value as the process exit code.
    /// </summary>
    public override int Execute(params string[] parameters)
    {
      if (parameters.Contains("--debug"))
        System.Diagnostics.Debugger.Launch();


      Indexer indexer = null;
      try
      {
        if (parameters == null || parameters.Count() == 0) return -1;

        indexer = new Indexer();
        indexer.ParseParameters(parameters);

        // The parameters fill the indexer's file and folder lists; when both stay empty, the
        // configured root folder is indexed.
        if (indexer.Files.Count == 0 && indexer.Dirs.Count == 0)
          indexer.Dirs.Add(indexer.Options.NormalisedFolderRoot);

        var indexSummary = indexer.Index();

        string msg = null;
        // Only models indexed successfully count as added; when there are none, the message
        // reports that no new or modified model was found.
        if (indexSummary.ModelsCount(IndexStatus.Success) > 0)
          msg =
              $"Indexing completed for {indexSummary.ModelsCount()} model(s); " +
              $"Added {indexSummary.ModelsCount(IndexStatus.Success)} model(s), " +
              $"{indexSummary.ComponentsCount} component(s), " +
              $"{indexSummary.AttributesCount} attribute(s).";
        else
          msg = $"Indexing completed for {indexSummary.ModelsCount()} model(s); No new or modified model detected.";

        Indexer.Logger.WriteLine(msg);
      }
      catch (Exception E)
      {
        // Exceptions thrown by the Indexer constructor are not logged and only turn into -1.
        if (indexer != null) Indexer.Logger.WriteLine(E.Message);
        return -1;
      }

      return 0;
    }
  }

  [Plugin("TallaNex.TallaNexPlugin", "ZALRILOR",
      DisplayName = "TallaNex")]
  [DockPanePluginAttribute(800, 400, FixedSize = false, AutoScroll = true, MinimumWidth = 200, MinimumHeight = 100)]
  internal class TallaNexPlugin : DockPanePlugin
  {
    public const string PLUGIN_NAME = "TallaNex.TallaNexPlugin";
    public const string PLUGIN_AUTHOR = "ZALRILOR";
    public const string PLUGIN_ID = PLUGIN_NAME + "." + PLUGIN_AUTHOR;
    public const string HELP_URL = @"https://help.example/Help/TallaNex/1.2/TallaNex%20User%20Manual.html";

    /// <summary>
    /// Stays null until Navisworks calls CreateControlPane, and TryIndexNow depends on it.
    /// </summary>
    private TallaNexDockPaneUC _TallaNexControl = null;
    public override System.Windows.Forms.Control
        CreateControlPane()
    {
      _TallaNexControl = new TallaNexDockPaneUC() { Dock = DockStyle.Fill };
      return _TallaNexControl;
    }

    public void TryIndexNow()
    {
      if (_TallaNexControl == null)
      {
        MessageBox.Show($"TallaNex index Explorer must have been initialized to allow hot-start.",
            "TallaNex - Control Not Initialized",
            MessageBoxButtons.OK, MessageBoxIcon.Information);
        return;
      }

      _TallaNexControl.TryIndexNow();
    }

    public override void DestroyControlPane(Control pane)
    {
      // Saves the user settings whenever the pane is torn down.
      TallaNex.Properties.Settings.Default.Save();
      base.DestroyControlPane(pane);
    }
  }

  [Plugin("TallaNex.TallaNexAddin", "ZALRILOR",
      DisplayName = "TallaNex\nIndexer",
      ToolTip = "Dump model data into a database so you can make sense of all this garbage. Yum yum!",
      ExtendedToolTip = "Send data into configurable cloud or on-premise data stores, choosing how to identify components and which attributes to include based on rules.\n" +
                        "Automate your trash collection with batch indexing from drives or sharepoint as a scheduled task, with files and folders filtering options"
  )]
  [AddInPlugin(AddInLocation.AddIn, LoadForCanExecute = true, Icon = @"..\Resources\TallaNex_16.ico",
      LargeIcon = @"..\Resources\TallaNex_32.ico")]
  internal class TallaNexAddin : AddInPlugin
  {
    public const string PLUGIN_NAME = "TallaNex.TallaNexAddin";
    public const string PLUGIN_AUTHOR = "ZALRILOR";
    public const string PLUGIN_ID = PLUGIN_NAME + "." + PLUGIN_AUTHOR;

    public override int Execute(params string[] parameters)
    {
      try
      {
        var plugin = Autodesk.Navisworks.Api.Application.Plugins.FindPlugin(TallaNexPlugin.PLUGIN_ID);
        // Looks up the dock pane by its ID and loads it on demand, so Visible can be toggled even
        // if the pane was never shown.
        if (plugin != null && plugin is DockPanePluginRecord && plugin.IsEnabled)
        {
          if (plugin.LoadedPlugin == null)
            plugin.LoadPlugin();

          var DockPanePlugin = (TallaNex.TallaNexPlugin)plugin.LoadedPlugin;
          if (DockPanePlugin != null)
          {
            // With no parameters the pane is toggled; any parameters start indexing in the control
            // that already exists.
            if (parameters == null || parameters.Length == 0)
              DockPanePlugin.Visible = !DockPanePlugin.Visible;
            else
              DockPanePlugin.TryIndexNow();
          }
        }

        // This path also ends with -1, and only an exception gives -2.
        return -1;
      }
      catch (Exception E)
      {
        MessageBox.Show($"Error occurred when loading addin: {PLUGIN_NAME}:\r\n{E.Message}",
            "Addin error",
            MessageBoxButtons.OK, MessageBoxIcon.Error);

        return -2;
      }
    }

    /// <summary>
    /// Returns the ability of the plugin menu flyout to be enabled or checked
    /// </summary>
    public override CommandState CanExecute()
    {
      try
      {
        var plugin = Autodesk.Navisworks.Api.Application.Plugins.FindPlugin(TallaNexPlugin.PLUGIN_ID);
        bool isChecked;
        // The ribbon button shows as checked while the dock pane is loaded and visible.
        if (plugin != null && plugin is DockPanePluginRecord && plugin.IsEnabled && plugin.LoadedPlugin != null)
          isChecked = ((DockPanePlugin)plugin.LoadedPlugin).Visible;
        else isChecked = false;

        return new CommandState { IsEnabled = true, IsChecked = isChecked };
      }
      catch (Exception E)
      {
        MessageBox.Show($"Error occurred when loading addin: {PLUGIN_NAME}:\r\n{E.Message}",
            "Addin error",
            MessageBoxButtons.OK, MessageBoxIcon.Error);

        return new CommandState { IsEnabled = false, IsChecked = false };
      }
    }

    public override bool TryShowHelp()
    {
      try
      {
        // Opens HELP_URL, and any failure reports that no help was shown.
        System.Windows.Forms.Help.ShowHelp(null, TallaNexPlugin.HELP_URL);
        return true;
      }
      catch
      {
        return false;
      }
    }
  }

  #endregion
}
