// Stand-in for Revit's Autodesk.Revit.DB views and graphics (RevitAPI.dll): View (element overrides and the
// temporary hide/isolate mode), OverrideGraphicSettings and Color. A view keeps the overrides set per element;
// setting one needs an open transaction, as in Revit.
using System.Collections.Generic;
using System.Linq;

namespace Autodesk.Revit.DB
{
    public class Color
    {
        public Color(byte red, byte green, byte blue) { Red = red; Green = green; Blue = blue; }
        public byte Red { get; }
        public byte Green { get; }
        public byte Blue { get; }
    }

    public class OverrideGraphicSettings
    {
        public Color ProjectionLineColor { get; private set; }
        public Color CutLineColor { get; private set; }
        public Color CutForegroundPatternColor { get; private set; }
        public Color CutBackgroundPatternColor { get; private set; }
        public Color SurfaceForegroundPatternColor { get; private set; }
        public Color SurfaceBackgroundPatternColor { get; private set; }
        public ElementId SurfaceForegroundPatternId { get; private set; } = ElementId.InvalidElementId;
        public ElementId SurfaceBackgroundPatternId { get; private set; } = ElementId.InvalidElementId;
        public int Transparency { get; private set; }

        public OverrideGraphicSettings SetProjectionLineColor(Color color) { ProjectionLineColor = color; return this; }
        public OverrideGraphicSettings SetCutLineColor(Color color) { CutLineColor = color; return this; }
        public OverrideGraphicSettings SetCutForegroundPatternColor(Color color) { CutForegroundPatternColor = color; return this; }
        public OverrideGraphicSettings SetCutBackgroundPatternColor(Color color) { CutBackgroundPatternColor = color; return this; }
        public OverrideGraphicSettings SetSurfaceForegroundPatternColor(Color color) { SurfaceForegroundPatternColor = color; return this; }
        public OverrideGraphicSettings SetSurfaceBackgroundPatternColor(Color color) { SurfaceBackgroundPatternColor = color; return this; }
        public OverrideGraphicSettings SetSurfaceForegroundPatternId(ElementId id) { SurfaceForegroundPatternId = id; return this; }
        public OverrideGraphicSettings SetSurfaceBackgroundPatternId(ElementId id) { SurfaceBackgroundPatternId = id; return this; }
        /// <summary>
        /// Keeps any value; Revit throws for a transparency outside 0 to 100.
        /// </summary>
        public OverrideGraphicSettings SetSurfaceTransparency(int transparency) { Transparency = transparency; return this; }
    }

    public enum TemporaryViewMode { TemporaryHideIsolate }

    public class View : Element
    {
        readonly Dictionary<ElementId, OverrideGraphicSettings> _Overrides = new Dictionary<ElementId, OverrideGraphicSettings>();
        List<ElementId> _Isolated;

        internal View(string name) : base(name) { }

        /// <summary>
        /// Hands back the stored object itself, unlike Revit, which returns a new copy each call;
        /// changing it here alters the view with no transaction.
        /// </summary>
        public OverrideGraphicSettings GetElementOverrides(ElementId elementId)
            => _Overrides.TryGetValue(elementId, out OverrideGraphicSettings s) ? s : new OverrideGraphicSettings();

        public void SetElementOverrides(ElementId elementId, OverrideGraphicSettings overrideGraphicSettings)
        {
            OverrideGraphicSettings old = GetElementOverrides(elementId);
            Document.Changing(() => _Overrides[elementId] = old);
            // Keeps the caller's object rather than a copy as Revit does, so later changes to that
            // object reach the view.
            _Overrides[elementId] = overrideGraphicSettings;
        }

        public void IsolateElementsTemporary(ICollection<ElementId> elementIds) { _Isolated = elementIds.ToList(); }
        public bool IsTemporaryHideIsolateActive() => _Isolated != null;
        public void DisableTemporaryViewMode(TemporaryViewMode mode) { if (mode == TemporaryViewMode.TemporaryHideIsolate) _Isolated = null; }
        public bool IsElementVisibleInTemporaryViewMode(TemporaryViewMode mode, ElementId elementId)
            => mode != TemporaryViewMode.TemporaryHideIsolate || _Isolated == null || _Isolated.Contains(elementId);
    }
}
