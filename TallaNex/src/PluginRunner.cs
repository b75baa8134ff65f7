/*
 * Wraps a single Navisworks automation instance so that add-in plugins can be run by ID from
 * outside Navisworks; all PluginRunner objects share that instance through a static field.
 */
using System;
using System.Reflection;
using System.Windows;
using Autodesk.Navisworks.Api.Automation;
using Application = System.Windows.Forms.Application;

namespace TallaNex
{
  public class PluginRunner : IDisposable
  {

    private static NavisworksApplication _Navis;
    private bool disposedValue = false;

    private static NavisworksApplication Navis()
    {
      // Created on first use and given this assembly as a plugin assembly, so its add-in plugins
      // can be found by ID.
      if (_Navis == null)
      {
        Indexer.Logger.WriteLine("Opening Navisworks... (to run in batch mode without a UI use the --silent switch)");
        _Navis = new NavisworksApplication();
        var paDLL = Assembly.GetExecutingAssembly().CodeBase;
        _Navis.AddPluginAssembly(paDLL);
      }
      return _Navis;
    }


    public int ExecuteAddInPlugin(string pluginId, params string[] args)
    {
      return Navis().ExecuteAddInPlugin(pluginId, args);
    }

    #region IDisposable Support
    protected virtual void Dispose(bool disposing)
    {
      if (!disposedValue)
      {
        if (_Navis != null)
        {
          _Navis.Dispose();
          // Nulling the shared instance lets a later call start a fresh Navisworks.
          _Navis = null;
        }
        disposedValue = true;
      }
    }

    public void Dispose()
    {
      Dispose(true);
    }
    #endregion
  }

}
