// Stand-in for Revit's Autodesk.Revit.UI session (RevitAPIUI.dll): UIApplication, UIControlledApplication,
// UIDocument, Selection, IExternalApplication, ExternalEvent and the Idling event. Not Revit: the host side
// (OpenDocument, Idle) is called by whoever plays Revit; one Idle is one idle cycle of Revit, which runs the
// raised external events and then raises Idling.
using System;
using System.Collections.Generic;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI.Events;

namespace Autodesk.Revit.UI
{
    public enum Result { Failed = -1, Succeeded = 0, Cancelled = 1 }

    public interface IExternalApplication
    {
        Result OnStartup(UIControlledApplication application);
        Result OnShutdown(UIControlledApplication application);
    }

    public class UIApplication
    {
        internal readonly Dictionary<Guid, DockablePane> Panes = new Dictionary<Guid, DockablePane>();

        public UIDocument ActiveUIDocument { get; private set; }
        public event EventHandler<IdlingEventArgs> Idling;

        public DockablePane GetDockablePane(DockablePaneId id) => Panes[id.Guid];

        /// <summary>Host side: opens the document as the active one.</summary>
        public UIDocument OpenDocument(Document document) => ActiveUIDocument = new UIDocument(document);

        /// <summary>Host side: one idle cycle.</summary>
        public void Idle()
        {
            ExternalEvent.RunRaised(this);
            Idling?.Invoke(this, new IdlingEventArgs());
        }
    }

    /// <summary>What an external application gets at start-up.</summary>
    public class UIControlledApplication
    {
        readonly UIApplication _Application;

        /// <summary>Host side.</summary>
        public UIControlledApplication(UIApplication application) { _Application = application; }

        public event EventHandler<IdlingEventArgs> Idling
        {
            add { _Application.Idling += value; }
            remove { _Application.Idling -= value; }
        }

        public void RegisterDockablePane(DockablePaneId id, string title, IDockablePaneProvider provider)
        {
            var data = new DockablePaneProviderData();
            provider.SetupDockablePane(data);
            _Application.Panes.Add(id.Guid, new DockablePane(title, data.FrameworkElement));
        }

        public DockablePane GetDockablePane(DockablePaneId id) => _Application.GetDockablePane(id);
    }

    public class UIDocument
    {
        public UIDocument(Document document) { Document = document; }
        public Document Document { get; }
        public View ActiveView => Document.ActiveView;
        public Selection.Selection Selection { get; } = new Selection.Selection();
        public void RefreshActiveView() { }
    }

    public interface IExternalEventHandler
    {
        void Execute(UIApplication app);
        string GetName();
    }

    public enum ExternalEventRequest { Accepted, Pending, Denied, TimedOut }

    /// <summary>Raise asks Revit to call the handler at its next idle cycle; raising a pending event adds no call.</summary>
    public class ExternalEvent
    {
        static readonly List<ExternalEvent> _Raised = new List<ExternalEvent>();
        readonly IExternalEventHandler _Handler;

        ExternalEvent(IExternalEventHandler handler) { _Handler = handler; }

        public static ExternalEvent Create(IExternalEventHandler handler) => new ExternalEvent(handler);

        public ExternalEventRequest Raise()
        {
            lock (_Raised)
            {
                if (_Raised.Contains(this)) return ExternalEventRequest.Pending;
                _Raised.Add(this);
                return ExternalEventRequest.Accepted;
            }
        }

        internal static void RunRaised(UIApplication app)
        {
            ExternalEvent[] due;
            lock (_Raised)
            {
                due = _Raised.ToArray();
                _Raised.Clear();
            }
            foreach (ExternalEvent e in due) e._Handler.Execute(app);
        }

    }
}

namespace Autodesk.Revit.UI.Selection
{
    public class Selection
    {
        List<ElementId> _Ids = new List<ElementId>();
        public ICollection<ElementId> GetElementIds() => new List<ElementId>(_Ids);
        public void SetElementIds(ICollection<ElementId> elementIds) { _Ids = new List<ElementId>(elementIds); }
    }
}

namespace Autodesk.Revit.UI.Events
{
    public class IdlingEventArgs : EventArgs { }
}
