/*
 * Displays, in a Navisworks dock pane, the metrics of the mesh that PangoMeshTool analyses, and
 * lets the user start, clear and configure that analysis. The constructor runs
 * InitializeComponent, Setup and Bind in that order. Setup fills the combo boxes and subscribes to
 * mesh, tool, document, settings and selection events. Bind ties toggles and panels one-way to
 * boolean render settings. Each MeshChanged event stores the mesh in _CachedMesh and runs
 * UpdateMetrics, which blanks every box and refills only those whose compute setting is on. Most
 * handlers catch exceptions and show them in a message box, so a failure is not raised back to the
 * caller.
 */
using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Autodesk.Navisworks.Api;
using Autodesk.Navisworks.Api.DocumentParts;
using Pango.Geometry;
using Pango.Properties;
using Pango.UI;

namespace Pango.Navisworks
{
	using Application = Autodesk.Navisworks.Api.Application;
	using Color = System.Drawing.Color;
	public partial class PangoDockPaneUC : UserControl
	{
	
		internal Label Label1;
		
		internal Label Label2;
		
		internal Label LinesLbl;
		internal TextBox TrianglesCountTB;
		internal TextBox LinesCountTB;
		internal TextBox LengthTB;
		internal TextBox AreaTB;
		internal TextBox VolumeTB;
		private TableLayoutPanel CoGCoordsTlyt;
		internal TextBox CoGYTB;
		internal TextBox CoGZTB;
		internal TextBox CoGXTB;
		internal Label CoGXLbl;
		
		private Label label12;
		
		private Label label13;
		
		private Label label14;
		
		internal Label CoGYLbl;
		
		internal Label CoGZLbl;
		
		private Label label5;
		
		private Label label6;
		
		private Label VolumeUnitLbl;
		private TableLayoutPanel AreaDetailsPnl;
		
		internal Label label18;
		
		private Label label19;
		internal TextBox CentroidYTB;
		internal TextBox CentroidZTB;
		internal TextBox CentroidXTB;
		
		private Label label20;
		
		private Label label21;
		
		internal Label label22;
		
		internal Label label23;
		private TableLayoutPanel EdgesDetailsPnl;
		private TextBox EdgesCountTB;
		private TextBox OpenEdgesCountTB;
		private TextBox VerticesCountTB;
		
		private Label label30;
		private TextBox ContourEdgesTB;
		
		internal TableLayoutPanel VolmeWarningContainer;
		
		internal Panel Panel3;
		
		internal FlowLayoutPanel MatchWarningPnl;
		
		internal Label IdMatchWarningMessageLlbl;
		
		internal Label label31;
		private TextBox SplinterTB;
		private CheckBox LengthLbl;
		private CheckBox AreaLbl;
		private CheckBox VerticeLbl;
		private CheckBox EdgesLbl;
		private CheckBox SplinterLbl;
		private CheckBox OpenLbl;
		private CheckBox PerimeterCBx;
		private CheckBox CentroidLbl;
		private CheckBox VolumeLbl;
		private CheckBox CoMLbl;
		private TableLayoutPanel PickerPnl;
		private Panel MenusPnl;
		private TableLayoutPanel WireframeTylt;
		private TableLayoutPanel WireframeIngoPnl;
		
		internal Label LineFragCntLbl;
		private PictureBoxToggle WireframeExpander;
		private TableLayoutPanel MeshTylt;
		private TableLayoutPanel MeshInfoPnl;
		private PictureBoxToggle LengthRenderTgl;
		private PictureBoxToggle TrianglesNormalRenderTgl;
		private PictureBoxToggle VerticesRenderTgl;
		private PictureBoxToggle EdgesRenderTgl;
		private PictureBoxToggle AreaRenderTgl;
		private PictureBoxToggle OutlineEdgesRenderTgl;
		private PictureBoxToggle OpenEdgesRenderTgl;
		private PictureBoxToggle SplinterRenderTgl;
		private PictureBoxToggle CoSRenderTgl;
		private PictureBoxToggle CoMRenderTgl;
		private ToolTip toolTip1;
		private PictureBoxToggle VolumeRenderTgl;
		private TableLayoutPanel tableLayoutPanel1;
		private Panel panel2;
		private TableLayoutPanel tableLayoutPanel9;
		
		internal Label FaceFragCntLbl;
		
		internal Label label9;
		private PictureBoxToggle MeshExpander;
		private Panel panel4;
		
		internal Button SettingsBtn;
		private CheckBox DimEdgesCBx;
		private TextBox DimEdgesTB;
		private PictureBoxToggle DimEdgeTgl;
		private Label label4;
		private NumericUpDown numericUpDown1;
		private TableLayoutPanel OutlinePnl;
		private Label label24;
		private Label label17;
		private Label label16;
		private Label label27;
		private Label label11;
		private ComboBox PolyOptiMethodCB;
		private NumericUpDown PolyMaxSagNud;
		private Label SagUnitLbl;
		private TextBox PolyTB;
		private TableLayoutPanel OutlineOptimisePnl;
		private Label label25;
		private Label label26;
		
		internal TextBox PolyLenMaxTB;
		private Label label33;
		private Label label32;
		private Label label29;
		
		internal TextBox PolyLenAvgTB;
		
		internal TextBox PolyLenMinTB;
		private Label label35;
		private Label label34;
		private PictureBoxToggle OutlineSkippedRenderTgl;
		private PictureBoxToggle OutlineOptiRenderTgl;
		private TableLayoutPanel ChainageTylt;
		private TableLayoutPanel ChainageExpanderHeader;
		
		internal Label ChainageCntLbl;
		
		internal Label label37;
		private PictureBoxToggle pictureBoxToggle2;
		private Panel AlignmentsPnl;
		private Button ChainageSelBtn;
		private ContextMenuStrip contextMenuStrip1;
		private TableLayoutPanel settingPnl;
		private Label label7;
		private CheckBox SelectOnClickCBx;
		private Label label3;
		private ComboBox PersistRenderCB;
		private NumericUpDown FontHeightNud;
		private TableLayoutPanel ChainageExpanderPnl;
		private Panel panel1;
		private TableLayoutPanel QTOTylt;
		private TableLayoutPanel tableLayoutPanel3;
		private Panel panel5;
		
		internal Label label38;
		private PictureBoxToggle pictureBoxToggle1;
		private TableLayoutPanel QuantificationinfoPnl;
		private TableLayoutPanel OutlineTylt;
		private TableLayoutPanel OutlineInfoPnl;
		private Panel panel6;
		
		internal Label label40;
		private PictureBoxToggle pictureBoxToggle3;
		private TableLayoutPanel tableLayoutPanel5;
		private CheckBox PolygonCBx;
		private Label label10;
		
		internal TextBox PolyKeptMinTB;
		
		internal TextBox PolySkipMaxTB;
		
		internal TextBox PolySkipCntTB;
		private TableLayoutPanel OutlineOptimizeParamPnl;
		private TableLayoutPanel PolygonInfoPnl;
		private Label label8;
		private PictureBox pictureBox3;
		private PictureBox pictureBox2;
		
		internal Button ClearBtn;
		private CheckBox LabelBackgroundCBx;
		private Label label15;
		private CheckBox FlipLbl;
		private Label label28;
		private TextBox FlipEdgesCountTB;
		private PictureBoxToggle FlipEdgesRenderTgl;
		
		internal Button AnalyseSelectionBtn;
		private CheckBox AreaUpLbl;
		private Label label36;
		
		internal TextBox AreaUpTB;
		private PictureBoxToggle AreaUpRenderTgl;
		private Label label39;
		
		internal TextBox AreaPlanarTB;
		private PictureBoxToggle AreaPlanarRenderTgl;
		private CheckBox AreaPlanarLbl;
		private CheckBox AutomaticAnalysisCBx;
		private TableLayoutPanel MathTylt;
		private TableLayoutPanel tableLayoutPanel4;
		private Panel panel7;
		
		internal Label label41;
		
		internal Label label42;
		private PictureBoxToggle pictureBoxToggle4;
		private TableLayoutPanel tableLayoutPanel6;
		private Button PrincipalAxisBtn;
		private CheckBox RLLbl;
		private TableLayoutPanel tableLayoutPanel2;
		internal TextBox DeltaRLTB;
		internal TextBox TopRLTB;
		internal TextBox BottomRLTB;
		private Label label46;
		private PictureBoxToggle RLRenderTgl;
		private Label label45;
		private Label label44;
		private Label label43;
		private TextBox ShadingEdgesCountTB;
		private PictureBoxToggle pictureBoxToggle5;
		private Label label47;
		/// <summary>
		/// Shorthand for the shared settings object; the compute flags read in UpdateMeshMetrics
		/// and the bindings in Bind all come from it.
		/// </summary>
		private static Settings RenderOptions => Settings.Default;
		/// <summary>
		/// Starts true and is set to false the first time OnParentVisibleChanged runs while the
		/// pane is visible.
		/// </summary>
		bool _delayedBindings = true;
		/// <summary>
		/// Last mesh received through MeshChanged; it can be null. UpdateMeshMetrics reads only
		/// this cached copy, so a settings change redisplays values without a new analysis.
		/// </summary>
		private Mesh _CachedMesh = null;
		/// <summary>
		/// Formatter handed to MainDimensions. It uses planar XY coordinates and three decimals, so
		/// 12.3456 prints as "12.346". Its Scale is replaced by the mesh scale in MeshChanged,
		/// which is why dimension text is not multiplied by scale again.
		/// </summary>
		PolygonFormatter _PolyFormat = new PolygonFormatter { CoordinateFormat = CoordinateFormat.PlanarXY, Format = "#.000", Scale = 1, CoordinateSeparator = " ", SagMethod = PolygonOptimization.OptimizedProportional, MaxSag = 0.05, PointsSeparator = ", " };	   
		private System.ComponentModel.IContainer components = null;
		/// <summary>
		/// InitializeComponent must come first because Setup and Bind read and bind controls that
		/// it creates.
		/// </summary>
		public PangoDockPaneUC()
		{
			InitializeComponent();
			Setup();
			Bind();
		}

		/// <summary>
		/// Caches some UI values for the current session and binds events.
		/// </summary>
		private void Setup()
		{
			// Initialize the persistent render menu from the settings.
			PersistRenderCB.DataSource = Enum.GetValues(typeof(RenderMode));
			// The current item is chosen before the change handler is attached on the next line,
			// so this initial selection does not fire PersistRenderMI_SelectedIndexChanged.
			PersistRenderCB.SelectedItem = RenderOptions.OPT_RENDER_MODE;
			PersistRenderCB.SelectedIndexChanged += PersistRenderMI_SelectedIndexChanged;

			// Poly render
			PolyOptiMethodCB.DataSource = Enum.GetValues(typeof(PolygonOptimization));

			// Register functions.
			PangoMeshTool.Tool.MeshChanged += MeshChanged;
			// The tool and selection handlers are attached to the document that is active when the
			// pane is built; DocumentChanged refreshes only the appearance.
			Application.ActiveDocument.Tool.Changed += ToolChanged;

			Application.ActiveDocumentChanged += DocumentChanged;
			RenderOptions.PropertyChanged += RenderSettingsChanged;

			// Setup chainage handling.
			ChainageSelBtn.Enabled = !Application.ActiveDocument.CurrentSelection.IsEmpty;

			Application.ActiveDocument.CurrentSelection.Changed += SelectionChanged;

			// The checkbox handler toggles the tool only when Checked differs from IsActiveTool.
			// Setting Checked here to match the tool state therefore does not toggle it a second
			// time.
			SetActiveAppearance();
			SetSelectionState();
		}

		/// <summary>
		/// Initialise the data-binding in the Settings menu.
		/// </summary>
		private void Bind()
		{
			// Each control gets its value assigned directly, so it is correct at once. It then
			// gets a Binding with DataSourceUpdateMode.Never, which keeps the value in step with
			// the setting but never writes user changes back to the settings.
			VerticesRenderTgl.Enabled = RenderOptions.MESH_VERTICES_COMPUTE;
			VerticesRenderTgl.DataBindings.Add(new Binding("Enabled", RenderOptions, "MESH_VERTICES_COMPUTE", true, DataSourceUpdateMode.Never));
			SplinterRenderTgl.Enabled = RenderOptions.MESH_EDGESPLINTER_COMPUTE;
			SplinterRenderTgl.DataBindings.Add(new Binding("Enabled", RenderOptions, "MESH_EDGESPLINTER_COMPUTE", true, DataSourceUpdateMode.Never));

			EdgesRenderTgl.Enabled = RenderOptions.MESH_EDGES_COMPUTE;
			EdgesRenderTgl.DataBindings.Add(new Binding("Enabled", RenderOptions, "MESH_EDGES_COMPUTE", true, DataSourceUpdateMode.Never));
			// Visible bindings hide whole detail panels, not just the toggle, when the matching
			// compute flag is off.
			EdgesDetailsPnl.DataBindings.Add(new Binding("Visible", RenderOptions, "MESH_EDGES_COMPUTE", true, DataSourceUpdateMode.Never));
			OpenEdgesRenderTgl.Enabled = RenderOptions.MESH_EDGEOPEN_COMPUTE;
			OpenEdgesRenderTgl.DataBindings.Add(new Binding("Enabled", RenderOptions, "MESH_EDGEOPEN_COMPUTE", true, DataSourceUpdateMode.Never));
			FlipEdgesRenderTgl.Enabled = RenderOptions.MESH_EDGEFLIP_COMPUTE;
			FlipEdgesRenderTgl.DataBindings.Add(new Binding("Enabled", RenderOptions, "MESH_EDGEFLIP_COMPUTE", true, DataSourceUpdateMode.Never));
			LengthRenderTgl.Enabled = RenderOptions.WIRE_LENGTH_COMPUTE;
			LengthRenderTgl.DataBindings.Add(new Binding("Enabled", RenderOptions, "WIRE_LENGTH_COMPUTE", true, DataSourceUpdateMode.Never));
			DimEdgeTgl.Enabled = RenderOptions.MESH_EDGEDIM_COMPUTE;
			DimEdgeTgl.DataBindings.Add(new Binding("Enabled", RenderOptions, "MESH_EDGEDIM_COMPUTE", true, DataSourceUpdateMode.Never));

			AreaRenderTgl.Enabled = RenderOptions.MESH_AREA_COMPUTE;
			AreaRenderTgl.DataBindings.Add(new Binding("Enabled", RenderOptions, "MESH_AREA_COMPUTE", true, DataSourceUpdateMode.Never));
			AreaDetailsPnl.DataBindings.Add(new Binding("Visible", RenderOptions, "MESH_AREA_COMPUTE", true, DataSourceUpdateMode.Never));
			CoSRenderTgl.Enabled = RenderOptions.MESH_CENTROID_COMPUTE;
			CoSRenderTgl.DataBindings.Add(new Binding("Enabled", RenderOptions, "MESH_CENTROID_COMPUTE", true, DataSourceUpdateMode.Never));
	   
			VolumeRenderTgl.Enabled = RenderOptions.MESH_VOLUME_COMPUTE;
			VolumeRenderTgl.DataBindings.Add(new Binding("Enabled", RenderOptions, "MESH_VOLUME_COMPUTE", true, DataSourceUpdateMode.Never));
			// The centre-of-gravity coordinates panel follows the volume flag, not
			// MESH_COG_COMPUTE, so it is hidden whenever volume is not computed.
			CoGCoordsTlyt.DataBindings.Add(new Binding("Visible", RenderOptions, "MESH_VOLUME_COMPUTE", true, DataSourceUpdateMode.Never));
			CoMRenderTgl.Enabled = RenderOptions.MESH_COG_COMPUTE;
			CoMRenderTgl.DataBindings.Add(new Binding("Enabled", RenderOptions, "MESH_COG_COMPUTE", true, DataSourceUpdateMode.Never));

			OutlineEdgesRenderTgl.Enabled = RenderOptions.MESH_EDGECONTOUR_COMPUTE;
			OutlineEdgesRenderTgl.DataBindings.Add(new Binding("Enabled", RenderOptions, "MESH_EDGECONTOUR_COMPUTE", true, DataSourceUpdateMode.Never));
			OutlinePnl.DataBindings.Add(new Binding("Visible", RenderOptions, "MESH_EDGECONTOUR_COMPUTE", true, DataSourceUpdateMode.Never));
			OutlineOptiRenderTgl.Enabled = RenderOptions.MESH_EDGECONTOUR_OPTI_COMPUTE;
			OutlineOptiRenderTgl.DataBindings.Add(new Binding("Enabled", RenderOptions, "MESH_EDGECONTOUR_OPTI_COMPUTE", true, DataSourceUpdateMode.Never));
			// PolygonInfoPnl and both outline optimisation toggles share the one
			// MESH_EDGECONTOUR_OPTI_COMPUTE flag.
			PolygonInfoPnl.DataBindings.Add(new Binding("Visible", RenderOptions, "MESH_EDGECONTOUR_OPTI_COMPUTE", true, DataSourceUpdateMode.Never));
			OutlineSkippedRenderTgl.Enabled = RenderOptions.MESH_EDGECONTOUR_OPTI_COMPUTE;
			OutlineSkippedRenderTgl.DataBindings.Add(new Binding("Enabled", RenderOptions, "MESH_EDGECONTOUR_OPTI_COMPUTE", true, DataSourceUpdateMode.Never));
		}

		protected override void OnParentVisibleChanged(EventArgs e)
		{
			base.OnParentVisibleChanged(e);

			// _delayedBindings is cleared only once: on the first parent visibility change while
			// the control is visible.
			if (Visible && _delayedBindings)
				_delayedBindings = false;
		}

		private void AutomaticAnalysisCBx_CheckedChanged(object sender, EventArgs e)
		{
			try
			{
				// Toggles only when the checkbox and the tool disagree, so the same state arriving
				// twice does not flip the tool back.
				if (AutomaticAnalysisCBx.Checked != PangoMeshTool.IsActiveTool())
					PangoMeshTool.Toggle();
			}
			catch (Exception ex)
			{
				MessageBox.Show("The plugin failed to execute.\n" + ex.Message, "Pango Exception", MessageBoxButtons.OK, MessageBoxIcon.Error);
			}
		}

		private void AnalyseSelectionBtn_Click(object sender, EventArgs e)
		{
			try
			{
				DocumentCurrentSelection s = Application.ActiveDocument.CurrentSelection;
				// An empty selection returns without a message. With two or more items, an
				// information box appears and then the first item is still analysed.
				if (s.IsEmpty)
					return;
				else if (s.SelectedItems.Count > 1)
					MessageBox.Show("Only the first item in the selection will be analysed.", "Single Select", MessageBoxButtons.OK, MessageBoxIcon.Information);
				
				// Reads the selection again through Application.ActiveDocument instead of using s.
				// Index 0 is valid here because the empty case returned above.
				ModelItem item = Application.ActiveDocument.CurrentSelection.SelectedItems[0];
				PangoMeshTool.Tool.AnalyseMesh(item);
			}
			catch(Exception ex)
			{
				MessageBox.Show("Mesh analysis failed.\n" + ex.Message, "Pango Exception", MessageBoxButtons.OK, MessageBoxIcon.Error);
			}
		}

		private void ClearBtn_Click(object sender, EventArgs e)
		{
			try
			{
				// Clears through the tool rather than the pane, so the pane empties when the tool
				// reports the change through MeshChanged.
				PangoMeshTool.Tool.ClearMesh();
			}
			catch (Exception ex)
			{
				MessageBox.Show("The analysis cannot be cleared.\n" + ex.Message, "Pango Exception", MessageBoxButtons.OK, MessageBoxIcon.Error);
			}
		}

		/// <summary>
		/// Tool and document changes both only re-sync the picker panel look and the checkbox with
		/// the tool state.
		/// </summary>
		private void ToolChanged(object sender, EventArgs e) => gracefullyTry(SetActiveAppearance);
		private void DocumentChanged(object sender, EventArgs e) => gracefullyTry(SetActiveAppearance);
		private void SetActiveAppearance()
		{
			// While the tool is active, clicks analyse directly, so the manual Analyse button is
			// hidden and the panel is tinted. Otherwise the system colour and the button return.
			if (PangoMeshTool.IsActiveTool())
			{
				PickerPnl.BackColor = Color.FromArgb(180, 150, 130);
				AnalyseSelectionBtn.Visible = false;
				AutomaticAnalysisCBx.Text = "Analyse On Click";
				AutomaticAnalysisCBx.Checked = true;
			}
			else
			{
				PickerPnl.BackColor = SystemColors.Control;
				AnalyseSelectionBtn.Visible = true;
				AutomaticAnalysisCBx.Text = "On Click";
				AutomaticAnalysisCBx.Checked = false;
			}
		}
		
	   
		/// <summary>
		/// Any settings property change, whatever its name, redraws all metric sections from the
		/// cached data.
		/// </summary>
		private void RenderSettingsChanged(object sender, System.ComponentModel.PropertyChangedEventArgs e) => gracefullyTry(UpdateMetrics, "The plugin failed to execute");

		/// <summary>
		/// Returns true when the action completes and false after showing the error. A null action
		/// does nothing and counts as success.
		/// </summary>
		private bool gracefullyTry(Action action, string Message = "Pango ran into an issue.")
		{
			try { action?.Invoke(); return true; }
			catch (Exception ex) { MessageBox.Show(Message + "\n" + ex.Message, "Pango Exception", MessageBoxButtons.OK, MessageBoxIcon.Error); return false; }
		}

		/// <summary>
		/// Refreshes the mesh, outline and chainage sections in that order, each from the current
		/// cached state.
		/// </summary>
		private void UpdateMetrics()
		{
			UpdateMeshMetrics();
			UpdateOutlineMetrics();
			UpdateChainageMetrics();
		}

		private void MeshChanged(object sender, MeshChangedEventArgs e)
		{
			// A null mesh is stored too, so the next update shows blank boxes.
			_CachedMesh = e.Mesh;
			// With a null mesh, _PolyFormat keeps the scale of the previous mesh.
			if (_CachedMesh != null)
				_PolyFormat.Scale = _CachedMesh.Scale;
				
			// Clear is offered only when there is a non-null, non-empty mesh.
			ClearBtn.Visible = (_CachedMesh != null && !_CachedMesh.Empty);

			UpdateMetrics();
		}


		/// <summary>
		/// Updates the numeric metrics stored in the DockPane's table layouts.
		/// The data is decided by the <see cref="_CachedMesh"/>
		/// </summary>
		private void UpdateMeshMetrics()
		{
			// This reset should reflect how the corresponding sections are built data in the InitializeComponents.

			// Flush the line/wireframe section.
			LineFragCntLbl.Text = "#";
			// Every box is blanked before any is filled. Sections whose flag is off, or whose data
			// is missing, thus stay empty instead of keeping values from the previous mesh.
			Helpers.ClearBox(LinesCountTB);
			Helpers.ClearBox(LengthTB);


			// Flush the mesh/triangle section.
			FaceFragCntLbl.Text = "#";
			Helpers.ClearBox(TrianglesCountTB);
			Helpers.ClearBox(SplinterTB);
			Helpers.ClearBox(VerticesCountTB);
			Helpers.ClearBox(ShadingEdgesCountTB);
			Helpers.ClearBox(EdgesCountTB);
			Helpers.ClearBox(OpenEdgesCountTB);
			Helpers.ClearBox(FlipEdgesCountTB);
			Helpers.ClearBox(DimEdgesTB);
			Helpers.ClearBox(AreaTB);
			Helpers.ClearBox(AreaUpTB);
			Helpers.ClearBox(AreaPlanarTB);
			Helpers.ClearBox(CentroidXTB);
			Helpers.ClearBox(CentroidYTB);
			Helpers.ClearBox(CentroidZTB);
			Helpers.ClearBox(VolumeTB);
			Helpers.ClearBox(CoGXTB);
			Helpers.ClearBox(CoGYTB);
			Helpers.ClearBox(CoGZTB);
			Helpers.ClearBox(BottomRLTB);
			Helpers.ClearBox(TopRLTB);
			Helpers.ClearBox(DeltaRLTB);

			// Summarize the cached mesh, if not null.
			if (_CachedMesh != null)
			{
				// Geometry values are multiplied by this scale once per dimension. For example,
				// with scale 1000, a length of 2.5 shows 2500, an area of 0.5 shows 500000 and a
				// volume of 0.002 shows 2000000.
				double scale = _CachedMesh.Scale;

				// Fill in whats in the cached mesh.
				// Link data for the line section.
				LineFragCntLbl.Text = string.Format("{0}/{1}", _CachedMesh.SubMeshes.Where(x => x.HasLines).Count(), _CachedMesh.LineFragments.ToString("#,##0"));
				Helpers.SetBox(LinesCountTB, _CachedMesh.Lines.Count);

				// Adjust the render scale in cases where the GeometryInput != RenderOutput.
				if (RenderOptions.WIRE_LENGTH_COMPUTE)
					Helpers.SetBox(LengthTB, _CachedMesh.Lines.Length * scale);

				// Link data for the mesh section.
				FaceFragCntLbl.Text = string.Format("{0}/{1}", _CachedMesh.SubMeshes.Where(x => x.HasFaces).Count(), _CachedMesh.FaceFragments.ToString("#,##0"));
				Helpers.SetBox(TrianglesCountTB, _CachedMesh.Faces.Count);

				// RL values are read through .Value only when the mesh is not Empty and the RL
				// flag is on.
				if (!_CachedMesh.Empty && RenderOptions.MESH_RL_COMPUTE) 
				{
					Helpers.SetBox(BottomRLTB, _CachedMesh.BottomRL.Value * scale);
					Helpers.SetBox(TopRLTB, _CachedMesh.TopRL.Value * scale);
					Helpers.SetBox(DeltaRLTB, _CachedMesh.DeltaRL.Value * scale);
				}

				// Every per-face metric below, including dimensions, areas and volume, sits inside
				// this guard, so a mesh with lines but no faces leaves those boxes blank.
				if (!_CachedMesh.Faces.Empty)
				{
				
					if (RenderOptions.MESH_VERTICES_COMPUTE)
						Helpers.SetBox(VerticesCountTB, _CachedMesh.Faces.Vertices.Count());

					if (RenderOptions.MESH_EDGESPLINTER_COMPUTE)
						Helpers.SetBox(SplinterTB, _CachedMesh.Faces.Splinters.Count());

					if (RenderOptions.MESH_EDGES_COMPUTE)
					{
						Helpers.SetBox(EdgesCountTB, _CachedMesh.Faces.Edges.Count());
						// Counts only the edges flagged IsSharp, out of the same edge set counted
						// above.
						Helpers.SetBox(ShadingEdgesCountTB, _CachedMesh.Faces.Edges.Where(e => e.IsSharp).Count());
					   
						// Open and flipped edge counts sit inside the edges block, so they appear
						// only when MESH_EDGES_COMPUTE is also on.
						if (RenderOptions.MESH_EDGEOPEN_COMPUTE)
							Helpers.SetBox(OpenEdgesCountTB, _CachedMesh.Faces.OpenEdges.Count());
						if(RenderOptions.MESH_EDGEFLIP_COMPUTE)
							Helpers.SetBox(FlipEdgesCountTB, _CachedMesh.Faces.FlipEdges.Count());
				}

				// Dimension text is built by the formatter, which already carries the mesh scale
				// from MeshChanged.
				if (RenderOptions.MESH_EDGEDIM_COMPUTE)
						Helpers.SetBox(DimEdgesTB, _CachedMesh.Faces.MainDimensions(_PolyFormat));

					if (RenderOptions.MESH_AREA_COMPUTE)
					{
						// Area is multiplied by scale twice. The centroid is shown only when both
						// the area and centroid flags are on.
						Helpers.SetBox(AreaTB, _CachedMesh.Faces.Area * scale * scale);
						if (RenderOptions.MESH_CENTROID_COMPUTE)
						{
							Helpers.SetBox(CentroidXTB, _CachedMesh.Faces.SurfaceCoG.X * scale);
							Helpers.SetBox(CentroidYTB, _CachedMesh.Faces.SurfaceCoG.Y * scale);
							Helpers.SetBox(CentroidZTB, _CachedMesh.Faces.SurfaceCoG.Z * scale);
						}
					}
				   
					if(RenderOptions.MESH_AREAUP_COMPUTE)
					{
						Helpers.SetBox(AreaUpTB, _CachedMesh.Faces.AreaUp * scale * scale);
					}
							   
					if(RenderOptions.MESH_AREAPLAN_COMPUTE)
					{
						Helpers.SetBox(AreaPlanarTB, _CachedMesh.Faces.AreaPlanar * scale * scale);
					}

					// Volume uses scale cubed. The solid centre of gravity needs both the volume
					// and CoG flags.
					if (RenderOptions.MESH_VOLUME_COMPUTE)
					{
						Helpers.SetBox(VolumeTB, _CachedMesh.Faces.Volume * scale * scale * scale);
						if (RenderOptions.MESH_COG_COMPUTE)
						{
							Helpers.SetBox(CoGXTB, _CachedMesh.Faces.SolidCoG.X * scale);
							Helpers.SetBox(CoGYTB, _CachedMesh.Faces.SolidCoG.Y * scale);
							Helpers.SetBox(CoGZTB, _CachedMesh.Faces.SolidCoG.Z * scale);
						}
					}
				}
			}
			// Check the mesh for warnings relating to volume metric availability.
			checkVolumeMetricsWarning();
		}

		/// <summary>
		/// Toggling the volume checkbox only re-evaluates the volume warning; errors are shown
		/// through gracefullyTry.
		/// </summary>
		private void VolumeLbl_CheckedChanged(object sender, EventArgs e) => gracefullyTry(checkVolumeMetricsWarning);
	}
}
