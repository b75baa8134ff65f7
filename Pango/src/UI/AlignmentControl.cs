/*
 * Presents one Geometry.Alignment for editing: both constructors build the controls, then
 * PrepareControl fills the overlay combo before Bind ties each control to an alignment property
 * with two-way, on-change bindings. The host feeds hover results through DisplayChainageFor, which
 * fills the read-only chainage, side and offset boxes. Snap and delete requests are passed to the
 * host as events, and snap edits the start chainage when the host calls back with a point. The
 * Update button rebuilds the geometry from the current Navisworks selection, and Collapse and
 * Expand drive the header toggle.
 */
using System;
using System.Windows.Forms;
using Autodesk.Navisworks.Api;
using Autodesk.Navisworks.Api.Interop.ComApi;
using Autodesk.Navisworks.Api.Plugins;
using Autodesk.Navisworks.Api.ComApi;
using Autodesk.Navisworks.Api.Interop;
using Pango.Geometry;

namespace Pango.UI
{
  /// <summary>
  /// Shows all editable parameters of an alignment
  /// </summary>
  public partial class AlignmentControl : UserControl
  {
    /// <summary>
    /// Holds the bound alignment; it stays null until Bind runs, and every handler and the chainage
    /// display dereference it.
    /// </summary>
    Geometry.Alignment _Alignment;

    public AlignmentControl()
    {
      InitializeComponent();
      PrepareControl();
    }

    /// <summary>
    /// Binding happens before collapsing, so a collapsed control still shows the alignment's values
    /// once expanded.
    /// </summary>
    public AlignmentControl(Geometry.Alignment a, bool collapsed = false)
    {
      InitializeComponent();
      PrepareControl();
      Bind(a);

      if (collapsed)
        Collapse();
    }

    private void PrepareControl()
    {
      // Fills the combo with every AlignmentOverlay value; Bind depends on this running first,
      // because assigning SelectedItem only matches an item already in the data source.
      OverlayModeCB.DataSource = Enum.GetValues( typeof(Geometry.AlignmentOverlay));
    }

    public Geometry.Alignment Alignment { get { return _Alignment; } }

    /// <summary>
    /// Sets up appropriate bindings on all user controls in this.
    /// </summary>
    public void Bind(Geometry.Alignment a)
    {
      _Alignment = a;

      // OnPropertyChanged writes each keystroke back to the alignment instead of waiting for
      // validation.
      this.NameLbl.DataBindings.Add("Text", _Alignment, "Name")
        .DataSourceUpdateMode = DataSourceUpdateMode.OnPropertyChanged;

      // Chain start requires special binding because it represents meters,
      // but is stored as chainage (for convenience)
      ChainStartNud.Value = (decimal)_Alignment.StartChainageMeters;
      var b = ChainStartNud.DataBindings.Add("Value", _Alignment, "StartChainageMeters", true,
        DataSourceUpdateMode.OnPropertyChanged);
      // NumericUpDown.Value is a decimal while the property is a double, so Format converts
      // outgoing values and Parse converts incoming ones; without them the binding would fail its
      // type conversion.
      b.Format += DoubleToDecimal;
      b.Parse += DecimalToDouble;

      OverlayModeCB.SelectedItem = _Alignment.Overlay;
      OverlayModeCB.DataBindings.Add("SelectedItem", _Alignment, "Overlay", true,
        DataSourceUpdateMode.OnPropertyChanged);

      OverlayLabelCBx.Checked = _Alignment.ShowLabels;
      OverlayLabelCBx.DataBindings.Add("Checked", _Alignment, "ShowLabels")
        .DataSourceUpdateMode = DataSourceUpdateMode.OnPropertyChanged;

      FromToCBx.Checked = _Alignment.ShowFromTo;
      FromToCBx.DataBindings.Add("Checked", _Alignment, "ShowFromTo")
        .DataSourceUpdateMode = DataSourceUpdateMode.OnPropertyChanged;

      FarNearCBx.Checked = _Alignment.ShowClosestFurthest;
      FarNearCBx.DataBindings.Add("Checked", _Alignment, "ShowClosestFurthest")
        .DataSourceUpdateMode = DataSourceUpdateMode.OnPropertyChanged;

      LeftCBx.Checked = _Alignment.TickLabelsLeft;
      LeftCBx.DataBindings.Add("Checked", _Alignment, "TickLabelsLeft")
        .DataSourceUpdateMode = DataSourceUpdateMode.OnPropertyChanged;

      // The designer limits this box to 0 through 1000 and this one to 1 through 10000;
      // NumericUpDown throws if assigned a Value outside its range, so the alignment's values must
      // fall within these limits.
      labelOffsetNud.Value = _Alignment.TickLabelsHOffset;
      var c = labelOffsetNud.DataBindings.Add("Value", _Alignment, "TickLabelsHOffset", true,
        DataSourceUpdateMode.OnPropertyChanged);
      // IntToDecimal and DecimalToInt unbox with exact casts, so they expect the bound property to
      // carry an int.
      c.Format += IntToDecimal;
      c.Parse += DecimalToInt;

      SpacingNud.Value = (decimal)_Alignment.TicksSpacingMeters;
      var d = SpacingNud.DataBindings.Add("Value", _Alignment, "TicksSpacingMeters",
        true, DataSourceUpdateMode.OnPropertyChanged);
      d.Format += IntToDecimal;
      d.Parse += DecimalToInt;

      OverlayAlignmentCBx.Checked = _Alignment.ShowAlignment;
      OverlayAlignmentCBx.DataBindings.Add("Checked", _Alignment, "ShowAlignment")
        .DataSourceUpdateMode = DataSourceUpdateMode.OnPropertyChanged;

      LabelOptionsPnl.Visible = _Alignment.ShowLabels;
      // With DataSourceUpdateMode.Never the panel only follows ShowLabels and never writes its own
      // visibility back to the alignment.
      LabelOptionsPnl.DataBindings.Add("Visible", _Alignment, "ShowLabels", true, DataSourceUpdateMode.Never);
    }

    /// <summary>
    /// Where this alignment is the topmost body, show its headers
    /// </summary>
    public void ShowHeadersWhenTopLevel()
    {
      // A control with no parent has no siblings to compare against, so the header labels are left
      // as they are.
      if (Parent == null)
        return;

      // WinForms docks the last control in a collection first, so with top docking that control
      // sits highest; only the topmost alignment shows the column headers.
      var topLevel = (Parent.Controls.IndexOf(this) == Parent.Controls.Count - 1);

      HeaderChainageLbl.Visible = topLevel;
      HeaderOffsetLbl.Visible = topLevel;
    }

    private void DoubleToDecimal(object sender, ConvertEventArgs e)
    {
      // Format receives the property's boxed double, so it must be unboxed as a double before
      // converting; unboxing straight to decimal would throw.
      e.Value = (decimal)(double)e.Value;
    }

    private void DecimalToDouble(object sender, ConvertEventArgs e)
    {
      e.Value = (double)(decimal)e.Value;
    }

    private void IntToDecimal(object sender, ConvertEventArgs e)
    {
      e.Value = (decimal)(int)e.Value;
    }

    private void DecimalToInt(object sender, ConvertEventArgs e)
    {
      e.Value = (int)(decimal)e.Value;
    }

    private void OverlayModeCB_SelectedIndexChanged(object sender, EventArgs e)
    {
      // Hides every overlay option when the mode is Never, because none of them apply then.
      OverlayOptionsPnl.Visible = ((Geometry.AlignmentOverlay)OverlayModeCB.SelectedItem !=
        Geometry.AlignmentOverlay.Never);
    }

    private void invertBtn_Click(object sender, EventArgs e)
    {
      try
      {
        // Failures from inverting are shown in a message box instead of escaping the click
        // handler.
        _Alignment.Invert();
      }
      catch (Exception ex)
      {
        MessageBox.Show(String.Format("Failed to update alignment.\n{0}", ex.Message), "Pango Exception",
          MessageBoxButtons.OK, MessageBoxIcon.Error);
      }
    }

    #region Snap
    public delegate void PointRequiredHandler(Object sender, PointRequiredEventArgs e);
    public event PointRequiredHandler PointRequired;
    /// <summary>
    /// The host picks the point; the event args carry the prompt and the callback that receives the
    /// chosen point.
    /// </summary>
    protected void OnPointRequired(PointRequiredEventArgs e)
    {
      if (PointRequired != null)
        PointRequired(this, e);
    }

    private void ChainSnapBtn_Click(object sender, EventArgs e)
    {
      try
      {
        var args = new PointRequiredEventArgs("Select the known chainage location", P => PointAcquired(P));
        OnPointRequired(args);
      }
      catch (Exception ex)
      {
        MessageBox.Show(String.Format("Failed to snap alignment.\n{0}", ex.Message), "Pango Exception",
          MessageBoxButtons.OK, MessageBoxIcon.Error);
      }
    }

    private void PointAcquired(Geometry.Point p)
    {
      try
      {

      // A null point means the pick was abandoned, and nothing changes.
      if (p != null)
      {
        // Worked example: a clicked point at chainage 120 with Scale 1 proposes 120 m; entering
        // 150 raises StartChainageMeters by 150 − 120 = 30, while a cancelled input box returns
        // null and leaves it unchanged.
        var i = _Alignment.Chainage(p);
        var answer = InputBox.GetInput("Chainage Match", "Chainage at clicked location (m)",
          (decimal)(i.Chainage * _Alignment.Scale));
        if (answer != null)
          _Alignment.StartChainageMeters += (double)answer - i.Chainage * _Alignment.Scale;
      }
      }
      catch (Exception ex)
      {
        MessageBox.Show(String.Format("Failed to snap alignment.\n{0}", ex.Message), "Pango Exception",
          MessageBoxButtons.OK, MessageBoxIcon.Error);
      }
    }
    #endregion

    #region Delete
    public delegate void DeleteAlignmentHandler(Object sender, EventArgs e);
    public event DeleteAlignmentHandler DeleteAlignement;
    protected void OnDeleteAlignment(EventArgs e)
    {
      if (DeleteAlignement != null)
        DeleteAlignement(this, e);
    }

    private void DeleteBtn_Click(object sender, EventArgs e)
    {
      try
      {
        // Only raises the event; removing the alignment and this control is left to subscribers,
        // and their exceptions are reported here.
        OnDeleteAlignment(EventArgs.Empty);
      }
      catch (Exception ex)
      {
        MessageBox.Show(String.Format("Failed to delete the alignment.\n{0}", ex.Message), "Pango Exception",
          MessageBoxButtons.OK, MessageBoxIcon.Error);
      }
    }
    #endregion

    #region Chainage
    /// <summary>
    /// Displays chainage and cut values for a point.
    /// </summary>
    /// <param name="o">Reference point</param>
    /// <returns>Resolved point</returns>
    public Geometry.ChainagePoint DisplayChainageFor(Geometry.Point o)
    {
      // A null point skips the lookup, and passing null on clears the display.
      var i = o == null ? null : _Alignment.Chainage(o);
      DisplayChainageFor(i);
      return i;
    }

    /// <summary>
    /// Displays chainage and cut values for an alignment point.
    /// </summary>
    /// <param name="i">Point on this alignment</param>
    public void DisplayChainageFor(Geometry.ChainagePoint i)
    {
      if (i == null)
      {
        Helpers.ClearBox(ChainageTB);
        Helpers.ClearBox(OffsetTB);
        RLLbl.Text = " ";
      }
      else
      {
        // Dividing by 1000 gives the km unit shown beside this box, so chainage 2500 with Scale 1
        // displays as 2.5; the offset is only scaled, because its unit is meters.
        Helpers.SetBox(ChainageTB, (i.Chainage / 1000.0) * Alignment.Scale);
        Helpers.SetBox(OffsetTB, i.Offset * Alignment.Scale);
        // The side letter fills the label between chainage and offset, and a single space keeps
        // the label's width when it is cleared.
        RLLbl.Text = i.Side.Char();
      }
    }
    #endregion

    #region Geometry
    /// <summary>
    /// Controls whether this alignment can have its vertices attempted to
    /// be repaired using axis snap.
    /// </summary>
    /// <param name="can">True: Update enabled</param>
    public void SetCanUpdateChainage(bool can)
    {
      UpdateBtn.Enabled = can;
    }

    private void UpdateBtn_Click(object sender, EventArgs e)
    {
      try
      {
        // The new lines and their scale come from whatever is selected in Navisworks, while the
        // joining tolerance stays the alignment's own.
        var m = Navisworks.MeshParser.FromCurrentSelection();
        _Alignment.Update(m.Lines, m.Scale, _Alignment.JoiningPrecisionMeters);
      }
      catch (Exception ex)
      {
        MessageBox.Show(String.Format("Failed to update alignment.\n{0}", ex.Message), "Pango Exception",
          MessageBoxButtons.OK, MessageBoxIcon.Error);
      }
    }
    #endregion

    #region Collapse
    public void Collapse()
    {
      // The designer binds ToggleBtn to ControlsPnl, so unchecking the toggle collapses the body
      // and Expand restores it.
      ToggleBtn.Checked = false;
    }

    public void Expand()
    {
      ToggleBtn.Checked = true;
    }
    #endregion
  }
}
