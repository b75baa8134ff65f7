/*
 * Event handlers and refresh routines for the docked pane's sections: volume warnings, outline
 * metrics and polygon optimisation, alignments and chainage, settings, and clipboard copying. Most
 * handlers read the shared cached mesh field and the shared polygon format, update the related
 * boxes, then ask the renderer to redraw the overlay. Alignment controls are built here from the
 * current selection's wireframe, wired to the delete and point-request handlers, and unwired again
 * when deleted. Handlers either swallow exceptions or report them in a message box, so failures
 * stay inside the pane.
 */
using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using System.Threading.Tasks;

using Color = System.Drawing.Color;
using Pango.Utils;
using Pango.UI;
using Pango.Geometry;
using Pango.Properties;
using Autodesk.Navisworks.Api;
using NW = Autodesk.Navisworks.Api;
using NWM = Autodesk.Navisworks.Api.DocumentParts;

namespace Pango.Navisworks
{
  public partial class PangoDockPaneUC : UserControl
  {
    #region Volume Metrics Methods

    void checkVolumeMetricsWarning()
    {
      // The warning applies only when the volume section is checked and a cached mesh has at least
      // one open edge.
      bool warning = VolumeLbl.Checked && _CachedMesh != null && _CachedMesh.Faces.OpenEdges.Count() > 0;
      VolmeWarningContainer.Visible = warning;
      // With no warning the labels go back to the control's own fore colour, undoing an earlier
      // orange.
      if (warning) setVolumeMetricsColor(Color.DarkOrange);
      else setVolumeMetricsColor(this.ForeColor);
    }

    /// <summary>
    /// One colour is applied to every volume, centre-of-gravity and open-edge display so they are
    /// highlighted together.
    /// </summary>
    void setVolumeMetricsColor(Color color)
    {
      VolumeTB.ForeColor = color;
      VolumeLbl.ForeColor = color;
      VolumeUnitLbl.ForeColor = color;
      CoGCoordsTlyt.ForeColor = color;
      CoMLbl.ForeColor = color;
      CoGXTB.ForeColor = color;
      CoGYTB.ForeColor = color;
      CoGZTB.ForeColor = color;
      OpenEdgesCountTB.ForeColor = color;
      OpenLbl.ForeColor = color;
    }

    #endregion

    #region Outline Metrics Methods

    void UpdateOutlineMetrics()
    {
      // Both sections below are cleared when no mesh with faces is cached, so values from an
      // earlier mesh don't stay on screen.
      bool meshLoaded = _CachedMesh != null && _CachedMesh.HasFaces;

      // Compute
      if (!RenderOptions.MESH_EDGECONTOUR_COMPUTE || !meshLoaded)
      {
        ContourEdgesTB.ClearBox();
        PolyLenMinTB.ClearBox();
        PolyLenAvgTB.ClearBox();
        PolyLenMaxTB.ClearBox();
      }
      else
      {
        // Edge lengths are multiplied by the mesh scale for display, e.g. length 2 at scale 0.5
        // shows as 1. Without an outline nothing is set, so the boxes keep their previous
        // contents.
        double scale = _CachedMesh.Scale;
        if (_CachedMesh.HasOutline)
        {
          PolyLenMinTB.SetBox(_CachedMesh.Faces.OutlineEdges.Min(e => e.Length) * scale);
          PolyLenAvgTB.SetBox(_CachedMesh.Faces.OutlineEdges.Average(e => e.Length) * scale);
          PolyLenMaxTB.SetBox(_CachedMesh.Faces.OutlineEdges.Max(e => e.Length) * scale);
          // The contour box shows the total outline length, summed over all outline edges.
          ContourEdgesTB.SetBox(_CachedMesh.Faces.OutlineEdges.Sum(e => e.Length) * scale);
        }
      }

      // Optimize Params
      if (!RenderOptions.MESH_EDGECONTOUR_OPTI_COMPUTE || !meshLoaded)
      {
        PolyOptiMethodCB.Enabled = false;
        PolyMaxSagNud.Enabled = false;
        PolySkipCntTB.ClearBox();
        PolySkipMaxTB.ClearBox();
        PolyKeptMinTB.ClearBox();
        PolyTB.ClearBox();
      }
      else
      {
        double scale = _CachedMesh.Scale;
        PolyOptiMethodCB.Enabled = true;
        PolyMaxSagNud.Enabled = true;
        // The controls are loaded from the shared polygon format so they match the values used to
        // build the outline text.
        PolyMaxSagNud.Value = (decimal)_PolyFormat.MaxSag;
        PolyOptiMethodCB.SelectedItem = _PolyFormat.SagMethod;
        // A line break is inserted after each "( " in the outline text; a null result passes
        // through the null-conditional call.
        PolyTB.SetBox(_CachedMesh.Outlines(_PolyFormat)?.Replace("( ", "(\r\n"));
        PolySkipCntTB.SetBox(_CachedMesh.Clusters.Sum(c => c.OutlineSkipped.Count()));
        // Skipped counts are summed over clusters, while the largest skip value is scaled and
        // shown to four significant digits, e.g. 0.0123456 becomes 0.01235.
        PolySkipMaxTB.SetBox((_CachedMesh.Clusters.Max(c => c.OutlineSkippedMax) * scale).ToString("G4"));
        PolyKeptMinTB.SetBox((_CachedMesh.Clusters.Max(c => c.OutlineKeptMin) * scale).ToString("G4"));
      }
    }

    void OutlineBtn_Click(object sender, EventArgs e)
    {
      try
      {
        // The panel is toggled first, then the metrics are recomputed from the current mesh.
        OutlinePnl.Visible = !OutlinePnl.Visible;
        UpdateOutlineMetrics();
      }
      catch { }
    }

    void PolyOptiMethodCB_SelectedIndexChanged(object sender, EventArgs e)
    {
      _PolyFormat.SagMethod = (PolygonOptimization)PolyOptiMethodCB.SelectedItem;
      // Both optimisation panels are hidden for the exact method and shown for every other method.
      OutlineOptimisePnl.Visible = _PolyFormat.SagMethod != PolygonOptimization.Exact;
      OutlineOptimizeParamPnl.Visible = _PolyFormat.SagMethod != PolygonOptimization.Exact;

      // Proportional mode reads the sag in percent with one decimal, explicit mode in model units
      // with four decimals; other methods leave the label, tooltips and decimals unchanged.
      if (_PolyFormat.SagMethod == PolygonOptimization.OptimizedProportional)
      {
        SagUnitLbl.Text = "% ";
        toolTip1.SetToolTip(PolyMaxSagNud, "The maximum sag (deviation) acceptable during optimisation,\nin % of the average edge length.");
        PolyMaxSagNud.DecimalPlaces = 1;
      }
      else if (_PolyFormat.SagMethod == PolygonOptimization.OptimizedExplicit)
      {
        SagUnitLbl.Text = "mu";
        toolTip1.SetToolTip(PolyMaxSagNud, "The maximum sag (deviation) acceptable during optimisation,\nin model units.");
        toolTip1.SetToolTip(SagUnitLbl, string.Format("Current model units ({0})", Extensions.CurrentUnits()));
        PolyMaxSagNud.DecimalPlaces = 4;
      }
      // The metrics and overlay are refreshed so both reflect the new method.
      this.UpdateOutlineMetrics();
      PangoRenderer.RefreshOverlay();
    }

    void PolyMaxSagNud_ValueChanged(object sender, EventArgs e)
    {
      // While no mesh is cached the change is ignored, so the format keeps its previous MaxSag.
      if (_CachedMesh == null) return;
      _PolyFormat.MaxSag = (double)PolyMaxSagNud.Value;
      this.UpdateOutlineMetrics();
      PangoRenderer.RefreshOverlay();
    }
    #endregion

    #region Alignments Methods

    void UpdateChainageMetrics()
    {
      ChainageCntLbl.Text = PangoMeshTool.Tool.Network.Count.ToString();

      ChainagePoint[] ChainagePoints = null;
      // Chainages are computed only for a non-empty mesh; otherwise every alignment control is
      // cleared below.
      if (_CachedMesh != null && !_CachedMesh.Empty)
        ChainagePoints = PangoMeshTool.Tool.Network.Chainages(_CachedMesh);

      bool hasChainages = ChainagePoints != null && ChainagePoints.Length != 0;

      foreach (AlignmentControl item in AlignmentsPnl.Controls.OfType<AlignmentControl>())
      {
        // An alignment shows a chainage when its overlay is Always, or Closest and it matches the
        // first entry in the array; all others receive null.
        if (hasChainages && (item.Alignment.Overlay == AlignmentOverlay.Always
                          || (item.Alignment.Overlay == AlignmentOverlay.Closest && ChainagePoints[0].Alignment == item.Alignment)))
        {
          // For an Always alignment with no entry in the array, FirstOrDefault gives null and the
          // control is cleared.
          ChainagePoint chng = ChainagePoints.FirstOrDefault(x => x.Alignment == item.Alignment);
          item.DisplayChainageFor(chng);
        }
        else item.DisplayChainageFor((ChainagePoint)null);
      }
    }

    void SelectionChanged(object sender, EventArgs e)
    {
      try { SetSelectionState(); }
      catch { }
    }

    void SetSelectionState()
    {
      // A selection exists only when there is an active document whose current selection is
      // non-empty.
      bool hasSelection = NW.Application.ActiveDocument != null && !NW.Application.ActiveDocument.CurrentSelection.IsEmpty;

      AnalyseSelectionBtn.Enabled = hasSelection;
      ChainageSelBtn.Enabled = hasSelection;

      AlignmentsPnl.Controls.OfType<AlignmentControl>().ToList()
            .ForEach(x => x.SetCanUpdateChainage(hasSelection));
    }

    #endregion

    #region Alignment Methods

    void ChainageSelBtn_Click(object sender, EventArgs e)
    {
      try
      {
        this.Cursor = Cursors.WaitCursor;
        // The selection is parsed into a mesh and only its lines are used; a missing mesh or one
        // without lines reaches the catch block as a message.
        Mesh mesh = MeshParser.FromCurrentSelection();
        if (mesh == null || !mesh.HasLines)
          throw new Exception("The selection doesn't contain any wireframe to build the alignment.");

        Network net = PangoMeshTool.Tool.Network;
        // The fixed tolerance is passed together with the mesh scale to build the alignment.
        double tolerance = 0.1;
        Alignment alignment = new Alignment(mesh.Lines, mesh.Scale, tolerance)
        {
          Name = net.Count == 0 ? "Main Line" : string.Format("Line {0}", net.Count + 1),
        };
        net.Add(alignment);

        AlignmentControl newLine = new AlignmentControl(alignment, collapsed: false);
        newLine.DeleteAlignement += DeleteAlignment;
        newLine.PointRequired += PointRequired;
        newLine.Dock = DockStyle.Top;
        AlignmentsPnl.Controls.Add(newLine);
        newLine.BringToFront();
        // Every alignment control refreshes its headers after the new one is added.
        AlignmentsPnl.Controls.OfType<AlignmentControl>().ToList()
          .ForEach(x => x.ShowHeadersWhenTopLevel());
        UpdateChainageMetrics();

        // The overlay only draws when the tool is active or rendering is set to always render;
        // otherwise the user may switch to always render before the refresh.
        if (PangoMeshTool.IsActiveTool() || RenderOptions.OPT_RENDER_MODE == RenderMode.AlwaysRender)
          PangoRenderer.RefreshOverlay();
        else if (MessageBox.Show("To show the Alignment overlay Pango must be the active tool or the general overlay must be set on 'Always Render'. Do you want to turn on 'Always Render'?", "Pango - Overlay Not Showing", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
        {
          RenderOptions.OPT_RENDER_MODE = RenderMode.AlwaysRender;
          PangoRenderer.RefreshOverlay();
        }
      }
      catch (Exception exc)
      {
        MessageBox.Show("Failed to load alignment.\n" + exc.Message, "Pango Exception", MessageBoxButtons.OK, MessageBoxIcon.Error);
      }
      finally
      {
        // Runs even when parsing throws, so the wait cursor never stays on.
        this.Cursor = Cursors.Default;
      }
    }

    void DeleteAlignment(object sender, EventArgs e)
    {
      try
      {
        AlignmentControl item = (AlignmentControl)sender;
        PangoMeshTool.Tool.Network.Remove(item.Alignment);
        // Handlers are detached before removal so the pane stops receiving events from the
        // discarded control.
        item.DeleteAlignement -= DeleteAlignment;
        item.PointRequired -= PointRequired;
        AlignmentsPnl.Controls.Remove(item);
        if (PangoMeshTool.IsActiveTool() || Pango.Properties.Settings.Default.OPT_RENDER_MODE == RenderMode.AlwaysRender)
          PangoRenderer.RefreshOverlay();
      }
      catch (Exception exc)
      {
        MessageBox.Show("Failed to delete alignment.\n" + exc.Message, "Pango Exception", MessageBoxButtons.OK, MessageBoxIcon.Error);
      }
    }

    /// <summary>
    /// Declared async void so it can serve as an event handler; the event args are completed with
    /// the picked point, and a cancelled pick ends silently without completing them.
    /// </summary>
    async void PointRequired(object sender, PointRequiredEventArgs e)
    {
      try
      {
        Task<Pango.Geometry.Point> task = PangoPointTool.GetPoint();
        await task;
        // The task has already finished after the await, so reading Result does not block.
        e.Complete(task.Result);
      }
      catch (TaskCanceledException) { }
      catch (Exception exc)
      {
        MessageBox.Show("Failed to get point.\n" + exc.Message, "Pango Exception", MessageBoxButtons.OK, MessageBoxIcon.Error);
      }
    }
    #endregion

    #region Inertia Methods

    void PrincipalAxisBtn_Click(object sender, EventArgs e)
    {
      try
      {
        Mesh mesh = this._CachedMesh;
        mesh.Faces[0].InertiaTensor(mesh.Center);
      }
      catch (Exception exc)
      {
        MessageBox.Show("Imertia computation failed.\n" + exc.Message, "Pango Exception", MessageBoxButtons.OK, MessageBoxIcon.Error);
      }
      finally
      {
        this.Cursor = Cursors.Default;
      }
    }

    #endregion

    #region Settings Methods

    void SettingsBtn_Click(object sender, EventArgs e)
    {
      try
      {
        // Stored options are loaded into the controls before the panel is toggled, so it opens
        // showing current values.
        SelectOnClickCBx.Checked = RenderOptions.OPT_CLICK_SELECT;
        PersistRenderCB.SelectedItem = RenderOptions.OPT_RENDER_MODE;
        FontHeightNud.Value = RenderOptions.OPT_FONT_WEIGHT;
        LabelBackgroundCBx.Checked = RenderOptions.OPT_LABEL_BACKGROUND;
        settingPnl.Visible = !settingPnl.Visible;
      }
      catch { }
    }

    void SelectOnClickMI_Click(object sender, EventArgs e)
    {
      // Each setting handler writes its control's value straight back to the render options and
      // ignores any failure.
      try { RenderOptions.OPT_CLICK_SELECT = SelectOnClickCBx.Checked; }
      catch { }
    }

    void PersistRenderMI_SelectedIndexChanged(object sender, EventArgs e)
    {
      try { RenderOptions.OPT_RENDER_MODE = (RenderMode)PersistRenderCB.SelectedItem; }
      catch { }
    }

    void FontHeightNud_ValueChanged(object sender, EventArgs e)
    {
      try { RenderOptions.OPT_FONT_WEIGHT = (int)FontHeightNud.Value; }
      catch { }
    }

    void LabelBackgroundCBx_CheckedChanged(object sender, EventArgs e)
    {
      try { RenderOptions.OPT_LABEL_BACKGROUND = LabelBackgroundCBx.Checked; }
      catch { }
    }

    #endregion

    #region Misc

    public void CopyOnClick(object sender, EventArgs e)
    {
      // Alt formats the text through the format string in the control's Tag. Ctrl or Shift appends
      // it to the existing clipboard text, with Shift giving a newline and Ctrl alone a semicolon,
      // e.g. clipboard "1.5" plus "2" with Ctrl gives "1.5;2".
      string text = ((Control)sender).Text;

      if (Control.ModifierKeys.Has(Keys.Alt))
      {
        string Format = ((Control)sender).Tag?.ToString();
        if (Format != null)
          text = string.Format(Format, text);
      }

      if (Control.ModifierKeys.Has(Keys.Control) || Control.ModifierKeys.Has(Keys.Shift))
      {
        string clip = Clipboard.GetText();
        if (!string.IsNullOrEmpty(clip))
        {
          string separator = Control.ModifierKeys.Has(Keys.Shift) ? "\n" : ";";
          text = clip + separator + text;
        }
      }
      // An empty result clears the clipboard because SetText rejects empty strings.
      if (string.IsNullOrEmpty(text))
        Clipboard.Clear();
      else Clipboard.SetText(text);
    }

    private void numericUpDown1_ValueChanged(object sender, EventArgs e)
    {
      // The numeric value is truncated to an int and stored on the tool; failures are ignored.
      try { PangoMeshTool.Tool.TmpGeomMax = (int)numericUpDown1.Value; }
      catch { }
    }

    private void PangoDockPaneUC_HelpRequested(object sender, HelpEventArgs hlpevent)
    {
      try
      {
        // Opens the user manual; any failure to launch it is ignored.
        Help.ShowHelp(null, "https://docs.example/Help/Pango/1.0/Pango%20User%20Manual.html");
      }
      catch { }
    }
    #endregion

    /// <summary> 
    /// Clean up any resources being used.
    /// </summary>
    protected override void Dispose(bool disposing)
    {
      // Components are disposed only on an explicit Dispose call, not during finalisation.
      if (disposing && (components != null))
      {
        components.Dispose();
      }
      base.Dispose(disposing);
    }
  }
}
