/*
 * Starts the DalbeTra integration when Revit loads the application. OnStartup builds the
 * controller and its control, then registers this object as provider of the dockable pane, and
 * Revit later asks it for the control to host. On shutdown the controller saves its settings and
 * is disposed.
 */
using System;
using System.Windows.Forms;
using Autodesk.Revit.UI;
using Autodesk.Revit.UI.Events;
using DalbeTra.Api.Gui;

namespace PrireZo
{
    /// <summary>
    /// The Revit application named in PrireZo.addin. At start-up it builds the DalbeTra viewer for Revit, its
    /// controller and the DalbeTraControl, and registers the control as Revit's DalbeTra dockable pane.
    /// </summary>
    public class DalbeTraApp : IExternalApplication, IDockablePaneProvider
    {
        /// <summary>
        /// The same fixed id registers the pane and fetches it again in DockPane.
        /// </summary>
        public static readonly DockablePaneId PaneId = new DockablePaneId(new Guid("23d7caed-c865-4c79-bba6-2dffb6aa846a"));

        private UIControlledApplication _Application;
        private DalbeTraController _Controller;
        private DalbeTraControl _Control;
        private bool _PaneRegistered = false;

        /// <summary>Revit's Idling event; its sender is the UIApplication.</summary>
        public event EventHandler<IdlingEventArgs> Idling
        {
            // Forwards to the stored UIControlledApplication, so it can only be used after
            // OnStartup has set that field.
            add { _Application.Idling += value; }
            remove { _Application.Idling -= value; }
        }

        public DockablePane DockPane => _PaneRegistered ? _Application.GetDockablePane(PaneId) : null;

        public DalbeTraController Controller => _Controller;

        public Result OnStartup(UIControlledApplication application)
        {
            _Application = application;
            try
            {
                _Controller = new DalbeTraController(new RevitDalbeTraViewer(this));
                _Control = new DalbeTraControl(_Controller) { Dock = DockStyle.Fill };
                // The control's handle is created here, before the pane is registered and Revit
                // asks for the control.
                _Control.CreateControl();
                application.RegisterDockablePane(PaneId, "DalbeTra", this);
                _PaneRegistered = true;
                return Result.Succeeded;
            }
            catch (Exception ex)
            {
                // On any failure the flag stays false, so DockPane returns null and Revit is told
                // that start-up failed.
                MessageBox.Show("An error occured while loading the DalbeTra control.\r\n" + ex.Message, "DalbeTra - Plugin", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return Result.Failed;
            }
        }

        void IDockablePaneProvider.SetupDockablePane(DockablePaneProviderData data) => data.FrameworkElement = _Control;

        public Result OnShutdown(UIControlledApplication application)
        {
            // The controller is null when start-up failed before it was built; its settings are
            // saved before it is disposed.
            if (_Controller != null)
            {
                _Controller.SaveSettings();
                _Controller.Dispose();
            }
            return Result.Succeeded;
        }
    }
}
