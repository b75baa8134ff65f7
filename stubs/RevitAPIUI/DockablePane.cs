// Stand-in for Revit's Autodesk.Revit.UI dockable panes (RevitAPIUI.dll): DockablePaneId, IDockablePaneProvider,
// DockablePaneProviderData and DockablePane. Revit docks a WPF FrameworkElement; there is no WPF under Mono, so
// here FrameworkElement takes the WinForms control itself, and Show puts it in a window of its own.
using System;
using System.Windows.Forms;

namespace Autodesk.Revit.UI
{
    public class DockablePaneId
    {
        public DockablePaneId(Guid value) { Guid = value; }
        public Guid Guid { get; }
    }

    public interface IDockablePaneProvider
    {
        void SetupDockablePane(DockablePaneProviderData data);
    }

    public class DockablePaneProviderData
    {
        public object FrameworkElement { get; set; }
    }

    public class DockablePane
    {
        readonly Control _Content;
        readonly string _Title;
        Form _Window;

        internal DockablePane(string title, object content) { _Title = title; _Content = (Control)content; }

        public bool IsShown() => _Window != null && _Window.Visible;

        public void Show()
        {
            if (_Window == null)
            {
                _Window = new Form { Text = _Title, Width = 420, Height = 640 };
                _Content.Dock = DockStyle.Fill;
                _Window.Controls.Add(_Content);
            }
            _Window.Show();
        }
    }
}
