using Pango.UI;
using System;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Pango.Navisworks
{
  public partial class PangoDockPaneUC : System.Windows.Forms.UserControl
  {
    /// <summary>
    /// Builds the panel; MenusPnl sections dock Top, so the last added shows first.
    /// </summary>
    private void InitializeComponent()
    {
      this.components = new System.ComponentModel.Container();
      System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(PangoDockPaneUC));
      this.VolmeWarningContainer = new System.Windows.Forms.TableLayoutPanel();
      this.Panel3 = new System.Windows.Forms.Panel();
      this.MatchWarningPnl = new System.Windows.Forms.FlowLayoutPanel();
      this.IdMatchWarningMessageLlbl = new System.Windows.Forms.Label();
      this.label31 = new System.Windows.Forms.Label();
      this.Label1 = new System.Windows.Forms.Label();
      this.AreaTB = new System.Windows.Forms.TextBox();
      this.VolumeTB = new System.Windows.Forms.TextBox();
      this.label6 = new System.Windows.Forms.Label();
      this.VolumeUnitLbl = new System.Windows.Forms.Label();
      this.TrianglesCountTB = new System.Windows.Forms.TextBox();
      this.Label2 = new System.Windows.Forms.Label();
      this.LinesLbl = new System.Windows.Forms.Label();
      this.LinesCountTB = new System.Windows.Forms.TextBox();
      this.LengthTB = new System.Windows.Forms.TextBox();
      this.label5 = new System.Windows.Forms.Label();
      this.EdgesCountTB = new System.Windows.Forms.TextBox();
      this.VerticesCountTB = new System.Windows.Forms.TextBox();
      this.PickerPnl = new System.Windows.Forms.TableLayoutPanel();
      this.ClearBtn = new System.Windows.Forms.Button();
      this.AnalyseSelectionBtn = new System.Windows.Forms.Button();
      this.SettingsBtn = new System.Windows.Forms.Button();
      this.AutomaticAnalysisCBx = new System.Windows.Forms.CheckBox();
      this.MenusPnl = new System.Windows.Forms.Panel();
      this.MathTylt = new System.Windows.Forms.TableLayoutPanel();
      this.tableLayoutPanel4 = new System.Windows.Forms.TableLayoutPanel();
      this.panel7 = new System.Windows.Forms.Panel();
      this.label41 = new System.Windows.Forms.Label();
      this.label42 = new System.Windows.Forms.Label();
      this.pictureBoxToggle4 = new Pango.UI.PictureBoxToggle();
      this.tableLayoutPanel6 = new System.Windows.Forms.TableLayoutPanel();
      this.PrincipalAxisBtn = new System.Windows.Forms.Button();
      this.ChainageTylt = new System.Windows.Forms.TableLayoutPanel();
      this.ChainageExpanderHeader = new System.Windows.Forms.TableLayoutPanel();
      this.panel1 = new System.Windows.Forms.Panel();
      this.ChainageCntLbl = new System.Windows.Forms.Label();
      this.label37 = new System.Windows.Forms.Label();
      this.pictureBoxToggle2 = new Pango.UI.PictureBoxToggle();
      this.ChainageExpanderPnl = new System.Windows.Forms.TableLayoutPanel();
      this.ChainageSelBtn = new System.Windows.Forms.Button();
      this.AlignmentsPnl = new System.Windows.Forms.Panel();
      this.OutlineTylt = new System.Windows.Forms.TableLayoutPanel();
      this.OutlineInfoPnl = new System.Windows.Forms.TableLayoutPanel();
      this.panel6 = new System.Windows.Forms.Panel();
      this.label40 = new System.Windows.Forms.Label();
      this.pictureBoxToggle3 = new Pango.UI.PictureBoxToggle();
      this.tableLayoutPanel5 = new System.Windows.Forms.TableLayoutPanel();
      this.PolygonInfoPnl = new System.Windows.Forms.TableLayoutPanel();
      this.PolyTB = new System.Windows.Forms.TextBox();
      this.label10 = new System.Windows.Forms.Label();
      this.OutlineOptimizeParamPnl = new System.Windows.Forms.TableLayoutPanel();
      this.label11 = new System.Windows.Forms.Label();
      this.PolyMaxSagNud = new System.Windows.Forms.NumericUpDown();
      this.SagUnitLbl = new System.Windows.Forms.Label();
      this.OutlineOptimisePnl = new System.Windows.Forms.TableLayoutPanel();
      this.PolyKeptMinTB = new System.Windows.Forms.TextBox();
      this.label35 = new System.Windows.Forms.Label();
      this.label34 = new System.Windows.Forms.Label();
      this.PolySkipMaxTB = new System.Windows.Forms.TextBox();
      this.PolySkipCntTB = new System.Windows.Forms.TextBox();
      this.label25 = new System.Windows.Forms.Label();
      this.label26 = new System.Windows.Forms.Label();
      this.label27 = new System.Windows.Forms.Label();
      this.OutlineSkippedRenderTgl = new Pango.UI.PictureBoxToggle();
      this.label8 = new System.Windows.Forms.Label();
      this.label30 = new System.Windows.Forms.Label();
      this.OutlinePnl = new System.Windows.Forms.TableLayoutPanel();
      this.PolyLenMaxTB = new System.Windows.Forms.TextBox();
      this.label33 = new System.Windows.Forms.Label();
      this.label32 = new System.Windows.Forms.Label();
      this.label29 = new System.Windows.Forms.Label();
      this.PolyLenAvgTB = new System.Windows.Forms.TextBox();
      this.PolyLenMinTB = new System.Windows.Forms.TextBox();
      this.label24 = new System.Windows.Forms.Label();
      this.label17 = new System.Windows.Forms.Label();
      this.label16 = new System.Windows.Forms.Label();
      this.ContourEdgesTB = new System.Windows.Forms.TextBox();
      this.PolyOptiMethodCB = new System.Windows.Forms.ComboBox();
      this.PolygonCBx = new System.Windows.Forms.CheckBox();
      this.PerimeterCBx = new System.Windows.Forms.CheckBox();
      this.OutlineOptiRenderTgl = new Pango.UI.PictureBoxToggle();
      this.OutlineEdgesRenderTgl = new Pango.UI.PictureBoxToggle();
      this.pictureBox3 = new System.Windows.Forms.PictureBox();
      this.QTOTylt = new System.Windows.Forms.TableLayoutPanel();
      this.tableLayoutPanel3 = new System.Windows.Forms.TableLayoutPanel();
      this.panel5 = new System.Windows.Forms.Panel();
      this.label38 = new System.Windows.Forms.Label();
      this.pictureBoxToggle1 = new Pango.UI.PictureBoxToggle();
      this.QuantificationinfoPnl = new System.Windows.Forms.TableLayoutPanel();
      this.DimEdgesCBx = new System.Windows.Forms.CheckBox();
      this.VolumeLbl = new System.Windows.Forms.CheckBox();
      this.CoGCoordsTlyt = new System.Windows.Forms.TableLayoutPanel();
      this.CoGXLbl = new System.Windows.Forms.Label();
      this.label12 = new System.Windows.Forms.Label();
      this.CoGYTB = new System.Windows.Forms.TextBox();
      this.CoGZTB = new System.Windows.Forms.TextBox();
      this.CoGXTB = new System.Windows.Forms.TextBox();
      this.CoMLbl = new System.Windows.Forms.CheckBox();
      this.label13 = new System.Windows.Forms.Label();
      this.label14 = new System.Windows.Forms.Label();
      this.CoGYLbl = new System.Windows.Forms.Label();
      this.CoGZLbl = new System.Windows.Forms.Label();
      this.CoMRenderTgl = new Pango.UI.PictureBoxToggle();
      this.DimEdgesTB = new System.Windows.Forms.TextBox();
      this.label46 = new System.Windows.Forms.Label();
      this.label4 = new System.Windows.Forms.Label();
      this.label39 = new System.Windows.Forms.Label();
      this.label36 = new System.Windows.Forms.Label();
      this.AreaPlanarTB = new System.Windows.Forms.TextBox();
      this.AreaUpTB = new System.Windows.Forms.TextBox();
      this.AreaDetailsPnl = new System.Windows.Forms.TableLayoutPanel();
      this.label18 = new System.Windows.Forms.Label();
      this.label19 = new System.Windows.Forms.Label();
      this.CentroidYTB = new System.Windows.Forms.TextBox();
      this.CentroidZTB = new System.Windows.Forms.TextBox();
      this.CentroidXTB = new System.Windows.Forms.TextBox();
      this.label20 = new System.Windows.Forms.Label();
      this.label21 = new System.Windows.Forms.Label();
      this.label22 = new System.Windows.Forms.Label();
      this.label23 = new System.Windows.Forms.Label();
      this.CentroidLbl = new System.Windows.Forms.CheckBox();
      this.CoSRenderTgl = new Pango.UI.PictureBoxToggle();
      this.RLLbl = new System.Windows.Forms.CheckBox();
      this.AreaLbl = new System.Windows.Forms.CheckBox();
      this.VolumeRenderTgl = new Pango.UI.PictureBoxToggle();
      this.RLRenderTgl = new Pango.UI.PictureBoxToggle();
      this.DimEdgeTgl = new Pango.UI.PictureBoxToggle();
      this.AreaPlanarRenderTgl = new Pango.UI.PictureBoxToggle();
      this.AreaUpRenderTgl = new Pango.UI.PictureBoxToggle();
      this.AreaRenderTgl = new Pango.UI.PictureBoxToggle();
      this.AreaPlanarLbl = new System.Windows.Forms.CheckBox();
      this.AreaUpLbl = new System.Windows.Forms.CheckBox();
      this.tableLayoutPanel2 = new System.Windows.Forms.TableLayoutPanel();
      this.DeltaRLTB = new System.Windows.Forms.TextBox();
      this.TopRLTB = new System.Windows.Forms.TextBox();
      this.BottomRLTB = new System.Windows.Forms.TextBox();
      this.label45 = new System.Windows.Forms.Label();
      this.label44 = new System.Windows.Forms.Label();
      this.label43 = new System.Windows.Forms.Label();
      this.pictureBox2 = new System.Windows.Forms.PictureBox();
      this.MeshTylt = new System.Windows.Forms.TableLayoutPanel();
      this.tableLayoutPanel9 = new System.Windows.Forms.TableLayoutPanel();
      this.FaceFragCntLbl = new System.Windows.Forms.Label();
      this.label9 = new System.Windows.Forms.Label();
      this.MeshExpander = new Pango.UI.PictureBoxToggle();
      this.MeshInfoPnl = new System.Windows.Forms.TableLayoutPanel();
      this.TrianglesNormalRenderTgl = new Pango.UI.PictureBoxToggle();
      this.SplinterLbl = new System.Windows.Forms.CheckBox();
      this.label15 = new System.Windows.Forms.Label();
      this.SplinterTB = new System.Windows.Forms.TextBox();
      this.SplinterRenderTgl = new Pango.UI.PictureBoxToggle();
      this.VerticesRenderTgl = new Pango.UI.PictureBoxToggle();
      this.EdgesRenderTgl = new Pango.UI.PictureBoxToggle();
      this.EdgesDetailsPnl = new System.Windows.Forms.TableLayoutPanel();
      this.FlipLbl = new System.Windows.Forms.CheckBox();
      this.OpenLbl = new System.Windows.Forms.CheckBox();
      this.ShadingEdgesCountTB = new System.Windows.Forms.TextBox();
      this.OpenEdgesCountTB = new System.Windows.Forms.TextBox();
      this.pictureBoxToggle5 = new Pango.UI.PictureBoxToggle();
      this.OpenEdgesRenderTgl = new Pango.UI.PictureBoxToggle();
      this.label28 = new System.Windows.Forms.Label();
      this.FlipEdgesCountTB = new System.Windows.Forms.TextBox();
      this.FlipEdgesRenderTgl = new Pango.UI.PictureBoxToggle();
      this.label47 = new System.Windows.Forms.Label();
      this.EdgesLbl = new System.Windows.Forms.CheckBox();
      this.VerticeLbl = new System.Windows.Forms.CheckBox();
      this.panel4 = new System.Windows.Forms.Panel();
      this.WireframeTylt = new System.Windows.Forms.TableLayoutPanel();
      this.WireframeIngoPnl = new System.Windows.Forms.TableLayoutPanel();
      this.LengthLbl = new System.Windows.Forms.CheckBox();
      this.LengthRenderTgl = new Pango.UI.PictureBoxToggle();
      this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
      this.LineFragCntLbl = new System.Windows.Forms.Label();
      this.WireframeExpander = new Pango.UI.PictureBoxToggle();
      this.panel2 = new System.Windows.Forms.Panel();
      this.numericUpDown1 = new System.Windows.Forms.NumericUpDown();
      this.toolTip1 = new System.Windows.Forms.ToolTip(this.components);
      this.contextMenuStrip1 = new System.Windows.Forms.ContextMenuStrip(this.components);
      this.settingPnl = new System.Windows.Forms.TableLayoutPanel();
      this.LabelBackgroundCBx = new System.Windows.Forms.CheckBox();
      this.label7 = new System.Windows.Forms.Label();
      this.SelectOnClickCBx = new System.Windows.Forms.CheckBox();
      this.label3 = new System.Windows.Forms.Label();
      this.PersistRenderCB = new System.Windows.Forms.ComboBox();
      this.FontHeightNud = new System.Windows.Forms.NumericUpDown();
      this.VolmeWarningContainer.SuspendLayout();
      this.MatchWarningPnl.SuspendLayout();
      this.PickerPnl.SuspendLayout();
      this.MenusPnl.SuspendLayout();
      this.MathTylt.SuspendLayout();
      this.tableLayoutPanel4.SuspendLayout();
      this.tableLayoutPanel6.SuspendLayout();
      this.ChainageTylt.SuspendLayout();
      this.ChainageExpanderHeader.SuspendLayout();
      this.ChainageExpanderPnl.SuspendLayout();
      this.OutlineTylt.SuspendLayout();
      this.OutlineInfoPnl.SuspendLayout();
      this.tableLayoutPanel5.SuspendLayout();
      this.PolygonInfoPnl.SuspendLayout();
      this.OutlineOptimizeParamPnl.SuspendLayout();
      ((System.ComponentModel.ISupportInitialize)(this.PolyMaxSagNud)).BeginInit();
      this.OutlineOptimisePnl.SuspendLayout();
      this.OutlinePnl.SuspendLayout();
      ((System.ComponentModel.ISupportInitialize)(this.pictureBox3)).BeginInit();
      this.QTOTylt.SuspendLayout();
      this.tableLayoutPanel3.SuspendLayout();
      this.QuantificationinfoPnl.SuspendLayout();
      this.CoGCoordsTlyt.SuspendLayout();
      this.AreaDetailsPnl.SuspendLayout();
      this.tableLayoutPanel2.SuspendLayout();
      ((System.ComponentModel.ISupportInitialize)(this.pictureBox2)).BeginInit();
      this.MeshTylt.SuspendLayout();
      this.tableLayoutPanel9.SuspendLayout();
      this.MeshInfoPnl.SuspendLayout();
      this.EdgesDetailsPnl.SuspendLayout();
      this.WireframeTylt.SuspendLayout();
      this.WireframeIngoPnl.SuspendLayout();
      this.tableLayoutPanel1.SuspendLayout();
      ((System.ComponentModel.ISupportInitialize)(this.numericUpDown1)).BeginInit();
      this.settingPnl.SuspendLayout();
      ((System.ComponentModel.ISupportInitialize)(this.FontHeightNud)).BeginInit();
      this.SuspendLayout();
      // 
      // VolmeWarningContainer
      // 
      this.VolmeWarningContainer.AutoSize = true;
      this.VolmeWarningContainer.BackColor = System.Drawing.Color.PapayaWhip;
      this.VolmeWarningContainer.ColumnCount = 2;
      this.QuantificationinfoPnl.SetColumnSpan(this.VolmeWarningContainer, 4);
      this.VolmeWarningContainer.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 4F));
      this.VolmeWarningContainer.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.VolmeWarningContainer.Controls.Add(this.Panel3, 0, 0);
      this.VolmeWarningContainer.Controls.Add(this.MatchWarningPnl, 1, 0);
      this.VolmeWarningContainer.Location = new System.Drawing.Point(10, 203);
      this.VolmeWarningContainer.Margin = new System.Windows.Forms.Padding(0, 10, 0, 0);
      this.VolmeWarningContainer.Name = "VolmeWarningContainer";
      this.VolmeWarningContainer.RowCount = 1;
      this.VolmeWarningContainer.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.VolmeWarningContainer.Size = new System.Drawing.Size(385, 48);
      this.VolmeWarningContainer.TabIndex = 14;
      this.VolmeWarningContainer.Visible = false;
      // 
      // Panel3
      // 
      this.Panel3.AutoSize = true;
      this.Panel3.BackColor = System.Drawing.Color.Orange;
      this.Panel3.Dock = System.Windows.Forms.DockStyle.Fill;
      this.Panel3.Location = new System.Drawing.Point(0, 0);
      this.Panel3.Margin = new System.Windows.Forms.Padding(0);
      this.Panel3.Name = "Panel3";
      this.Panel3.Size = new System.Drawing.Size(4, 48);
      this.Panel3.TabIndex = 33;
      // 
      // MatchWarningPnl
      // 
      this.MatchWarningPnl.AutoSize = true;
      this.MatchWarningPnl.Controls.Add(this.IdMatchWarningMessageLlbl);
      this.MatchWarningPnl.Controls.Add(this.label31);
      this.MatchWarningPnl.Dock = System.Windows.Forms.DockStyle.Top;
      this.MatchWarningPnl.Location = new System.Drawing.Point(4, 0);
      this.MatchWarningPnl.Margin = new System.Windows.Forms.Padding(0);
      this.MatchWarningPnl.Name = "MatchWarningPnl";
      this.MatchWarningPnl.Padding = new System.Windows.Forms.Padding(0, 5, 5, 5);
      this.MatchWarningPnl.Size = new System.Drawing.Size(381, 48);
      this.MatchWarningPnl.TabIndex = 10;
      // 
      // IdMatchWarningMessageLlbl
      // 
      this.IdMatchWarningMessageLlbl.AutoSize = true;
      this.MatchWarningPnl.SetFlowBreak(this.IdMatchWarningMessageLlbl, true);
      this.IdMatchWarningMessageLlbl.Font = new System.Drawing.Font("Microsoft Sans Serif", 6.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.IdMatchWarningMessageLlbl.ForeColor = System.Drawing.Color.OrangeRed;
      this.IdMatchWarningMessageLlbl.Location = new System.Drawing.Point(0, 5);
      this.IdMatchWarningMessageLlbl.Margin = new System.Windows.Forms.Padding(0);
      this.IdMatchWarningMessageLlbl.Name = "IdMatchWarningMessageLlbl";
      this.IdMatchWarningMessageLlbl.Size = new System.Drawing.Size(203, 12);
      this.IdMatchWarningMessageLlbl.TabIndex = 2;
      this.IdMatchWarningMessageLlbl.Text = "WARNING! Volume may be innacurate.";
      // 
      // label31
      // 
      this.label31.AutoSize = true;
      this.MatchWarningPnl.SetFlowBreak(this.label31, true);
      this.label31.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F);
      this.label31.Location = new System.Drawing.Point(0, 17);
      this.label31.Margin = new System.Windows.Forms.Padding(0);
      this.label31.Name = "label31";
      this.label31.Size = new System.Drawing.Size(353, 26);
      this.label31.TabIndex = 3;
      this.label31.Text = "The mesh is not property closed. The computed volume can be innacurate depending o" +
    "n the size and shape of the holes.";
      // 
      // Label1
      // 
      this.Label1.AutoSize = true;
      this.Label1.Dock = System.Windows.Forms.DockStyle.Fill;
      this.Label1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.Label1.Location = new System.Drawing.Point(26, 8);
      this.Label1.Margin = new System.Windows.Forms.Padding(3);
      this.Label1.Name = "Label1";
      this.Label1.Size = new System.Drawing.Size(359, 17);
      this.Label1.TabIndex = 1;
      this.Label1.Text = "Wireframe";
      this.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // AreaTB
      // 
      this.AreaTB.Cursor = System.Windows.Forms.Cursors.Hand;
      this.AreaTB.Dock = System.Windows.Forms.DockStyle.Fill;
      this.AreaTB.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.AreaTB.Location = new System.Drawing.Point(90, 55);
      this.AreaTB.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.AreaTB.Name = "AreaTB";
      this.AreaTB.ReadOnly = true;
      this.AreaTB.Size = new System.Drawing.Size(270, 20);
      this.AreaTB.TabIndex = 2;
      this.AreaTB.Tag = "Area: {0} m2";
      this.AreaTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      this.toolTip1.SetToolTip(this.AreaTB, "Click to Copy to Clipboard\r\n\r\nCtrl + Click to Append with ;\r\nShit + Click to App" +
        "end on New Line\r\nAlt   + Click to Include Label and Unit");
      this.AreaTB.Click += new System.EventHandler(this.CopyOnClick);
      // 
      // VolumeTB
      // 
      this.VolumeTB.Cursor = System.Windows.Forms.Cursors.Hand;
      this.VolumeTB.Dock = System.Windows.Forms.DockStyle.Fill;
      this.VolumeTB.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.VolumeTB.Location = new System.Drawing.Point(90, 256);
      this.VolumeTB.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.VolumeTB.Name = "VolumeTB";
      this.VolumeTB.ReadOnly = true;
      this.VolumeTB.Size = new System.Drawing.Size(270, 20);
      this.VolumeTB.TabIndex = 2;
      this.VolumeTB.Tag = "Volume: {0} m3";
      this.VolumeTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      this.toolTip1.SetToolTip(this.VolumeTB, "Click to Copy to Clipboard\r\n\r\nCtrl + Click to Append with ;\r\nShit + Click to App" +
        "end on New Line\r\nAlt   + Click to Include Label and Unit");
      this.VolumeTB.Click += new System.EventHandler(this.CopyOnClick);
      // 
      // label6
      // 
      this.label6.AutoSize = true;
      this.label6.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label6.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.label6.Location = new System.Drawing.Point(360, 55);
      this.label6.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.label6.Name = "label6";
      this.label6.Size = new System.Drawing.Size(19, 20);
      this.label6.TabIndex = 8;
      this.label6.Text = "m2";
      this.label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // VolumeUnitLbl
      // 
      this.VolumeUnitLbl.AutoSize = true;
      this.VolumeUnitLbl.Dock = System.Windows.Forms.DockStyle.Fill;
      this.VolumeUnitLbl.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.VolumeUnitLbl.Location = new System.Drawing.Point(360, 256);
      this.VolumeUnitLbl.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.VolumeUnitLbl.Name = "VolumeUnitLbl";
      this.VolumeUnitLbl.Size = new System.Drawing.Size(19, 20);
      this.VolumeUnitLbl.TabIndex = 8;
      this.VolumeUnitLbl.Text = "m3";
      this.VolumeUnitLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // TrianglesCountTB
      // 
      this.TrianglesCountTB.Dock = System.Windows.Forms.DockStyle.Fill;
      this.TrianglesCountTB.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.TrianglesCountTB.Location = new System.Drawing.Point(80, 5);
      this.TrianglesCountTB.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.TrianglesCountTB.Name = "TrianglesCountTB";
      this.TrianglesCountTB.ReadOnly = true;
      this.TrianglesCountTB.Size = new System.Drawing.Size(275, 20);
      this.TrianglesCountTB.TabIndex = 2;
      this.TrianglesCountTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      // 
      // Label2
      // 
      this.Label2.AutoSize = true;
      this.Label2.Dock = System.Windows.Forms.DockStyle.Fill;
      this.Label2.Location = new System.Drawing.Point(0, 0);
      this.Label2.Margin = new System.Windows.Forms.Padding(0);
      this.Label2.Name = "Label2";
      this.Label2.Size = new System.Drawing.Size(80, 25);
      this.Label2.TabIndex = 1;
      this.Label2.Text = "Triangles";
      this.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // LinesLbl
      // 
      this.LinesLbl.AutoSize = true;
      this.LinesLbl.Dock = System.Windows.Forms.DockStyle.Fill;
      this.LinesLbl.Location = new System.Drawing.Point(0, 3);
      this.LinesLbl.Margin = new System.Windows.Forms.Padding(0, 3, 0, 0);
      this.LinesLbl.Name = "LinesLbl";
      this.LinesLbl.Size = new System.Drawing.Size(80, 22);
      this.LinesLbl.TabIndex = 1;
      this.LinesLbl.Text = "Lines";
      this.LinesLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // LinesCountTB
      // 
      this.LinesCountTB.Dock = System.Windows.Forms.DockStyle.Fill;
      this.LinesCountTB.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.LinesCountTB.Location = new System.Drawing.Point(80, 5);
      this.LinesCountTB.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.LinesCountTB.Name = "LinesCountTB";
      this.LinesCountTB.ReadOnly = true;
      this.LinesCountTB.Size = new System.Drawing.Size(276, 20);
      this.LinesCountTB.TabIndex = 2;
      this.LinesCountTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      // 
      // LengthTB
      // 
      this.LengthTB.Cursor = System.Windows.Forms.Cursors.Hand;
      this.LengthTB.Dock = System.Windows.Forms.DockStyle.Fill;
      this.LengthTB.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.LengthTB.Location = new System.Drawing.Point(80, 30);
      this.LengthTB.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.LengthTB.Name = "LengthTB";
      this.LengthTB.ReadOnly = true;
      this.LengthTB.Size = new System.Drawing.Size(276, 20);
      this.LengthTB.TabIndex = 2;
      this.LengthTB.Tag = "Length: {0} m";
      this.LengthTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      this.toolTip1.SetToolTip(this.LengthTB, "Click to Copy to Clipboard\r\n\r\nCtrl + Click to Append with ;\r\nShit + Click to App" +
        "end on New Line\r\nAlt   + Click to Include Label and Unit");
      this.LengthTB.Click += new System.EventHandler(this.CopyOnClick);
      // 
      // label5
      // 
      this.label5.AutoSize = true;
      this.label5.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label5.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.label5.Location = new System.Drawing.Point(356, 30);
      this.label5.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.label5.Name = "label5";
      this.label5.Size = new System.Drawing.Size(19, 20);
      this.label5.TabIndex = 7;
      this.label5.Text = "m ";
      this.label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // EdgesCountTB
      // 
      this.EdgesCountTB.Dock = System.Windows.Forms.DockStyle.Fill;
      this.EdgesCountTB.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.EdgesCountTB.ForeColor = System.Drawing.SystemColors.ControlDarkDark;
      this.EdgesCountTB.Location = new System.Drawing.Point(80, 75);
      this.EdgesCountTB.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.EdgesCountTB.Name = "EdgesCountTB";
      this.EdgesCountTB.ReadOnly = true;
      this.EdgesCountTB.Size = new System.Drawing.Size(275, 20);
      this.EdgesCountTB.TabIndex = 11;
      this.EdgesCountTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      // 
      // VerticesCountTB
      // 
      this.VerticesCountTB.Dock = System.Windows.Forms.DockStyle.Fill;
      this.VerticesCountTB.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.VerticesCountTB.ForeColor = System.Drawing.SystemColors.ControlDarkDark;
      this.VerticesCountTB.Location = new System.Drawing.Point(80, 50);
      this.VerticesCountTB.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.VerticesCountTB.Name = "VerticesCountTB";
      this.VerticesCountTB.ReadOnly = true;
      this.VerticesCountTB.Size = new System.Drawing.Size(275, 20);
      this.VerticesCountTB.TabIndex = 11;
      this.VerticesCountTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      // 
      // PickerPnl
      // 
      this.PickerPnl.AutoSize = true;
      this.PickerPnl.BackColor = System.Drawing.SystemColors.Control;
      this.PickerPnl.ColumnCount = 5;
      this.PickerPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.PickerPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.PickerPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.PickerPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.PickerPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.PickerPnl.Controls.Add(this.ClearBtn, 3, 0);
      this.PickerPnl.Controls.Add(this.AnalyseSelectionBtn, 0, 0);
      this.PickerPnl.Controls.Add(this.SettingsBtn, 4, 0);
      this.PickerPnl.Controls.Add(this.AutomaticAnalysisCBx, 1, 0);
      this.PickerPnl.Dock = System.Windows.Forms.DockStyle.Top;
      this.PickerPnl.Location = new System.Drawing.Point(0, 0);
      this.PickerPnl.Name = "PickerPnl";
      this.PickerPnl.Padding = new System.Windows.Forms.Padding(0, 0, 5, 0);
      this.PickerPnl.RowCount = 1;
      this.PickerPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.PickerPnl.Size = new System.Drawing.Size(428, 32);
      this.PickerPnl.TabIndex = 2;
      // 
      // ClearBtn
      // 
      this.ClearBtn.Location = new System.Drawing.Point(307, 5);
      this.ClearBtn.Margin = new System.Windows.Forms.Padding(5, 5, 3, 3);
      this.ClearBtn.Name = "ClearBtn";
      this.ClearBtn.Size = new System.Drawing.Size(79, 23);
      this.ClearBtn.TabIndex = 0;
      this.ClearBtn.Text = "Clear";
      this.ClearBtn.UseVisualStyleBackColor = true;
      this.ClearBtn.Visible = false;
      this.ClearBtn.Click += new System.EventHandler(this.ClearBtn_Click);
      // 
      // AnalyseSelectionBtn
      // 
      this.AnalyseSelectionBtn.Location = new System.Drawing.Point(8, 5);
      this.AnalyseSelectionBtn.Margin = new System.Windows.Forms.Padding(8, 5, 0, 3);
      this.AnalyseSelectionBtn.Name = "AnalyseSelectionBtn";
      this.AnalyseSelectionBtn.Size = new System.Drawing.Size(114, 23);
      this.AnalyseSelectionBtn.TabIndex = 0;
      this.AnalyseSelectionBtn.Text = "Analyse Selection";
      this.AnalyseSelectionBtn.UseVisualStyleBackColor = true;
      this.AnalyseSelectionBtn.Click += new System.EventHandler(this.AnalyseSelectionBtn_Click);
      // 
      // SettingsBtn
      // 
      this.SettingsBtn.Cursor = System.Windows.Forms.Cursors.Hand;
      this.SettingsBtn.Dock = System.Windows.Forms.DockStyle.Right;
      this.SettingsBtn.FlatAppearance.BorderSize = 0;
      this.SettingsBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
      this.SettingsBtn.Image = global::Pango.Properties.Resources.Settings;
      this.SettingsBtn.Location = new System.Drawing.Point(394, 3);
      this.SettingsBtn.Margin = new System.Windows.Forms.Padding(5, 3, 3, 3);
      this.SettingsBtn.Name = "SettingsBtn";
      this.SettingsBtn.Size = new System.Drawing.Size(26, 26);
      this.SettingsBtn.TabIndex = 0;
      this.SettingsBtn.UseVisualStyleBackColor = true;
      this.SettingsBtn.Click += new System.EventHandler(this.SettingsBtn_Click);
      // 
      // AutomaticAnalysisCBx
      // 
      this.AutomaticAnalysisCBx.AutoSize = true;
      this.AutomaticAnalysisCBx.Dock = System.Windows.Forms.DockStyle.Fill;
      this.AutomaticAnalysisCBx.Location = new System.Drawing.Point(130, 6);
      this.AutomaticAnalysisCBx.Margin = new System.Windows.Forms.Padding(8, 6, 3, 3);
      this.AutomaticAnalysisCBx.Name = "AutomaticAnalysisCBx";
      this.AutomaticAnalysisCBx.Size = new System.Drawing.Size(66, 23);
      this.AutomaticAnalysisCBx.TabIndex = 1;
      this.AutomaticAnalysisCBx.Text = "On Click";
      this.AutomaticAnalysisCBx.UseVisualStyleBackColor = true;
      this.AutomaticAnalysisCBx.CheckedChanged += new System.EventHandler(this.AutomaticAnalysisCBx_CheckedChanged);
      // 
      // MenusPnl
      // 
      this.MenusPnl.AutoScroll = true;
      this.MenusPnl.AutoSize = true;
      this.MenusPnl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.MenusPnl.Controls.Add(this.MathTylt);
      this.MenusPnl.Controls.Add(this.ChainageTylt);
      this.MenusPnl.Controls.Add(this.OutlineTylt);
      this.MenusPnl.Controls.Add(this.QTOTylt);
      this.MenusPnl.Controls.Add(this.MeshTylt);
      this.MenusPnl.Controls.Add(this.WireframeTylt);
      this.MenusPnl.Dock = System.Windows.Forms.DockStyle.Fill;
      this.MenusPnl.Location = new System.Drawing.Point(0, 118);
      this.MenusPnl.Name = "MenusPnl";
      this.MenusPnl.Size = new System.Drawing.Size(428, 443);
      this.MenusPnl.TabIndex = 3;
      // 
      // MathTylt
      // 
      this.MathTylt.AutoSize = true;
      this.MathTylt.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.MathTylt.ColumnCount = 1;
      this.MathTylt.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.MathTylt.Controls.Add(this.tableLayoutPanel4, 0, 0);
      this.MathTylt.Controls.Add(this.tableLayoutPanel6, 0, 1);
      this.MathTylt.Dock = System.Windows.Forms.DockStyle.Top;
      this.MathTylt.Location = new System.Drawing.Point(0, 1084);
      this.MathTylt.Name = "MathTylt";
      this.MathTylt.RowCount = 2;
      this.MathTylt.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.MathTylt.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.MathTylt.Size = new System.Drawing.Size(411, 65);
      this.MathTylt.TabIndex = 10;
      this.MathTylt.Visible = false;
      // 
      // tableLayoutPanel4
      // 
      this.tableLayoutPanel4.AutoSize = true;
      this.tableLayoutPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.tableLayoutPanel4.BackColor = System.Drawing.SystemColors.Control;
      this.tableLayoutPanel4.ColumnCount = 3;
      this.tableLayoutPanel4.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.tableLayoutPanel4.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.tableLayoutPanel4.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.tableLayoutPanel4.Controls.Add(this.panel7, 0, 1);
      this.tableLayoutPanel4.Controls.Add(this.label41, 2, 0);
      this.tableLayoutPanel4.Controls.Add(this.label42, 1, 0);
      this.tableLayoutPanel4.Controls.Add(this.pictureBoxToggle4, 0, 0);
      this.tableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Top;
      this.tableLayoutPanel4.Location = new System.Drawing.Point(0, 0);
      this.tableLayoutPanel4.Margin = new System.Windows.Forms.Padding(0);
      this.tableLayoutPanel4.Name = "tableLayoutPanel4";
      this.tableLayoutPanel4.Padding = new System.Windows.Forms.Padding(5, 5, 5, 0);
      this.tableLayoutPanel4.RowCount = 2;
      this.tableLayoutPanel4.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.tableLayoutPanel4.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.tableLayoutPanel4.Size = new System.Drawing.Size(411, 30);
      this.tableLayoutPanel4.TabIndex = 4;
      // 
      // panel7
      // 
      this.panel7.AutoSize = true;
      this.panel7.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.panel7.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(180)))), ((int)(((byte)(150)))), ((int)(((byte)(130)))));
      this.tableLayoutPanel4.SetColumnSpan(this.panel7, 3);
      this.panel7.Dock = System.Windows.Forms.DockStyle.Fill;
      this.panel7.Location = new System.Drawing.Point(5, 28);
      this.panel7.Margin = new System.Windows.Forms.Padding(0);
      this.panel7.Name = "panel7";
      this.panel7.Padding = new System.Windows.Forms.Padding(0, 2, 0, 0);
      this.panel7.Size = new System.Drawing.Size(401, 2);
      this.panel7.TabIndex = 5;
      // 
      // label41
      // 
      this.label41.AutoSize = true;
      this.label41.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label41.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.label41.Location = new System.Drawing.Point(388, 5);
      this.label41.Margin = new System.Windows.Forms.Padding(0, 0, 3, 0);
      this.label41.Name = "label41";
      this.label41.Padding = new System.Windows.Forms.Padding(0, 5, 0, 5);
      this.label41.Size = new System.Drawing.Size(15, 23);
      this.label41.TabIndex = 1;
      this.label41.Text = "#";
      this.label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // label42
      // 
      this.label42.AutoSize = true;
      this.label42.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label42.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.label42.Location = new System.Drawing.Point(26, 8);
      this.label42.Margin = new System.Windows.Forms.Padding(3);
      this.label42.Name = "label42";
      this.label42.Size = new System.Drawing.Size(359, 17);
      this.label42.TabIndex = 1;
      this.label42.Text = "Math Stuff";
      this.label42.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // pictureBoxToggle4
      // 
      this.pictureBoxToggle4.BoundControl = this.tableLayoutPanel6;
      this.pictureBoxToggle4.Checked = true;
      this.pictureBoxToggle4.Cursor = System.Windows.Forms.Cursors.Hand;
      this.pictureBoxToggle4.Dock = System.Windows.Forms.DockStyle.Fill;
      this.pictureBoxToggle4.ImageChecked = global::Pango.Properties.Resources.Up;
      this.pictureBoxToggle4.ImageUnchecked = global::Pango.Properties.Resources.Down;
      this.pictureBoxToggle4.Location = new System.Drawing.Point(8, 10);
      this.pictureBoxToggle4.Margin = new System.Windows.Forms.Padding(3, 5, 3, 6);
      this.pictureBoxToggle4.Name = "pictureBoxToggle4";
      this.pictureBoxToggle4.Size = new System.Drawing.Size(12, 12);
      this.pictureBoxToggle4.TabIndex = 3;
      this.pictureBoxToggle4.Text = "pictureBoxToggle1";
      // 
      // tableLayoutPanel6
      // 
      this.tableLayoutPanel6.AutoSize = true;
      this.tableLayoutPanel6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.tableLayoutPanel6.ColumnCount = 1;
      this.tableLayoutPanel6.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.tableLayoutPanel6.Controls.Add(this.PrincipalAxisBtn, 0, 0);
      this.tableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Top;
      this.tableLayoutPanel6.Location = new System.Drawing.Point(3, 33);
      this.tableLayoutPanel6.Name = "tableLayoutPanel6";
      this.tableLayoutPanel6.RowCount = 1;
      this.tableLayoutPanel6.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.tableLayoutPanel6.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29F));
      this.tableLayoutPanel6.Size = new System.Drawing.Size(405, 29);
      this.tableLayoutPanel6.TabIndex = 5;
      // 
      // PrincipalAxisBtn
      // 
      this.PrincipalAxisBtn.Location = new System.Drawing.Point(10, 3);
      this.PrincipalAxisBtn.Margin = new System.Windows.Forms.Padding(10, 3, 3, 3);
      this.PrincipalAxisBtn.Name = "PrincipalAxisBtn";
      this.PrincipalAxisBtn.Size = new System.Drawing.Size(112, 23);
      this.PrincipalAxisBtn.TabIndex = 0;
      this.PrincipalAxisBtn.Text = "Principal Axis";
      this.PrincipalAxisBtn.UseVisualStyleBackColor = true;
      this.PrincipalAxisBtn.Click += new System.EventHandler(this.PrincipalAxisBtn_Click);
      // 
      // ChainageTylt
      // 
      this.ChainageTylt.AutoSize = true;
      this.ChainageTylt.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.ChainageTylt.ColumnCount = 1;
      this.ChainageTylt.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.ChainageTylt.Controls.Add(this.ChainageExpanderHeader, 0, 0);
      this.ChainageTylt.Controls.Add(this.ChainageExpanderPnl, 0, 1);
      this.ChainageTylt.Dock = System.Windows.Forms.DockStyle.Top;
      this.ChainageTylt.Location = new System.Drawing.Point(0, 1009);
      this.ChainageTylt.Name = "ChainageTylt";
      this.ChainageTylt.RowCount = 2;
      this.ChainageTylt.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.ChainageTylt.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.ChainageTylt.Size = new System.Drawing.Size(411, 75);
      this.ChainageTylt.TabIndex = 5;
      // 
      // ChainageExpanderHeader
      // 
      this.ChainageExpanderHeader.AutoSize = true;
      this.ChainageExpanderHeader.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.ChainageExpanderHeader.BackColor = System.Drawing.SystemColors.Control;
      this.ChainageExpanderHeader.ColumnCount = 3;
      this.ChainageExpanderHeader.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.ChainageExpanderHeader.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.ChainageExpanderHeader.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.ChainageExpanderHeader.Controls.Add(this.panel1, 0, 1);
      this.ChainageExpanderHeader.Controls.Add(this.ChainageCntLbl, 2, 0);
      this.ChainageExpanderHeader.Controls.Add(this.label37, 1, 0);
      this.ChainageExpanderHeader.Controls.Add(this.pictureBoxToggle2, 0, 0);
      this.ChainageExpanderHeader.Dock = System.Windows.Forms.DockStyle.Top;
      this.ChainageExpanderHeader.Location = new System.Drawing.Point(0, 0);
      this.ChainageExpanderHeader.Margin = new System.Windows.Forms.Padding(0);
      this.ChainageExpanderHeader.Name = "ChainageExpanderHeader";
      this.ChainageExpanderHeader.Padding = new System.Windows.Forms.Padding(5, 5, 5, 0);
      this.ChainageExpanderHeader.RowCount = 2;
      this.ChainageExpanderHeader.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.ChainageExpanderHeader.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.ChainageExpanderHeader.Size = new System.Drawing.Size(411, 30);
      this.ChainageExpanderHeader.TabIndex = 4;
      // 
      // panel1
      // 
      this.panel1.AutoSize = true;
      this.panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.panel1.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(180)))), ((int)(((byte)(150)))), ((int)(((byte)(130)))));
      this.ChainageExpanderHeader.SetColumnSpan(this.panel1, 3);
      this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
      this.panel1.Location = new System.Drawing.Point(5, 28);
      this.panel1.Margin = new System.Windows.Forms.Padding(0);
      this.panel1.Name = "panel1";
      this.panel1.Padding = new System.Windows.Forms.Padding(0, 2, 0, 0);
      this.panel1.Size = new System.Drawing.Size(401, 2);
      this.panel1.TabIndex = 5;
      // 
      // ChainageCntLbl
      // 
      this.ChainageCntLbl.AutoSize = true;
      this.ChainageCntLbl.Dock = System.Windows.Forms.DockStyle.Fill;
      this.ChainageCntLbl.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.ChainageCntLbl.Location = new System.Drawing.Point(388, 5);
      this.ChainageCntLbl.Margin = new System.Windows.Forms.Padding(0, 0, 3, 0);
      this.ChainageCntLbl.Name = "ChainageCntLbl";
      this.ChainageCntLbl.Padding = new System.Windows.Forms.Padding(0, 5, 0, 5);
      this.ChainageCntLbl.Size = new System.Drawing.Size(15, 23);
      this.ChainageCntLbl.TabIndex = 1;
      this.ChainageCntLbl.Text = "#";
      this.ChainageCntLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // label37
      // 
      this.label37.AutoSize = true;
      this.label37.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label37.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.label37.Location = new System.Drawing.Point(26, 8);
      this.label37.Margin = new System.Windows.Forms.Padding(3);
      this.label37.Name = "label37";
      this.label37.Size = new System.Drawing.Size(359, 17);
      this.label37.TabIndex = 1;
      this.label37.Text = "Chainage";
      this.label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // pictureBoxToggle2
      // 
      this.pictureBoxToggle2.BoundControl = this.ChainageExpanderPnl;
      this.pictureBoxToggle2.Checked = true;
      this.pictureBoxToggle2.Cursor = System.Windows.Forms.Cursors.Hand;
      this.pictureBoxToggle2.Dock = System.Windows.Forms.DockStyle.Fill;
      this.pictureBoxToggle2.ImageChecked = global::Pango.Properties.Resources.Up;
      this.pictureBoxToggle2.ImageUnchecked = global::Pango.Properties.Resources.Down;
      this.pictureBoxToggle2.Location = new System.Drawing.Point(8, 10);
      this.pictureBoxToggle2.Margin = new System.Windows.Forms.Padding(3, 5, 3, 6);
      this.pictureBoxToggle2.Name = "pictureBoxToggle2";
      this.pictureBoxToggle2.Size = new System.Drawing.Size(12, 12);
      this.pictureBoxToggle2.TabIndex = 3;
      this.pictureBoxToggle2.Text = "pictureBoxToggle1";
      // 
      // ChainageExpanderPnl
      // 
      this.ChainageExpanderPnl.AutoSize = true;
      this.ChainageExpanderPnl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.ChainageExpanderPnl.ColumnCount = 1;
      this.ChainageExpanderPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
      this.ChainageExpanderPnl.Controls.Add(this.ChainageSelBtn, 0, 1);
      this.ChainageExpanderPnl.Controls.Add(this.AlignmentsPnl, 0, 0);
      this.ChainageExpanderPnl.Dock = System.Windows.Forms.DockStyle.Top;
      this.ChainageExpanderPnl.Location = new System.Drawing.Point(3, 33);
      this.ChainageExpanderPnl.Name = "ChainageExpanderPnl";
      this.ChainageExpanderPnl.RowCount = 2;
      this.ChainageExpanderPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.ChainageExpanderPnl.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
      this.ChainageExpanderPnl.Size = new System.Drawing.Size(405, 39);
      this.ChainageExpanderPnl.TabIndex = 5;
      // 
      // ChainageSelBtn
      // 
      this.ChainageSelBtn.Location = new System.Drawing.Point(10, 13);
      this.ChainageSelBtn.Margin = new System.Windows.Forms.Padding(10, 3, 3, 3);
      this.ChainageSelBtn.Name = "ChainageSelBtn";
      this.ChainageSelBtn.Size = new System.Drawing.Size(140, 23);
      this.ChainageSelBtn.TabIndex = 0;
      this.ChainageSelBtn.Text = "Add from Selection";
      this.ChainageSelBtn.UseVisualStyleBackColor = true;
      this.ChainageSelBtn.Click += new System.EventHandler(this.ChainageSelBtn_Click);
      // 
      // AlignmentsPnl
      // 
      this.AlignmentsPnl.AutoSize = true;
      this.AlignmentsPnl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.ChainageExpanderPnl.SetColumnSpan(this.AlignmentsPnl, 3);
      this.AlignmentsPnl.Dock = System.Windows.Forms.DockStyle.Top;
      this.AlignmentsPnl.Location = new System.Drawing.Point(0, 0);
      this.AlignmentsPnl.Margin = new System.Windows.Forms.Padding(0);
      this.AlignmentsPnl.Name = "AlignmentsPnl";
      this.AlignmentsPnl.Padding = new System.Windows.Forms.Padding(10, 0, 0, 10);
      this.AlignmentsPnl.Size = new System.Drawing.Size(405, 10);
      this.AlignmentsPnl.TabIndex = 4;
      // 
      // OutlineTylt
      // 
      this.OutlineTylt.AutoSize = true;
      this.OutlineTylt.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.OutlineTylt.ColumnCount = 1;
      this.OutlineTylt.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.OutlineTylt.Controls.Add(this.OutlineInfoPnl, 0, 0);
      this.OutlineTylt.Controls.Add(this.tableLayoutPanel5, 0, 1);
      this.OutlineTylt.Dock = System.Windows.Forms.DockStyle.Top;
      this.OutlineTylt.Location = new System.Drawing.Point(0, 673);
      this.OutlineTylt.Name = "OutlineTylt";
      this.OutlineTylt.RowCount = 2;
      this.OutlineTylt.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.OutlineTylt.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.OutlineTylt.Size = new System.Drawing.Size(411, 336);
      this.OutlineTylt.TabIndex = 9;
      // 
      // OutlineInfoPnl
      // 
      this.OutlineInfoPnl.AutoSize = true;
      this.OutlineInfoPnl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.OutlineInfoPnl.BackColor = System.Drawing.SystemColors.Control;
      this.OutlineInfoPnl.ColumnCount = 3;
      this.OutlineInfoPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.OutlineInfoPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.OutlineInfoPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.OutlineInfoPnl.Controls.Add(this.panel6, 0, 1);
      this.OutlineInfoPnl.Controls.Add(this.label40, 1, 0);
      this.OutlineInfoPnl.Controls.Add(this.pictureBoxToggle3, 0, 0);
      this.OutlineInfoPnl.Controls.Add(this.pictureBox3, 2, 0);
      this.OutlineInfoPnl.Dock = System.Windows.Forms.DockStyle.Top;
      this.OutlineInfoPnl.Location = new System.Drawing.Point(0, 0);
      this.OutlineInfoPnl.Margin = new System.Windows.Forms.Padding(0);
      this.OutlineInfoPnl.Name = "OutlineInfoPnl";
      this.OutlineInfoPnl.Padding = new System.Windows.Forms.Padding(5, 5, 5, 0);
      this.OutlineInfoPnl.RowCount = 2;
      this.OutlineInfoPnl.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.OutlineInfoPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.OutlineInfoPnl.Size = new System.Drawing.Size(411, 30);
      this.OutlineInfoPnl.TabIndex = 4;
      // 
      // panel6
      // 
      this.panel6.AutoSize = true;
      this.panel6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.panel6.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(180)))), ((int)(((byte)(150)))), ((int)(((byte)(130)))));
      this.OutlineInfoPnl.SetColumnSpan(this.panel6, 3);
      this.panel6.Dock = System.Windows.Forms.DockStyle.Fill;
      this.panel6.Location = new System.Drawing.Point(5, 28);
      this.panel6.Margin = new System.Windows.Forms.Padding(0);
      this.panel6.Name = "panel6";
      this.panel6.Padding = new System.Windows.Forms.Padding(0, 2, 0, 0);
      this.panel6.Size = new System.Drawing.Size(401, 2);
      this.panel6.TabIndex = 5;
      // 
      // label40
      // 
      this.label40.AutoSize = true;
      this.label40.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label40.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.label40.Location = new System.Drawing.Point(26, 8);
      this.label40.Margin = new System.Windows.Forms.Padding(3);
      this.label40.Name = "label40";
      this.label40.Size = new System.Drawing.Size(359, 17);
      this.label40.TabIndex = 1;
      this.label40.Text = "Outline";
      this.label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // pictureBoxToggle3
      // 
      this.pictureBoxToggle3.BoundControl = this.tableLayoutPanel5;
      this.pictureBoxToggle3.Checked = true;
      this.pictureBoxToggle3.Cursor = System.Windows.Forms.Cursors.Hand;
      this.pictureBoxToggle3.Dock = System.Windows.Forms.DockStyle.Fill;
      this.pictureBoxToggle3.ImageChecked = global::Pango.Properties.Resources.Up;
      this.pictureBoxToggle3.ImageUnchecked = global::Pango.Properties.Resources.Down;
      this.pictureBoxToggle3.Location = new System.Drawing.Point(8, 10);
      this.pictureBoxToggle3.Margin = new System.Windows.Forms.Padding(3, 5, 3, 6);
      this.pictureBoxToggle3.Name = "pictureBoxToggle3";
      this.pictureBoxToggle3.Size = new System.Drawing.Size(12, 12);
      this.pictureBoxToggle3.TabIndex = 3;
      this.pictureBoxToggle3.Text = "pictureBoxToggle3";
      // 
      // tableLayoutPanel5
      // 
      this.tableLayoutPanel5.AutoSize = true;
      this.tableLayoutPanel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.tableLayoutPanel5.ColumnCount = 4;
      this.tableLayoutPanel5.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80F));
      this.tableLayoutPanel5.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.tableLayoutPanel5.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.tableLayoutPanel5.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 16F));
      this.tableLayoutPanel5.Controls.Add(this.PolygonInfoPnl, 0, 3);
      this.tableLayoutPanel5.Controls.Add(this.label30, 2, 0);
      this.tableLayoutPanel5.Controls.Add(this.OutlinePnl, 0, 1);
      this.tableLayoutPanel5.Controls.Add(this.ContourEdgesTB, 1, 0);
      this.tableLayoutPanel5.Controls.Add(this.PolyOptiMethodCB, 1, 2);
      this.tableLayoutPanel5.Controls.Add(this.PolygonCBx, 0, 2);
      this.tableLayoutPanel5.Controls.Add(this.PerimeterCBx, 0, 0);
      this.tableLayoutPanel5.Controls.Add(this.OutlineOptiRenderTgl, 3, 2);
      this.tableLayoutPanel5.Controls.Add(this.OutlineEdgesRenderTgl, 3, 0);
      this.tableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Top;
      this.tableLayoutPanel5.Location = new System.Drawing.Point(10, 30);
      this.tableLayoutPanel5.Margin = new System.Windows.Forms.Padding(10, 0, 10, 10);
      this.tableLayoutPanel5.Name = "tableLayoutPanel5";
      this.tableLayoutPanel5.RowCount = 4;
      this.tableLayoutPanel5.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.tableLayoutPanel5.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.tableLayoutPanel5.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.tableLayoutPanel5.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.tableLayoutPanel5.Size = new System.Drawing.Size(391, 296);
      this.tableLayoutPanel5.TabIndex = 5;
      // 
      // PolygonInfoPnl
      // 
      this.PolygonInfoPnl.ColumnCount = 4;
      this.tableLayoutPanel5.SetColumnSpan(this.PolygonInfoPnl, 4);
      this.PolygonInfoPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80F));
      this.PolygonInfoPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.PolygonInfoPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.PolygonInfoPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 16F));
      this.PolygonInfoPnl.Controls.Add(this.PolyTB, 1, 1);
      this.PolygonInfoPnl.Controls.Add(this.label10, 2, 1);
      this.PolygonInfoPnl.Controls.Add(this.OutlineOptimizeParamPnl, 0, 0);
      this.PolygonInfoPnl.Controls.Add(this.OutlineOptimisePnl, 0, 2);
      this.PolygonInfoPnl.Controls.Add(this.label8, 0, 1);
      this.PolygonInfoPnl.Dock = System.Windows.Forms.DockStyle.Top;
      this.PolygonInfoPnl.Location = new System.Drawing.Point(20, 113);
      this.PolygonInfoPnl.Margin = new System.Windows.Forms.Padding(20, 0, 0, 0);
      this.PolygonInfoPnl.Name = "PolygonInfoPnl";
      this.PolygonInfoPnl.RowCount = 3;
      this.PolygonInfoPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.PolygonInfoPnl.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.PolygonInfoPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.PolygonInfoPnl.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F));
      this.PolygonInfoPnl.Size = new System.Drawing.Size(371, 183);
      this.PolygonInfoPnl.TabIndex = 22;
      // 
      // PolyTB
      // 
      this.PolyTB.AcceptsReturn = true;
      this.PolyTB.Cursor = System.Windows.Forms.Cursors.Hand;
      this.PolyTB.Dock = System.Windows.Forms.DockStyle.Fill;
      this.PolyTB.Font = new System.Drawing.Font("Microsoft Sans Serif", 6F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.PolyTB.Location = new System.Drawing.Point(80, 20);
      this.PolyTB.Margin = new System.Windows.Forms.Padding(0);
      this.PolyTB.Multiline = true;
      this.PolyTB.Name = "PolyTB";
      this.PolyTB.ReadOnly = true;
      this.PolyTB.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
      this.PolyTB.Size = new System.Drawing.Size(256, 103);
      this.PolyTB.TabIndex = 5;
      this.toolTip1.SetToolTip(this.PolyTB, "Click to Copy to Clipboard");
      this.PolyTB.Click += new System.EventHandler(this.CopyOnClick);
      // 
      // label10
      // 
      this.label10.AutoSize = true;
      this.label10.Dock = System.Windows.Forms.DockStyle.Top;
      this.label10.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.label10.Location = new System.Drawing.Point(336, 25);
      this.label10.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.label10.Name = "label10";
      this.label10.Size = new System.Drawing.Size(19, 13);
      this.label10.TabIndex = 20;
      this.label10.Text = "m ";
      this.label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // OutlineOptimizeParamPnl
      // 
      this.OutlineOptimizeParamPnl.AutoSize = true;
      this.OutlineOptimizeParamPnl.ColumnCount = 4;
      this.PolygonInfoPnl.SetColumnSpan(this.OutlineOptimizeParamPnl, 4);
      this.OutlineOptimizeParamPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80F));
      this.OutlineOptimizeParamPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.OutlineOptimizeParamPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.OutlineOptimizeParamPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 16F));
      this.OutlineOptimizeParamPnl.Controls.Add(this.label11, 0, 0);
      this.OutlineOptimizeParamPnl.Controls.Add(this.PolyMaxSagNud, 1, 0);
      this.OutlineOptimizeParamPnl.Controls.Add(this.SagUnitLbl, 2, 0);
      this.OutlineOptimizeParamPnl.Dock = System.Windows.Forms.DockStyle.Top;
      this.OutlineOptimizeParamPnl.Location = new System.Drawing.Point(0, 0);
      this.OutlineOptimizeParamPnl.Margin = new System.Windows.Forms.Padding(0);
      this.OutlineOptimizeParamPnl.Name = "OutlineOptimizeParamPnl";
      this.OutlineOptimizeParamPnl.RowCount = 1;
      this.OutlineOptimizeParamPnl.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.OutlineOptimizeParamPnl.Size = new System.Drawing.Size(371, 20);
      this.OutlineOptimizeParamPnl.TabIndex = 21;
      // 
      // label11
      // 
      this.label11.AutoSize = true;
      this.label11.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label11.Location = new System.Drawing.Point(0, 0);
      this.label11.Margin = new System.Windows.Forms.Padding(0);
      this.label11.Name = "label11";
      this.label11.Size = new System.Drawing.Size(80, 20);
      this.label11.TabIndex = 4;
      this.label11.Text = "Threshold";
      this.label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // PolyMaxSagNud
      // 
      this.PolyMaxSagNud.DecimalPlaces = 4;
      this.PolyMaxSagNud.Dock = System.Windows.Forms.DockStyle.Fill;
      this.PolyMaxSagNud.Font = new System.Drawing.Font("Consolas", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.PolyMaxSagNud.Location = new System.Drawing.Point(80, 0);
      this.PolyMaxSagNud.Margin = new System.Windows.Forms.Padding(0);
      this.PolyMaxSagNud.Maximum = new decimal(new int[] {
            1000,
            0,
            0,
            0});
      this.PolyMaxSagNud.Name = "PolyMaxSagNud";
      this.PolyMaxSagNud.Size = new System.Drawing.Size(256, 20);
      this.PolyMaxSagNud.TabIndex = 1;
      this.PolyMaxSagNud.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      this.PolyMaxSagNud.ValueChanged += new System.EventHandler(this.PolyMaxSagNud_ValueChanged);
      // 
      // SagUnitLbl
      // 
      this.SagUnitLbl.AutoSize = true;
      this.SagUnitLbl.Dock = System.Windows.Forms.DockStyle.Fill;
      this.SagUnitLbl.Font = new System.Drawing.Font("Consolas", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.SagUnitLbl.Location = new System.Drawing.Point(336, 5);
      this.SagUnitLbl.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.SagUnitLbl.Name = "SagUnitLbl";
      this.SagUnitLbl.Size = new System.Drawing.Size(19, 15);
      this.SagUnitLbl.TabIndex = 2;
      this.SagUnitLbl.Text = "% ";
      this.SagUnitLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // OutlineOptimisePnl
      // 
      this.OutlineOptimisePnl.AutoSize = true;
      this.OutlineOptimisePnl.ColumnCount = 4;
      this.PolygonInfoPnl.SetColumnSpan(this.OutlineOptimisePnl, 4);
      this.OutlineOptimisePnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80F));
      this.OutlineOptimisePnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.OutlineOptimisePnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.OutlineOptimisePnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 16F));
      this.OutlineOptimisePnl.Controls.Add(this.PolyKeptMinTB, 1, 2);
      this.OutlineOptimisePnl.Controls.Add(this.label35, 2, 2);
      this.OutlineOptimisePnl.Controls.Add(this.label34, 2, 1);
      this.OutlineOptimisePnl.Controls.Add(this.PolySkipMaxTB, 1, 1);
      this.OutlineOptimisePnl.Controls.Add(this.PolySkipCntTB, 1, 0);
      this.OutlineOptimisePnl.Controls.Add(this.label25, 0, 0);
      this.OutlineOptimisePnl.Controls.Add(this.label26, 0, 1);
      this.OutlineOptimisePnl.Controls.Add(this.label27, 0, 2);
      this.OutlineOptimisePnl.Controls.Add(this.OutlineSkippedRenderTgl, 3, 0);
      this.OutlineOptimisePnl.Dock = System.Windows.Forms.DockStyle.Top;
      this.OutlineOptimisePnl.Location = new System.Drawing.Point(0, 123);
      this.OutlineOptimisePnl.Margin = new System.Windows.Forms.Padding(0);
      this.OutlineOptimisePnl.Name = "OutlineOptimisePnl";
      this.OutlineOptimisePnl.RowCount = 3;
      this.OutlineOptimisePnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.OutlineOptimisePnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.OutlineOptimisePnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.OutlineOptimisePnl.Size = new System.Drawing.Size(371, 60);
      this.OutlineOptimisePnl.TabIndex = 8;
      // 
      // PolyKeptMinTB
      // 
      this.PolyKeptMinTB.Cursor = System.Windows.Forms.Cursors.Hand;
      this.PolyKeptMinTB.Dock = System.Windows.Forms.DockStyle.Fill;
      this.PolyKeptMinTB.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.PolyKeptMinTB.Location = new System.Drawing.Point(80, 40);
      this.PolyKeptMinTB.Margin = new System.Windows.Forms.Padding(0);
      this.PolyKeptMinTB.Name = "PolyKeptMinTB";
      this.PolyKeptMinTB.ReadOnly = true;
      this.PolyKeptMinTB.Size = new System.Drawing.Size(256, 20);
      this.PolyKeptMinTB.TabIndex = 14;
      this.PolyKeptMinTB.Tag = "Skipped Points: {0}";
      this.PolyKeptMinTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      // 
      // label35
      // 
      this.label35.AutoSize = true;
      this.label35.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label35.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.label35.Location = new System.Drawing.Point(336, 45);
      this.label35.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.label35.Name = "label35";
      this.label35.Size = new System.Drawing.Size(19, 15);
      this.label35.TabIndex = 12;
      this.label35.Text = "m ";
      this.label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // label34
      // 
      this.label34.AutoSize = true;
      this.label34.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label34.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.label34.Location = new System.Drawing.Point(336, 25);
      this.label34.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.label34.Name = "label34";
      this.label34.Size = new System.Drawing.Size(19, 15);
      this.label34.TabIndex = 12;
      this.label34.Text = "m ";
      this.label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // PolySkipMaxTB
      // 
      this.PolySkipMaxTB.Cursor = System.Windows.Forms.Cursors.Hand;
      this.PolySkipMaxTB.Dock = System.Windows.Forms.DockStyle.Fill;
      this.PolySkipMaxTB.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.PolySkipMaxTB.Location = new System.Drawing.Point(80, 20);
      this.PolySkipMaxTB.Margin = new System.Windows.Forms.Padding(0);
      this.PolySkipMaxTB.Name = "PolySkipMaxTB";
      this.PolySkipMaxTB.ReadOnly = true;
      this.PolySkipMaxTB.Size = new System.Drawing.Size(256, 20);
      this.PolySkipMaxTB.TabIndex = 14;
      this.PolySkipMaxTB.Tag = "Max skip Lenght: {0} m";
      this.PolySkipMaxTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      // 
      // PolySkipCntTB
      // 
      this.PolySkipCntTB.Cursor = System.Windows.Forms.Cursors.Hand;
      this.PolySkipCntTB.Dock = System.Windows.Forms.DockStyle.Fill;
      this.PolySkipCntTB.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.PolySkipCntTB.Location = new System.Drawing.Point(80, 0);
      this.PolySkipCntTB.Margin = new System.Windows.Forms.Padding(0);
      this.PolySkipCntTB.Name = "PolySkipCntTB";
      this.PolySkipCntTB.ReadOnly = true;
      this.PolySkipCntTB.Size = new System.Drawing.Size(256, 20);
      this.PolySkipCntTB.TabIndex = 14;
      this.PolySkipCntTB.Tag = "Skipped Points: {0}";
      this.PolySkipCntTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      // 
      // label25
      // 
      this.label25.AutoSize = true;
      this.label25.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label25.Location = new System.Drawing.Point(0, 0);
      this.label25.Margin = new System.Windows.Forms.Padding(0);
      this.label25.Name = "label25";
      this.label25.Size = new System.Drawing.Size(80, 20);
      this.label25.TabIndex = 4;
      this.label25.Text = "Skipped Points";
      this.label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // label26
      // 
      this.label26.AutoSize = true;
      this.label26.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label26.Location = new System.Drawing.Point(0, 20);
      this.label26.Margin = new System.Windows.Forms.Padding(0);
      this.label26.Name = "label26";
      this.label26.Size = new System.Drawing.Size(80, 20);
      this.label26.TabIndex = 4;
      this.label26.Text = "Max Skipped";
      this.label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // label27
      // 
      this.label27.AutoSize = true;
      this.label27.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label27.Location = new System.Drawing.Point(0, 40);
      this.label27.Margin = new System.Windows.Forms.Padding(0);
      this.label27.Name = "label27";
      this.label27.Size = new System.Drawing.Size(80, 20);
      this.label27.TabIndex = 4;
      this.label27.Text = "Min Kept";
      this.label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // OutlineSkippedRenderTgl
      // 
      this.OutlineSkippedRenderTgl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
      this.OutlineSkippedRenderTgl.BoundControl = null;
      this.OutlineSkippedRenderTgl.Checked = global::Pango.Properties.Settings.Default.MESH_EDGECONTOUR_SKIPPED_RENDER;
      this.OutlineSkippedRenderTgl.Cursor = System.Windows.Forms.Cursors.Hand;
      this.OutlineSkippedRenderTgl.DataBindings.Add(new System.Windows.Forms.Binding("Checked", global::Pango.Properties.Settings.Default, "MESH_EDGECONTOUR_SKIPPED_RENDER", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
      this.OutlineSkippedRenderTgl.Dock = System.Windows.Forms.DockStyle.Top;
      this.OutlineSkippedRenderTgl.ImageChecked = ((System.Drawing.Image)(resources.GetObject("OutlineSkippedRenderTgl.ImageChecked")));
      this.OutlineSkippedRenderTgl.ImageUnchecked = ((System.Drawing.Image)(resources.GetObject("OutlineSkippedRenderTgl.ImageUnchecked")));
      this.OutlineSkippedRenderTgl.Location = new System.Drawing.Point(355, 3);
      this.OutlineSkippedRenderTgl.Margin = new System.Windows.Forms.Padding(0, 3, 0, 0);
      this.OutlineSkippedRenderTgl.Name = "OutlineSkippedRenderTgl";
      this.OutlineSkippedRenderTgl.Size = new System.Drawing.Size(16, 16);
      this.OutlineSkippedRenderTgl.TabIndex = 16;
      // 
      // label8
      // 
      this.label8.AutoSize = true;
      this.label8.Location = new System.Drawing.Point(0, 20);
      this.label8.Margin = new System.Windows.Forms.Padding(0);
      this.label8.Name = "label8";
      this.label8.Size = new System.Drawing.Size(68, 13);
      this.label8.TabIndex = 22;
      this.label8.Text = "WKT Outline";
      // 
      // label30
      // 
      this.label30.AutoSize = true;
      this.label30.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label30.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.label30.Location = new System.Drawing.Point(356, 5);
      this.label30.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.label30.Name = "label30";
      this.label30.Size = new System.Drawing.Size(19, 20);
      this.label30.TabIndex = 12;
      this.label30.Text = "m ";
      this.label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // OutlinePnl
      // 
      this.OutlinePnl.AutoSize = true;
      this.OutlinePnl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.OutlinePnl.ColumnCount = 4;
      this.tableLayoutPanel5.SetColumnSpan(this.OutlinePnl, 4);
      this.OutlinePnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80F));
      this.OutlinePnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.OutlinePnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.OutlinePnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 16F));
      this.OutlinePnl.Controls.Add(this.PolyLenMaxTB, 1, 2);
      this.OutlinePnl.Controls.Add(this.label33, 2, 2);
      this.OutlinePnl.Controls.Add(this.label32, 2, 1);
      this.OutlinePnl.Controls.Add(this.label29, 2, 0);
      this.OutlinePnl.Controls.Add(this.PolyLenAvgTB, 1, 1);
      this.OutlinePnl.Controls.Add(this.PolyLenMinTB, 1, 0);
      this.OutlinePnl.Controls.Add(this.label24, 0, 2);
      this.OutlinePnl.Controls.Add(this.label17, 0, 1);
      this.OutlinePnl.Controls.Add(this.label16, 0, 0);
      this.OutlinePnl.Dock = System.Windows.Forms.DockStyle.Top;
      this.OutlinePnl.Location = new System.Drawing.Point(20, 25);
      this.OutlinePnl.Margin = new System.Windows.Forms.Padding(20, 0, 0, 0);
      this.OutlinePnl.Name = "OutlinePnl";
      this.OutlinePnl.RowCount = 4;
      this.OutlinePnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.OutlinePnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.OutlinePnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.OutlinePnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.OutlinePnl.Size = new System.Drawing.Size(371, 60);
      this.OutlinePnl.TabIndex = 19;
      // 
      // PolyLenMaxTB
      // 
      this.PolyLenMaxTB.Cursor = System.Windows.Forms.Cursors.Hand;
      this.PolyLenMaxTB.Dock = System.Windows.Forms.DockStyle.Fill;
      this.PolyLenMaxTB.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.PolyLenMaxTB.Location = new System.Drawing.Point(80, 40);
      this.PolyLenMaxTB.Margin = new System.Windows.Forms.Padding(0);
      this.PolyLenMaxTB.Name = "PolyLenMaxTB";
      this.PolyLenMaxTB.ReadOnly = true;
      this.PolyLenMaxTB.Size = new System.Drawing.Size(256, 20);
      this.PolyLenMaxTB.TabIndex = 14;
      this.PolyLenMaxTB.Tag = "Longest Edge Length: {0} m";
      this.PolyLenMaxTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      // 
      // label33
      // 
      this.label33.AutoSize = true;
      this.label33.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label33.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.label33.Location = new System.Drawing.Point(336, 45);
      this.label33.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.label33.Name = "label33";
      this.label33.Size = new System.Drawing.Size(19, 15);
      this.label33.TabIndex = 12;
      this.label33.Text = "m ";
      this.label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // label32
      // 
      this.label32.AutoSize = true;
      this.label32.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label32.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.label32.Location = new System.Drawing.Point(336, 25);
      this.label32.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.label32.Name = "label32";
      this.label32.Size = new System.Drawing.Size(19, 15);
      this.label32.TabIndex = 12;
      this.label32.Text = "m ";
      this.label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // label29
      // 
      this.label29.AutoSize = true;
      this.label29.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label29.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.label29.Location = new System.Drawing.Point(336, 5);
      this.label29.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.label29.Name = "label29";
      this.label29.Size = new System.Drawing.Size(19, 15);
      this.label29.TabIndex = 12;
      this.label29.Text = "m ";
      this.label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // PolyLenAvgTB
      // 
      this.PolyLenAvgTB.Cursor = System.Windows.Forms.Cursors.Hand;
      this.PolyLenAvgTB.Dock = System.Windows.Forms.DockStyle.Fill;
      this.PolyLenAvgTB.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.PolyLenAvgTB.Location = new System.Drawing.Point(80, 20);
      this.PolyLenAvgTB.Margin = new System.Windows.Forms.Padding(0);
      this.PolyLenAvgTB.Name = "PolyLenAvgTB";
      this.PolyLenAvgTB.ReadOnly = true;
      this.PolyLenAvgTB.Size = new System.Drawing.Size(256, 20);
      this.PolyLenAvgTB.TabIndex = 14;
      this.PolyLenAvgTB.Tag = "Longest Edge Length: {0} m";
      this.PolyLenAvgTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      // 
      // PolyLenMinTB
      // 
      this.PolyLenMinTB.Cursor = System.Windows.Forms.Cursors.Hand;
      this.PolyLenMinTB.Dock = System.Windows.Forms.DockStyle.Fill;
      this.PolyLenMinTB.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.PolyLenMinTB.Location = new System.Drawing.Point(80, 0);
      this.PolyLenMinTB.Margin = new System.Windows.Forms.Padding(0);
      this.PolyLenMinTB.Name = "PolyLenMinTB";
      this.PolyLenMinTB.ReadOnly = true;
      this.PolyLenMinTB.Size = new System.Drawing.Size(256, 20);
      this.PolyLenMinTB.TabIndex = 14;
      this.PolyLenMinTB.Tag = "Longest Edge Length: {0} m";
      this.PolyLenMinTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      // 
      // label24
      // 
      this.label24.AutoSize = true;
      this.label24.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label24.Location = new System.Drawing.Point(0, 40);
      this.label24.Margin = new System.Windows.Forms.Padding(0, 0, 10, 0);
      this.label24.Name = "label24";
      this.label24.Size = new System.Drawing.Size(70, 20);
      this.label24.TabIndex = 7;
      this.label24.Text = "Longest";
      this.label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // label17
      // 
      this.label17.AutoSize = true;
      this.label17.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label17.Location = new System.Drawing.Point(0, 20);
      this.label17.Margin = new System.Windows.Forms.Padding(0, 0, 10, 0);
      this.label17.Name = "label17";
      this.label17.Size = new System.Drawing.Size(70, 20);
      this.label17.TabIndex = 7;
      this.label17.Text = "Average";
      this.label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // label16
      // 
      this.label16.AutoSize = true;
      this.label16.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label16.Location = new System.Drawing.Point(0, 0);
      this.label16.Margin = new System.Windows.Forms.Padding(0, 0, 10, 0);
      this.label16.Name = "label16";
      this.label16.Size = new System.Drawing.Size(70, 20);
      this.label16.TabIndex = 6;
      this.label16.Text = "Shortest";
      this.label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // ContourEdgesTB
      // 
      this.ContourEdgesTB.Cursor = System.Windows.Forms.Cursors.Hand;
      this.ContourEdgesTB.Dock = System.Windows.Forms.DockStyle.Fill;
      this.ContourEdgesTB.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.ContourEdgesTB.Location = new System.Drawing.Point(80, 5);
      this.ContourEdgesTB.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.ContourEdgesTB.Name = "ContourEdgesTB";
      this.ContourEdgesTB.ReadOnly = true;
      this.ContourEdgesTB.Size = new System.Drawing.Size(276, 20);
      this.ContourEdgesTB.TabIndex = 11;
      this.ContourEdgesTB.Tag = "Perimeter: {0} m";
      this.ContourEdgesTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      this.toolTip1.SetToolTip(this.ContourEdgesTB, "Click to Copy to Clipboard\r\n\r\nCtrl + Click to Append with ;\r\nShit + Click to App" +
        "end on New Line\r\nAlt   + Click to Include Label and Unit");
      this.ContourEdgesTB.Click += new System.EventHandler(this.CopyOnClick);
      // 
      // PolyOptiMethodCB
      // 
      this.PolyOptiMethodCB.Dock = System.Windows.Forms.DockStyle.Fill;
      this.PolyOptiMethodCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
      this.PolyOptiMethodCB.FormattingEnabled = true;
      this.PolyOptiMethodCB.Location = new System.Drawing.Point(80, 90);
      this.PolyOptiMethodCB.Margin = new System.Windows.Forms.Padding(0, 5, 0, 2);
      this.PolyOptiMethodCB.Name = "PolyOptiMethodCB";
      this.PolyOptiMethodCB.Size = new System.Drawing.Size(276, 21);
      this.PolyOptiMethodCB.TabIndex = 0;
      this.PolyOptiMethodCB.SelectedIndexChanged += new System.EventHandler(this.PolyOptiMethodCB_SelectedIndexChanged);
      // 
      // PolygonCBx
      // 
      this.PolygonCBx.AutoSize = true;
      this.PolygonCBx.Checked = global::Pango.Properties.Settings.Default.MESH_EDGECONTOUR_OPTI_COMPUTE;
      this.PolygonCBx.DataBindings.Add(new System.Windows.Forms.Binding("Checked", global::Pango.Properties.Settings.Default, "MESH_EDGECONTOUR_OPTI_COMPUTE", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
      this.PolygonCBx.Dock = System.Windows.Forms.DockStyle.Fill;
      this.PolygonCBx.Location = new System.Drawing.Point(0, 90);
      this.PolygonCBx.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.PolygonCBx.Name = "PolygonCBx";
      this.PolygonCBx.Size = new System.Drawing.Size(80, 23);
      this.PolygonCBx.TabIndex = 17;
      this.PolygonCBx.Text = "Polygon";
      this.toolTip1.SetToolTip(this.PolygonCBx, "Calculate planar outline \'shadow\' of the mesh.");
      // 
      // PerimeterCBx
      // 
      this.PerimeterCBx.AutoSize = true;
      this.PerimeterCBx.Checked = global::Pango.Properties.Settings.Default.MESH_EDGECONTOUR_COMPUTE;
      this.PerimeterCBx.DataBindings.Add(new System.Windows.Forms.Binding("Checked", global::Pango.Properties.Settings.Default, "MESH_EDGECONTOUR_COMPUTE", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
      this.PerimeterCBx.Dock = System.Windows.Forms.DockStyle.Fill;
      this.PerimeterCBx.Location = new System.Drawing.Point(0, 5);
      this.PerimeterCBx.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.PerimeterCBx.Name = "PerimeterCBx";
      this.PerimeterCBx.Size = new System.Drawing.Size(80, 20);
      this.PerimeterCBx.TabIndex = 15;
      this.PerimeterCBx.Text = "Perimeter";
      this.toolTip1.SetToolTip(this.PerimeterCBx, "Calculate planar outline \'shadow\' of the mesh.");
      // 
      // OutlineOptiRenderTgl
      // 
      this.OutlineOptiRenderTgl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
      this.OutlineOptiRenderTgl.BoundControl = null;
      this.OutlineOptiRenderTgl.Checked = global::Pango.Properties.Settings.Default.MESH_EDGECONTOUR_OPTI_RENDER;
      this.OutlineOptiRenderTgl.Cursor = System.Windows.Forms.Cursors.Hand;
      this.OutlineOptiRenderTgl.DataBindings.Add(new System.Windows.Forms.Binding("Checked", global::Pango.Properties.Settings.Default, "MESH_EDGECONTOUR_OPTI_RENDER", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
      this.OutlineOptiRenderTgl.Dock = System.Windows.Forms.DockStyle.Top;
      this.OutlineOptiRenderTgl.ImageChecked = ((System.Drawing.Image)(resources.GetObject("OutlineOptiRenderTgl.ImageChecked")));
      this.OutlineOptiRenderTgl.ImageUnchecked = ((System.Drawing.Image)(resources.GetObject("OutlineOptiRenderTgl.ImageUnchecked")));
      this.OutlineOptiRenderTgl.Location = new System.Drawing.Point(375, 93);
      this.OutlineOptiRenderTgl.Margin = new System.Windows.Forms.Padding(0, 8, 0, 0);
      this.OutlineOptiRenderTgl.Name = "OutlineOptiRenderTgl";
      this.OutlineOptiRenderTgl.Size = new System.Drawing.Size(16, 16);
      this.OutlineOptiRenderTgl.TabIndex = 16;
      // 
      // OutlineEdgesRenderTgl
      // 
      this.OutlineEdgesRenderTgl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
      this.OutlineEdgesRenderTgl.BoundControl = null;
      this.OutlineEdgesRenderTgl.Checked = global::Pango.Properties.Settings.Default.MESH_EDGECONTOUR_RENDER;
      this.OutlineEdgesRenderTgl.Cursor = System.Windows.Forms.Cursors.Hand;
      this.OutlineEdgesRenderTgl.DataBindings.Add(new System.Windows.Forms.Binding("Checked", global::Pango.Properties.Settings.Default, "MESH_EDGECONTOUR_RENDER", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
      this.OutlineEdgesRenderTgl.Dock = System.Windows.Forms.DockStyle.Top;
      this.OutlineEdgesRenderTgl.ImageChecked = ((System.Drawing.Image)(resources.GetObject("OutlineEdgesRenderTgl.ImageChecked")));
      this.OutlineEdgesRenderTgl.ImageUnchecked = ((System.Drawing.Image)(resources.GetObject("OutlineEdgesRenderTgl.ImageUnchecked")));
      this.OutlineEdgesRenderTgl.Location = new System.Drawing.Point(375, 8);
      this.OutlineEdgesRenderTgl.Margin = new System.Windows.Forms.Padding(0, 8, 0, 0);
      this.OutlineEdgesRenderTgl.Name = "OutlineEdgesRenderTgl";
      this.OutlineEdgesRenderTgl.Size = new System.Drawing.Size(16, 16);
      this.OutlineEdgesRenderTgl.TabIndex = 16;
      this.toolTip1.SetToolTip(this.OutlineEdgesRenderTgl, "Show outline and perimeter.");
      // 
      // pictureBox3
      // 
      this.pictureBox3.Image = global::Pango.Properties.Resources.Polygon;
      this.pictureBox3.Location = new System.Drawing.Point(388, 7);
      this.pictureBox3.Margin = new System.Windows.Forms.Padding(0, 2, 2, 0);
      this.pictureBox3.Name = "pictureBox3";
      this.pictureBox3.Size = new System.Drawing.Size(16, 16);
      this.pictureBox3.TabIndex = 6;
      this.pictureBox3.TabStop = false;
      // 
      // QTOTylt
      // 
      this.QTOTylt.AutoSize = true;
      this.QTOTylt.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.QTOTylt.ColumnCount = 1;
      this.QTOTylt.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.QTOTylt.Controls.Add(this.tableLayoutPanel3, 0, 0);
      this.QTOTylt.Controls.Add(this.QuantificationinfoPnl, 0, 1);
      this.QTOTylt.Dock = System.Windows.Forms.DockStyle.Top;
      this.QTOTylt.Location = new System.Drawing.Point(0, 288);
      this.QTOTylt.Name = "QTOTylt";
      this.QTOTylt.RowCount = 2;
      this.QTOTylt.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.QTOTylt.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.QTOTylt.Size = new System.Drawing.Size(411, 385);
      this.QTOTylt.TabIndex = 8;
      // 
      // tableLayoutPanel3
      // 
      this.tableLayoutPanel3.AutoSize = true;
      this.tableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.tableLayoutPanel3.BackColor = System.Drawing.SystemColors.Control;
      this.tableLayoutPanel3.ColumnCount = 3;
      this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.tableLayoutPanel3.Controls.Add(this.panel5, 0, 1);
      this.tableLayoutPanel3.Controls.Add(this.label38, 1, 0);
      this.tableLayoutPanel3.Controls.Add(this.pictureBoxToggle1, 0, 0);
      this.tableLayoutPanel3.Controls.Add(this.pictureBox2, 2, 0);
      this.tableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top;
      this.tableLayoutPanel3.Location = new System.Drawing.Point(0, 0);
      this.tableLayoutPanel3.Margin = new System.Windows.Forms.Padding(0);
      this.tableLayoutPanel3.Name = "tableLayoutPanel3";
      this.tableLayoutPanel3.Padding = new System.Windows.Forms.Padding(5, 5, 5, 0);
      this.tableLayoutPanel3.RowCount = 2;
      this.tableLayoutPanel3.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.tableLayoutPanel3.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.tableLayoutPanel3.Size = new System.Drawing.Size(411, 30);
      this.tableLayoutPanel3.TabIndex = 4;
      // 
      // panel5
      // 
      this.panel5.AutoSize = true;
      this.panel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.panel5.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(180)))), ((int)(((byte)(150)))), ((int)(((byte)(130)))));
      this.tableLayoutPanel3.SetColumnSpan(this.panel5, 3);
      this.panel5.Dock = System.Windows.Forms.DockStyle.Fill;
      this.panel5.Location = new System.Drawing.Point(5, 28);
      this.panel5.Margin = new System.Windows.Forms.Padding(0);
      this.panel5.Name = "panel5";
      this.panel5.Padding = new System.Windows.Forms.Padding(0, 2, 0, 0);
      this.panel5.Size = new System.Drawing.Size(401, 2);
      this.panel5.TabIndex = 5;
      // 
      // label38
      // 
      this.label38.AutoSize = true;
      this.label38.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label38.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.label38.Location = new System.Drawing.Point(26, 8);
      this.label38.Margin = new System.Windows.Forms.Padding(3);
      this.label38.Name = "label38";
      this.label38.Size = new System.Drawing.Size(359, 17);
      this.label38.TabIndex = 1;
      this.label38.Text = "Quantification";
      this.label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // pictureBoxToggle1
      // 
      this.pictureBoxToggle1.BoundControl = this.QuantificationinfoPnl;
      this.pictureBoxToggle1.Checked = true;
      this.pictureBoxToggle1.Cursor = System.Windows.Forms.Cursors.Hand;
      this.pictureBoxToggle1.Dock = System.Windows.Forms.DockStyle.Fill;
      this.pictureBoxToggle1.ImageChecked = global::Pango.Properties.Resources.Up;
      this.pictureBoxToggle1.ImageUnchecked = global::Pango.Properties.Resources.Down;
      this.pictureBoxToggle1.Location = new System.Drawing.Point(8, 10);
      this.pictureBoxToggle1.Margin = new System.Windows.Forms.Padding(3, 5, 3, 6);
      this.pictureBoxToggle1.Name = "pictureBoxToggle1";
      this.pictureBoxToggle1.Size = new System.Drawing.Size(12, 12);
      this.pictureBoxToggle1.TabIndex = 3;
      this.pictureBoxToggle1.Text = "pictureBoxToggle1";
      // 
      // QuantificationinfoPnl
      // 
      this.QuantificationinfoPnl.AutoSize = true;
      this.QuantificationinfoPnl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.QuantificationinfoPnl.ColumnCount = 4;
      this.QuantificationinfoPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80F));
      this.QuantificationinfoPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.QuantificationinfoPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.QuantificationinfoPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 16F));
      this.QuantificationinfoPnl.Controls.Add(this.DimEdgesCBx, 0, 0);
      this.QuantificationinfoPnl.Controls.Add(this.VolmeWarningContainer, 0, 6);
      this.QuantificationinfoPnl.Controls.Add(this.VolumeUnitLbl, 2, 7);
      this.QuantificationinfoPnl.Controls.Add(this.VolumeLbl, 0, 7);
      this.QuantificationinfoPnl.Controls.Add(this.VolumeTB, 1, 7);
      this.QuantificationinfoPnl.Controls.Add(this.CoGCoordsTlyt, 0, 8);
      this.QuantificationinfoPnl.Controls.Add(this.DimEdgesTB, 1, 0);
      this.QuantificationinfoPnl.Controls.Add(this.label46, 2, 1);
      this.QuantificationinfoPnl.Controls.Add(this.label4, 2, 0);
      this.QuantificationinfoPnl.Controls.Add(this.label39, 2, 5);
      this.QuantificationinfoPnl.Controls.Add(this.label36, 2, 4);
      this.QuantificationinfoPnl.Controls.Add(this.label6, 2, 2);
      this.QuantificationinfoPnl.Controls.Add(this.AreaPlanarTB, 1, 5);
      this.QuantificationinfoPnl.Controls.Add(this.AreaUpTB, 1, 4);
      this.QuantificationinfoPnl.Controls.Add(this.AreaTB, 1, 2);
      this.QuantificationinfoPnl.Controls.Add(this.AreaDetailsPnl, 0, 3);
      this.QuantificationinfoPnl.Controls.Add(this.RLLbl, 0, 1);
      this.QuantificationinfoPnl.Controls.Add(this.AreaLbl, 0, 2);
      this.QuantificationinfoPnl.Controls.Add(this.VolumeRenderTgl, 3, 7);
      this.QuantificationinfoPnl.Controls.Add(this.RLRenderTgl, 3, 1);
      this.QuantificationinfoPnl.Controls.Add(this.DimEdgeTgl, 3, 0);
      this.QuantificationinfoPnl.Controls.Add(this.AreaPlanarRenderTgl, 3, 5);
      this.QuantificationinfoPnl.Controls.Add(this.AreaUpRenderTgl, 3, 4);
      this.QuantificationinfoPnl.Controls.Add(this.AreaRenderTgl, 3, 2);
      this.QuantificationinfoPnl.Controls.Add(this.AreaPlanarLbl, 0, 5);
      this.QuantificationinfoPnl.Controls.Add(this.AreaUpLbl, 0, 4);
      this.QuantificationinfoPnl.Controls.Add(this.tableLayoutPanel2, 1, 1);
      this.QuantificationinfoPnl.Dock = System.Windows.Forms.DockStyle.Top;
      this.QuantificationinfoPnl.Location = new System.Drawing.Point(3, 33);
      this.QuantificationinfoPnl.Name = "QuantificationinfoPnl";
      this.QuantificationinfoPnl.Padding = new System.Windows.Forms.Padding(10, 0, 10, 10);
      this.QuantificationinfoPnl.RowCount = 9;
      this.QuantificationinfoPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.QuantificationinfoPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.QuantificationinfoPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.QuantificationinfoPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.QuantificationinfoPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.QuantificationinfoPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.QuantificationinfoPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.QuantificationinfoPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.QuantificationinfoPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.QuantificationinfoPnl.Size = new System.Drawing.Size(405, 349);
      this.QuantificationinfoPnl.TabIndex = 5;
      // 
      // DimEdgesCBx
      // 
      this.DimEdgesCBx.AutoSize = true;
      this.DimEdgesCBx.Checked = global::Pango.Properties.Settings.Default.MESH_EDGEDIM_COMPUTE;
      this.DimEdgesCBx.DataBindings.Add(new System.Windows.Forms.Binding("Checked", global::Pango.Properties.Settings.Default, "MESH_EDGEDIM_COMPUTE", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
      this.DimEdgesCBx.Dock = System.Windows.Forms.DockStyle.Fill;
      this.DimEdgesCBx.Location = new System.Drawing.Point(10, 5);
      this.DimEdgesCBx.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.DimEdgesCBx.Name = "DimEdgesCBx";
      this.DimEdgesCBx.Size = new System.Drawing.Size(80, 20);
      this.DimEdgesCBx.TabIndex = 17;
      this.DimEdgesCBx.Text = "Dimensions";
      this.toolTip1.SetToolTip(this.DimEdgesCBx, "Calculate planar outline \'shadow\' of the mesh.");
      // 
      // VolumeLbl
      // 
      this.VolumeLbl.AutoSize = true;
      this.VolumeLbl.Checked = global::Pango.Properties.Settings.Default.MESH_VOLUME_COMPUTE;
      this.VolumeLbl.CheckState = System.Windows.Forms.CheckState.Checked;
      this.VolumeLbl.DataBindings.Add(new System.Windows.Forms.Binding("Checked", global::Pango.Properties.Settings.Default, "MESH_VOLUME_COMPUTE", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
      this.VolumeLbl.Dock = System.Windows.Forms.DockStyle.Fill;
      this.VolumeLbl.Location = new System.Drawing.Point(10, 256);
      this.VolumeLbl.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.VolumeLbl.Name = "VolumeLbl";
      this.VolumeLbl.Size = new System.Drawing.Size(80, 20);
      this.VolumeLbl.TabIndex = 15;
      this.VolumeLbl.Text = "Volume";
      this.toolTip1.SetToolTip(this.VolumeLbl, "Calculate mesh volume");
      this.VolumeLbl.CheckedChanged += new System.EventHandler(this.VolumeLbl_CheckedChanged);
      // 
      // CoGCoordsTlyt
      // 
      this.CoGCoordsTlyt.AutoSize = true;
      this.CoGCoordsTlyt.ColumnCount = 5;
      this.QuantificationinfoPnl.SetColumnSpan(this.CoGCoordsTlyt, 4);
      this.CoGCoordsTlyt.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 65F));
      this.CoGCoordsTlyt.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.CoGCoordsTlyt.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.CoGCoordsTlyt.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.CoGCoordsTlyt.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 16F));
      this.CoGCoordsTlyt.Controls.Add(this.CoGXLbl, 1, 0);
      this.CoGCoordsTlyt.Controls.Add(this.label12, 3, 0);
      this.CoGCoordsTlyt.Controls.Add(this.CoGYTB, 2, 1);
      this.CoGCoordsTlyt.Controls.Add(this.CoGZTB, 2, 2);
      this.CoGCoordsTlyt.Controls.Add(this.CoGXTB, 2, 0);
      this.CoGCoordsTlyt.Controls.Add(this.CoMLbl, 0, 0);
      this.CoGCoordsTlyt.Controls.Add(this.label13, 3, 1);
      this.CoGCoordsTlyt.Controls.Add(this.label14, 3, 2);
      this.CoGCoordsTlyt.Controls.Add(this.CoGYLbl, 1, 1);
      this.CoGCoordsTlyt.Controls.Add(this.CoGZLbl, 1, 2);
      this.CoGCoordsTlyt.Controls.Add(this.CoMRenderTgl, 4, 0);
      this.CoGCoordsTlyt.Dock = System.Windows.Forms.DockStyle.Top;
      this.CoGCoordsTlyt.Location = new System.Drawing.Point(10, 276);
      this.CoGCoordsTlyt.Margin = new System.Windows.Forms.Padding(0);
      this.CoGCoordsTlyt.Name = "CoGCoordsTlyt";
      this.CoGCoordsTlyt.Padding = new System.Windows.Forms.Padding(15, 3, 0, 0);
      this.CoGCoordsTlyt.RowCount = 2;
      this.CoGCoordsTlyt.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.CoGCoordsTlyt.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.CoGCoordsTlyt.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.CoGCoordsTlyt.Size = new System.Drawing.Size(385, 63);
      this.CoGCoordsTlyt.TabIndex = 6;
      // 
      // CoGXLbl
      // 
      this.CoGXLbl.AutoSize = true;
      this.CoGXLbl.Dock = System.Windows.Forms.DockStyle.Right;
      this.CoGXLbl.Location = new System.Drawing.Point(80, 3);
      this.CoGXLbl.Margin = new System.Windows.Forms.Padding(0);
      this.CoGXLbl.Name = "CoGXLbl";
      this.CoGXLbl.Size = new System.Drawing.Size(14, 20);
      this.CoGXLbl.TabIndex = 3;
      this.CoGXLbl.Text = "X";
      this.CoGXLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
      // 
      // label12
      // 
      this.label12.AutoSize = true;
      this.label12.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label12.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.label12.Location = new System.Drawing.Point(350, 8);
      this.label12.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.label12.Name = "label12";
      this.label12.Size = new System.Drawing.Size(19, 15);
      this.label12.TabIndex = 8;
      this.label12.Text = "m ";
      this.label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // CoGYTB
      // 
      this.CoGYTB.Cursor = System.Windows.Forms.Cursors.Hand;
      this.CoGYTB.Dock = System.Windows.Forms.DockStyle.Top;
      this.CoGYTB.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.CoGYTB.ForeColor = System.Drawing.SystemColors.ControlDark;
      this.CoGYTB.Location = new System.Drawing.Point(94, 23);
      this.CoGYTB.Margin = new System.Windows.Forms.Padding(0);
      this.CoGYTB.Name = "CoGYTB";
      this.CoGYTB.ReadOnly = true;
      this.CoGYTB.Size = new System.Drawing.Size(256, 20);
      this.CoGYTB.TabIndex = 4;
      this.CoGYTB.Tag = "Center of Gravity Y: {0} m";
      this.CoGYTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      this.toolTip1.SetToolTip(this.CoGYTB, "Click to Copy to Clipboard\r\n\r\nCtrl + Click to Append with ;\r\nShit + Click to App" +
        "end on New Line\r\nAlt   + Click to Include Label and Unit");
      this.CoGYTB.Click += new System.EventHandler(this.CopyOnClick);
      // 
      // CoGZTB
      // 
      this.CoGZTB.Cursor = System.Windows.Forms.Cursors.Hand;
      this.CoGZTB.Dock = System.Windows.Forms.DockStyle.Top;
      this.CoGZTB.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.CoGZTB.ForeColor = System.Drawing.SystemColors.ControlDark;
      this.CoGZTB.Location = new System.Drawing.Point(94, 43);
      this.CoGZTB.Margin = new System.Windows.Forms.Padding(0);
      this.CoGZTB.Name = "CoGZTB";
      this.CoGZTB.ReadOnly = true;
      this.CoGZTB.Size = new System.Drawing.Size(256, 20);
      this.CoGZTB.TabIndex = 5;
      this.CoGZTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      this.toolTip1.SetToolTip(this.CoGZTB, "Click to Copy to Clipboard\r\n\r\nCtrl + Click to Append with ;\r\nShit + Click to App" +
        "end on New Line\r\nAlt   + Click to Include Label and Unit");
      this.CoGZTB.Click += new System.EventHandler(this.CopyOnClick);
      // 
      // CoGXTB
      // 
      this.CoGXTB.Cursor = System.Windows.Forms.Cursors.Hand;
      this.CoGXTB.Dock = System.Windows.Forms.DockStyle.Top;
      this.CoGXTB.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.CoGXTB.ForeColor = System.Drawing.SystemColors.ControlDark;
      this.CoGXTB.Location = new System.Drawing.Point(94, 3);
      this.CoGXTB.Margin = new System.Windows.Forms.Padding(0);
      this.CoGXTB.Name = "CoGXTB";
      this.CoGXTB.ReadOnly = true;
      this.CoGXTB.Size = new System.Drawing.Size(256, 20);
      this.CoGXTB.TabIndex = 3;
      this.CoGXTB.Tag = "Center of Gravity X: {0} m";
      this.CoGXTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      this.toolTip1.SetToolTip(this.CoGXTB, "Click to Copy to Clipboard\r\n\r\nCtrl + Click to Append with ;\r\nShit + Click to App" +
        "end on New Line\r\nAlt   + Click to Include Label and Unit");
      this.CoGXTB.Click += new System.EventHandler(this.CopyOnClick);
      // 
      // CoMLbl
      // 
      this.CoMLbl.AutoSize = true;
      this.CoMLbl.Checked = global::Pango.Properties.Settings.Default.MESH_COG_COMPUTE;
      this.CoMLbl.DataBindings.Add(new System.Windows.Forms.Binding("Checked", global::Pango.Properties.Settings.Default, "MESH_COG_COMPUTE", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
      this.CoMLbl.Dock = System.Windows.Forms.DockStyle.Fill;
      this.CoMLbl.Location = new System.Drawing.Point(15, 3);
      this.CoMLbl.Margin = new System.Windows.Forms.Padding(0);
      this.CoMLbl.Name = "CoMLbl";
      this.CoMLbl.Size = new System.Drawing.Size(65, 20);
      this.CoMLbl.TabIndex = 15;
      this.CoMLbl.Text = "Center";
      this.toolTip1.SetToolTip(this.CoMLbl, "Calculate the coordinates of the\r\ncenter of gravity of the mesh\r\n\r\nNotes:\r\n- Homo" +
        "geneous density is assumed\r\n- The mesh must be closed");
      // 
      // label13
      // 
      this.label13.AutoSize = true;
      this.label13.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label13.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.label13.Location = new System.Drawing.Point(350, 28);
      this.label13.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.label13.Name = "label13";
      this.label13.Size = new System.Drawing.Size(19, 15);
      this.label13.TabIndex = 8;
      this.label13.Text = "m ";
      this.label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // label14
      // 
      this.label14.AutoSize = true;
      this.label14.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label14.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.label14.Location = new System.Drawing.Point(350, 48);
      this.label14.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.label14.Name = "label14";
      this.label14.Size = new System.Drawing.Size(19, 15);
      this.label14.TabIndex = 8;
      this.label14.Text = "m ";
      this.label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // CoGYLbl
      // 
      this.CoGYLbl.AutoSize = true;
      this.CoGYLbl.Dock = System.Windows.Forms.DockStyle.Right;
      this.CoGYLbl.Location = new System.Drawing.Point(80, 23);
      this.CoGYLbl.Margin = new System.Windows.Forms.Padding(0);
      this.CoGYLbl.Name = "CoGYLbl";
      this.CoGYLbl.Size = new System.Drawing.Size(14, 20);
      this.CoGYLbl.TabIndex = 3;
      this.CoGYLbl.Text = "Y";
      this.CoGYLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
      // 
      // CoGZLbl
      // 
      this.CoGZLbl.AutoSize = true;
      this.CoGZLbl.Dock = System.Windows.Forms.DockStyle.Right;
      this.CoGZLbl.Location = new System.Drawing.Point(80, 43);
      this.CoGZLbl.Margin = new System.Windows.Forms.Padding(0);
      this.CoGZLbl.Name = "CoGZLbl";
      this.CoGZLbl.Size = new System.Drawing.Size(14, 20);
      this.CoGZLbl.TabIndex = 3;
      this.CoGZLbl.Text = "Z";
      this.CoGZLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
      // 
      // CoMRenderTgl
      // 
      this.CoMRenderTgl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
      this.CoMRenderTgl.BoundControl = null;
      this.CoMRenderTgl.Checked = global::Pango.Properties.Settings.Default.MESH_COG_RENDER;
      this.CoMRenderTgl.Cursor = System.Windows.Forms.Cursors.Hand;
      this.CoMRenderTgl.DataBindings.Add(new System.Windows.Forms.Binding("Checked", global::Pango.Properties.Settings.Default, "MESH_COG_RENDER", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
      this.CoMRenderTgl.Dock = System.Windows.Forms.DockStyle.Top;
      this.CoMRenderTgl.ImageChecked = ((System.Drawing.Image)(resources.GetObject("CoMRenderTgl.ImageChecked")));
      this.CoMRenderTgl.ImageUnchecked = ((System.Drawing.Image)(resources.GetObject("CoMRenderTgl.ImageUnchecked")));
      this.CoMRenderTgl.Location = new System.Drawing.Point(369, 6);
      this.CoMRenderTgl.Margin = new System.Windows.Forms.Padding(0, 3, 0, 0);
      this.CoMRenderTgl.Name = "CoMRenderTgl";
      this.CoMRenderTgl.Size = new System.Drawing.Size(16, 16);
      this.CoMRenderTgl.TabIndex = 16;
      this.toolTip1.SetToolTip(this.CoMRenderTgl, "Show the coordinates of the center of gravity");
      // 
      // DimEdgesTB
      // 
      this.DimEdgesTB.Cursor = System.Windows.Forms.Cursors.Hand;
      this.DimEdgesTB.Dock = System.Windows.Forms.DockStyle.Fill;
      this.DimEdgesTB.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.DimEdgesTB.Location = new System.Drawing.Point(90, 5);
      this.DimEdgesTB.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.DimEdgesTB.Name = "DimEdgesTB";
      this.DimEdgesTB.ReadOnly = true;
      this.DimEdgesTB.Size = new System.Drawing.Size(270, 20);
      this.DimEdgesTB.TabIndex = 11;
      this.DimEdgesTB.Tag = "";
      this.DimEdgesTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      this.DimEdgesTB.Click += new System.EventHandler(this.CopyOnClick);
      // 
      // label46
      // 
      this.label46.AutoSize = true;
      this.label46.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label46.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.label46.Location = new System.Drawing.Point(360, 30);
      this.label46.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.label46.Name = "label46";
      this.label46.Size = new System.Drawing.Size(19, 20);
      this.label46.TabIndex = 12;
      this.label46.Text = "m ";
      this.label46.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // label4
      // 
      this.label4.AutoSize = true;
      this.label4.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label4.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.label4.Location = new System.Drawing.Point(360, 5);
      this.label4.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.label4.Name = "label4";
      this.label4.Size = new System.Drawing.Size(19, 20);
      this.label4.TabIndex = 12;
      this.label4.Text = "m ";
      this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // label39
      // 
      this.label39.AutoSize = true;
      this.label39.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label39.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.label39.Location = new System.Drawing.Point(360, 173);
      this.label39.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.label39.Name = "label39";
      this.label39.Size = new System.Drawing.Size(19, 20);
      this.label39.TabIndex = 8;
      this.label39.Text = "m2";
      this.label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // label36
      // 
      this.label36.AutoSize = true;
      this.label36.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label36.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.label36.Location = new System.Drawing.Point(360, 148);
      this.label36.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.label36.Name = "label36";
      this.label36.Size = new System.Drawing.Size(19, 20);
      this.label36.TabIndex = 8;
      this.label36.Text = "m2";
      this.label36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // AreaPlanarTB
      // 
      this.AreaPlanarTB.Cursor = System.Windows.Forms.Cursors.Hand;
      this.AreaPlanarTB.Dock = System.Windows.Forms.DockStyle.Fill;
      this.AreaPlanarTB.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.AreaPlanarTB.Location = new System.Drawing.Point(90, 173);
      this.AreaPlanarTB.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.AreaPlanarTB.Name = "AreaPlanarTB";
      this.AreaPlanarTB.ReadOnly = true;
      this.AreaPlanarTB.Size = new System.Drawing.Size(270, 20);
      this.AreaPlanarTB.TabIndex = 2;
      this.AreaPlanarTB.Tag = "Area Planar: {0} m2";
      this.AreaPlanarTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      this.AreaPlanarTB.Click += new System.EventHandler(this.CopyOnClick);
      // 
      // AreaUpTB
      // 
      this.AreaUpTB.Cursor = System.Windows.Forms.Cursors.Hand;
      this.AreaUpTB.Dock = System.Windows.Forms.DockStyle.Fill;
      this.AreaUpTB.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.AreaUpTB.Location = new System.Drawing.Point(90, 148);
      this.AreaUpTB.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.AreaUpTB.Name = "AreaUpTB";
      this.AreaUpTB.ReadOnly = true;
      this.AreaUpTB.Size = new System.Drawing.Size(270, 20);
      this.AreaUpTB.TabIndex = 2;
      this.AreaUpTB.Tag = "Area Up: {0} m2";
      this.AreaUpTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      this.AreaUpTB.Click += new System.EventHandler(this.CopyOnClick);
      // 
      // AreaDetailsPnl
      // 
      this.AreaDetailsPnl.AutoSize = true;
      this.AreaDetailsPnl.ColumnCount = 5;
      this.QuantificationinfoPnl.SetColumnSpan(this.AreaDetailsPnl, 4);
      this.AreaDetailsPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 66F));
      this.AreaDetailsPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.AreaDetailsPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.AreaDetailsPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.AreaDetailsPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 16F));
      this.AreaDetailsPnl.Controls.Add(this.label18, 1, 0);
      this.AreaDetailsPnl.Controls.Add(this.label19, 3, 0);
      this.AreaDetailsPnl.Controls.Add(this.CentroidYTB, 2, 1);
      this.AreaDetailsPnl.Controls.Add(this.CentroidZTB, 2, 2);
      this.AreaDetailsPnl.Controls.Add(this.CentroidXTB, 2, 0);
      this.AreaDetailsPnl.Controls.Add(this.label20, 3, 1);
      this.AreaDetailsPnl.Controls.Add(this.label21, 3, 2);
      this.AreaDetailsPnl.Controls.Add(this.label22, 1, 1);
      this.AreaDetailsPnl.Controls.Add(this.label23, 1, 2);
      this.AreaDetailsPnl.Controls.Add(this.CentroidLbl, 0, 0);
      this.AreaDetailsPnl.Controls.Add(this.CoSRenderTgl, 4, 0);
      this.AreaDetailsPnl.Dock = System.Windows.Forms.DockStyle.Top;
      this.AreaDetailsPnl.Location = new System.Drawing.Point(10, 75);
      this.AreaDetailsPnl.Margin = new System.Windows.Forms.Padding(0);
      this.AreaDetailsPnl.Name = "AreaDetailsPnl";
      this.AreaDetailsPnl.Padding = new System.Windows.Forms.Padding(15, 3, 0, 5);
      this.AreaDetailsPnl.RowCount = 2;
      this.AreaDetailsPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.AreaDetailsPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.AreaDetailsPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.AreaDetailsPnl.Size = new System.Drawing.Size(385, 68);
      this.AreaDetailsPnl.TabIndex = 6;
      // 
      // label18
      // 
      this.label18.AutoSize = true;
      this.label18.Dock = System.Windows.Forms.DockStyle.Right;
      this.label18.Location = new System.Drawing.Point(81, 3);
      this.label18.Margin = new System.Windows.Forms.Padding(0);
      this.label18.Name = "label18";
      this.label18.Size = new System.Drawing.Size(14, 20);
      this.label18.TabIndex = 3;
      this.label18.Text = "X";
      this.label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
      // 
      // label19
      // 
      this.label19.AutoSize = true;
      this.label19.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label19.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.label19.Location = new System.Drawing.Point(350, 8);
      this.label19.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.label19.Name = "label19";
      this.label19.Size = new System.Drawing.Size(19, 15);
      this.label19.TabIndex = 8;
      this.label19.Text = "m ";
      this.label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // CentroidYTB
      // 
      this.CentroidYTB.Cursor = System.Windows.Forms.Cursors.Hand;
      this.CentroidYTB.Dock = System.Windows.Forms.DockStyle.Top;
      this.CentroidYTB.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.CentroidYTB.ForeColor = System.Drawing.SystemColors.ControlDark;
      this.CentroidYTB.Location = new System.Drawing.Point(95, 23);
      this.CentroidYTB.Margin = new System.Windows.Forms.Padding(0);
      this.CentroidYTB.Name = "CentroidYTB";
      this.CentroidYTB.ReadOnly = true;
      this.CentroidYTB.Size = new System.Drawing.Size(255, 20);
      this.CentroidYTB.TabIndex = 4;
      this.CentroidYTB.Tag = "Surface Center Y: {0} m";
      this.CentroidYTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      this.toolTip1.SetToolTip(this.CentroidYTB, "Click to Copy to Clipboard\r\n\r\nCtrl + Click to Append with ;\r\nShit + Click to App" +
        "end on New Line\r\nAlt   + Click to Include Label and Unit");
      this.CentroidYTB.Click += new System.EventHandler(this.CopyOnClick);
      // 
      // CentroidZTB
      // 
      this.CentroidZTB.Cursor = System.Windows.Forms.Cursors.Hand;
      this.CentroidZTB.Dock = System.Windows.Forms.DockStyle.Top;
      this.CentroidZTB.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.CentroidZTB.ForeColor = System.Drawing.SystemColors.ControlDark;
      this.CentroidZTB.Location = new System.Drawing.Point(95, 43);
      this.CentroidZTB.Margin = new System.Windows.Forms.Padding(0);
      this.CentroidZTB.Name = "CentroidZTB";
      this.CentroidZTB.ReadOnly = true;
      this.CentroidZTB.Size = new System.Drawing.Size(255, 20);
      this.CentroidZTB.TabIndex = 5;
      this.CentroidZTB.Tag = "Surface Center Z: {0} m";
      this.CentroidZTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      this.toolTip1.SetToolTip(this.CentroidZTB, "Click to Copy to Clipboard\r\n\r\nCtrl + Click to Append with ;\r\nShit + Click to App" +
        "end on New Line\r\nAlt   + Click to Include Label and Unit");
      this.CentroidZTB.Click += new System.EventHandler(this.CopyOnClick);
      // 
      // CentroidXTB
      // 
      this.CentroidXTB.Cursor = System.Windows.Forms.Cursors.Hand;
      this.CentroidXTB.Dock = System.Windows.Forms.DockStyle.Top;
      this.CentroidXTB.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.CentroidXTB.ForeColor = System.Drawing.SystemColors.ControlDark;
      this.CentroidXTB.Location = new System.Drawing.Point(95, 3);
      this.CentroidXTB.Margin = new System.Windows.Forms.Padding(0);
      this.CentroidXTB.Name = "CentroidXTB";
      this.CentroidXTB.ReadOnly = true;
      this.CentroidXTB.Size = new System.Drawing.Size(255, 20);
      this.CentroidXTB.TabIndex = 3;
      this.CentroidXTB.Tag = "Surface Center X: {0} m";
      this.CentroidXTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      this.toolTip1.SetToolTip(this.CentroidXTB, "Click to Copy to Clipboard\r\n\r\nCtrl + Click to Append with ;\r\nShit + Click to App" +
        "end on New Line\r\nAlt   + Click to Include Label and Unit");
      this.CentroidXTB.Click += new System.EventHandler(this.CopyOnClick);
      // 
      // label20
      // 
      this.label20.AutoSize = true;
      this.label20.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label20.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.label20.Location = new System.Drawing.Point(350, 28);
      this.label20.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.label20.Name = "label20";
      this.label20.Size = new System.Drawing.Size(19, 15);
      this.label20.TabIndex = 8;
      this.label20.Text = "m ";
      this.label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // label21
      // 
      this.label21.AutoSize = true;
      this.label21.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label21.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.label21.Location = new System.Drawing.Point(350, 48);
      this.label21.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.label21.Name = "label21";
      this.label21.Size = new System.Drawing.Size(19, 15);
      this.label21.TabIndex = 8;
      this.label21.Text = "m ";
      this.label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // label22
      // 
      this.label22.AutoSize = true;
      this.label22.Dock = System.Windows.Forms.DockStyle.Right;
      this.label22.Location = new System.Drawing.Point(81, 23);
      this.label22.Margin = new System.Windows.Forms.Padding(0);
      this.label22.Name = "label22";
      this.label22.Size = new System.Drawing.Size(14, 20);
      this.label22.TabIndex = 3;
      this.label22.Text = "Y";
      this.label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
      // 
      // label23
      // 
      this.label23.AutoSize = true;
      this.label23.Dock = System.Windows.Forms.DockStyle.Right;
      this.label23.Location = new System.Drawing.Point(81, 43);
      this.label23.Margin = new System.Windows.Forms.Padding(0);
      this.label23.Name = "label23";
      this.label23.Size = new System.Drawing.Size(14, 20);
      this.label23.TabIndex = 3;
      this.label23.Text = "Z";
      this.label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
      // 
      // CentroidLbl
      // 
      this.CentroidLbl.AutoSize = true;
      this.CentroidLbl.Checked = global::Pango.Properties.Settings.Default.MESH_CENTROID_COMPUTE;
      this.CentroidLbl.DataBindings.Add(new System.Windows.Forms.Binding("Checked", global::Pango.Properties.Settings.Default, "MESH_CENTROID_COMPUTE", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
      this.CentroidLbl.Dock = System.Windows.Forms.DockStyle.Fill;
      this.CentroidLbl.Location = new System.Drawing.Point(15, 3);
      this.CentroidLbl.Margin = new System.Windows.Forms.Padding(0);
      this.CentroidLbl.Name = "CentroidLbl";
      this.CentroidLbl.Size = new System.Drawing.Size(66, 20);
      this.CentroidLbl.TabIndex = 15;
      this.CentroidLbl.Text = "Center";
      this.toolTip1.SetToolTip(this.CentroidLbl, "Calculate the coordinates of the\r\ncentroid of all the triangles\r\n\r\nNote: it is no" +
        "t always the center of gravity");
      // 
      // CoSRenderTgl
      // 
      this.CoSRenderTgl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
      this.CoSRenderTgl.BoundControl = null;
      this.CoSRenderTgl.Checked = global::Pango.Properties.Settings.Default.MESH_CENTROID_RENDER;
      this.CoSRenderTgl.Cursor = System.Windows.Forms.Cursors.Hand;
      this.CoSRenderTgl.DataBindings.Add(new System.Windows.Forms.Binding("Checked", global::Pango.Properties.Settings.Default, "MESH_CENTROID_RENDER", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
      this.CoSRenderTgl.Dock = System.Windows.Forms.DockStyle.Top;
      this.CoSRenderTgl.ImageChecked = ((System.Drawing.Image)(resources.GetObject("CoSRenderTgl.ImageChecked")));
      this.CoSRenderTgl.ImageUnchecked = ((System.Drawing.Image)(resources.GetObject("CoSRenderTgl.ImageUnchecked")));
      this.CoSRenderTgl.Location = new System.Drawing.Point(369, 6);
      this.CoSRenderTgl.Margin = new System.Windows.Forms.Padding(0, 3, 0, 0);
      this.CoSRenderTgl.Name = "CoSRenderTgl";
      this.CoSRenderTgl.Size = new System.Drawing.Size(16, 16);
      this.CoSRenderTgl.TabIndex = 16;
      this.toolTip1.SetToolTip(this.CoSRenderTgl, "Show the coordinates of the centroid");
      // 
      // RLLbl
      // 
      this.RLLbl.AutoSize = true;
      this.RLLbl.Checked = global::Pango.Properties.Settings.Default.MESH_RL_COMPUTE;
      this.RLLbl.DataBindings.Add(new System.Windows.Forms.Binding("Checked", global::Pango.Properties.Settings.Default, "MESH_RL_COMPUTE", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
      this.RLLbl.Dock = System.Windows.Forms.DockStyle.Fill;
      this.RLLbl.Location = new System.Drawing.Point(10, 30);
      this.RLLbl.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.RLLbl.Name = "RLLbl";
      this.RLLbl.Size = new System.Drawing.Size(80, 20);
      this.RLLbl.TabIndex = 15;
      this.RLLbl.Text = "Elevation";
      // 
      // AreaLbl
      // 
      this.AreaLbl.AutoSize = true;
      this.AreaLbl.Checked = global::Pango.Properties.Settings.Default.MESH_AREA_COMPUTE;
      this.AreaLbl.CheckState = System.Windows.Forms.CheckState.Checked;
      this.AreaLbl.DataBindings.Add(new System.Windows.Forms.Binding("Checked", global::Pango.Properties.Settings.Default, "MESH_AREA_COMPUTE", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
      this.AreaLbl.Dock = System.Windows.Forms.DockStyle.Fill;
      this.AreaLbl.Location = new System.Drawing.Point(10, 55);
      this.AreaLbl.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.AreaLbl.Name = "AreaLbl";
      this.AreaLbl.Size = new System.Drawing.Size(80, 20);
      this.AreaLbl.TabIndex = 15;
      this.AreaLbl.Text = "Area";
      this.toolTip1.SetToolTip(this.AreaLbl, "Calculate cumulative area of all triangles.");
      // 
      // VolumeRenderTgl
      // 
      this.VolumeRenderTgl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
      this.VolumeRenderTgl.BoundControl = null;
      this.VolumeRenderTgl.Checked = global::Pango.Properties.Settings.Default.MESH_VOLUME_RENDER;
      this.VolumeRenderTgl.Cursor = System.Windows.Forms.Cursors.Hand;
      this.VolumeRenderTgl.DataBindings.Add(new System.Windows.Forms.Binding("Checked", global::Pango.Properties.Settings.Default, "MESH_VOLUME_RENDER", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
      this.VolumeRenderTgl.Dock = System.Windows.Forms.DockStyle.Top;
      this.VolumeRenderTgl.ImageChecked = ((System.Drawing.Image)(resources.GetObject("VolumeRenderTgl.ImageChecked")));
      this.VolumeRenderTgl.ImageUnchecked = ((System.Drawing.Image)(resources.GetObject("VolumeRenderTgl.ImageUnchecked")));
      this.VolumeRenderTgl.Location = new System.Drawing.Point(379, 259);
      this.VolumeRenderTgl.Margin = new System.Windows.Forms.Padding(0, 8, 0, 0);
      this.VolumeRenderTgl.Name = "VolumeRenderTgl";
      this.VolumeRenderTgl.Size = new System.Drawing.Size(16, 16);
      this.VolumeRenderTgl.TabIndex = 16;
      this.toolTip1.SetToolTip(this.VolumeRenderTgl, "Show volume at center of gravity");
      // 
      // RLRenderTgl
      // 
      this.RLRenderTgl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
      this.RLRenderTgl.BoundControl = null;
      this.RLRenderTgl.Checked = global::Pango.Properties.Settings.Default.MESH_RL_RENDER;
      this.RLRenderTgl.Cursor = System.Windows.Forms.Cursors.Hand;
      this.RLRenderTgl.DataBindings.Add(new System.Windows.Forms.Binding("Checked", global::Pango.Properties.Settings.Default, "MESH_RL_RENDER", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
      this.RLRenderTgl.Dock = System.Windows.Forms.DockStyle.Top;
      this.RLRenderTgl.ImageChecked = ((System.Drawing.Image)(resources.GetObject("RLRenderTgl.ImageChecked")));
      this.RLRenderTgl.ImageUnchecked = ((System.Drawing.Image)(resources.GetObject("RLRenderTgl.ImageUnchecked")));
      this.RLRenderTgl.Location = new System.Drawing.Point(379, 33);
      this.RLRenderTgl.Margin = new System.Windows.Forms.Padding(0, 8, 0, 0);
      this.RLRenderTgl.Name = "RLRenderTgl";
      this.RLRenderTgl.Size = new System.Drawing.Size(16, 16);
      this.RLRenderTgl.TabIndex = 16;
      // 
      // DimEdgeTgl
      // 
      this.DimEdgeTgl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
      this.DimEdgeTgl.BoundControl = null;
      this.DimEdgeTgl.Checked = global::Pango.Properties.Settings.Default.MESH_EDGEDIM_RENDER;
      this.DimEdgeTgl.Cursor = System.Windows.Forms.Cursors.Hand;
      this.DimEdgeTgl.DataBindings.Add(new System.Windows.Forms.Binding("Checked", global::Pango.Properties.Settings.Default, "MESH_EDGEDIM_RENDER", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
      this.DimEdgeTgl.Dock = System.Windows.Forms.DockStyle.Top;
      this.DimEdgeTgl.ImageChecked = ((System.Drawing.Image)(resources.GetObject("DimEdgeTgl.ImageChecked")));
      this.DimEdgeTgl.ImageUnchecked = ((System.Drawing.Image)(resources.GetObject("DimEdgeTgl.ImageUnchecked")));
      this.DimEdgeTgl.Location = new System.Drawing.Point(379, 8);
      this.DimEdgeTgl.Margin = new System.Windows.Forms.Padding(0, 8, 0, 0);
      this.DimEdgeTgl.Name = "DimEdgeTgl";
      this.DimEdgeTgl.Size = new System.Drawing.Size(16, 16);
      this.DimEdgeTgl.TabIndex = 16;
      // 
      // AreaPlanarRenderTgl
      // 
      this.AreaPlanarRenderTgl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
      this.AreaPlanarRenderTgl.BoundControl = null;
      this.AreaPlanarRenderTgl.Checked = global::Pango.Properties.Settings.Default.MESH_AREAPLAN_RENDER;
      this.AreaPlanarRenderTgl.Cursor = System.Windows.Forms.Cursors.Hand;
      this.AreaPlanarRenderTgl.DataBindings.Add(new System.Windows.Forms.Binding("Checked", global::Pango.Properties.Settings.Default, "MESH_AREAPLAN_RENDER", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
      this.AreaPlanarRenderTgl.Dock = System.Windows.Forms.DockStyle.Top;
      this.AreaPlanarRenderTgl.ImageChecked = ((System.Drawing.Image)(resources.GetObject("AreaPlanarRenderTgl.ImageChecked")));
      this.AreaPlanarRenderTgl.ImageUnchecked = ((System.Drawing.Image)(resources.GetObject("AreaPlanarRenderTgl.ImageUnchecked")));
      this.AreaPlanarRenderTgl.Location = new System.Drawing.Point(379, 176);
      this.AreaPlanarRenderTgl.Margin = new System.Windows.Forms.Padding(0, 8, 0, 0);
      this.AreaPlanarRenderTgl.Name = "AreaPlanarRenderTgl";
      this.AreaPlanarRenderTgl.Size = new System.Drawing.Size(16, 16);
      this.AreaPlanarRenderTgl.TabIndex = 16;
      // 
      // AreaUpRenderTgl
      // 
      this.AreaUpRenderTgl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
      this.AreaUpRenderTgl.BoundControl = null;
      this.AreaUpRenderTgl.Checked = global::Pango.Properties.Settings.Default.MESH_AREAUP_RENDER;
      this.AreaUpRenderTgl.Cursor = System.Windows.Forms.Cursors.Hand;
      this.AreaUpRenderTgl.DataBindings.Add(new System.Windows.Forms.Binding("Checked", global::Pango.Properties.Settings.Default, "MESH_AREAUP_RENDER", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
      this.AreaUpRenderTgl.Dock = System.Windows.Forms.DockStyle.Top;
      this.AreaUpRenderTgl.ImageChecked = ((System.Drawing.Image)(resources.GetObject("AreaUpRenderTgl.ImageChecked")));
      this.AreaUpRenderTgl.ImageUnchecked = ((System.Drawing.Image)(resources.GetObject("AreaUpRenderTgl.ImageUnchecked")));
      this.AreaUpRenderTgl.Location = new System.Drawing.Point(379, 151);
      this.AreaUpRenderTgl.Margin = new System.Windows.Forms.Padding(0, 8, 0, 0);
      this.AreaUpRenderTgl.Name = "AreaUpRenderTgl";
      this.AreaUpRenderTgl.Size = new System.Drawing.Size(16, 16);
      this.AreaUpRenderTgl.TabIndex = 16;
      // 
      // AreaRenderTgl
      // 
      this.AreaRenderTgl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
      this.AreaRenderTgl.BoundControl = null;
      this.AreaRenderTgl.Checked = global::Pango.Properties.Settings.Default.MESH_AREA_RENDER;
      this.AreaRenderTgl.Cursor = System.Windows.Forms.Cursors.Hand;
      this.AreaRenderTgl.DataBindings.Add(new System.Windows.Forms.Binding("Checked", global::Pango.Properties.Settings.Default, "MESH_AREA_RENDER", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
      this.AreaRenderTgl.Dock = System.Windows.Forms.DockStyle.Top;
      this.AreaRenderTgl.ImageChecked = ((System.Drawing.Image)(resources.GetObject("AreaRenderTgl.ImageChecked")));
      this.AreaRenderTgl.ImageUnchecked = ((System.Drawing.Image)(resources.GetObject("AreaRenderTgl.ImageUnchecked")));
      this.AreaRenderTgl.Location = new System.Drawing.Point(379, 58);
      this.AreaRenderTgl.Margin = new System.Windows.Forms.Padding(0, 8, 0, 0);
      this.AreaRenderTgl.Name = "AreaRenderTgl";
      this.AreaRenderTgl.Size = new System.Drawing.Size(16, 16);
      this.AreaRenderTgl.TabIndex = 16;
      this.toolTip1.SetToolTip(this.AreaRenderTgl, "Show area at the surface centroid.");
      // 
      // AreaPlanarLbl
      // 
      this.AreaPlanarLbl.AutoSize = true;
      this.AreaPlanarLbl.Checked = global::Pango.Properties.Settings.Default.MESH_AREAPLAN_COMPUTE;
      this.AreaPlanarLbl.DataBindings.Add(new System.Windows.Forms.Binding("Checked", global::Pango.Properties.Settings.Default, "MESH_AREAPLAN_COMPUTE", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
      this.AreaPlanarLbl.Dock = System.Windows.Forms.DockStyle.Fill;
      this.AreaPlanarLbl.Location = new System.Drawing.Point(10, 173);
      this.AreaPlanarLbl.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.AreaPlanarLbl.Name = "AreaPlanarLbl";
      this.AreaPlanarLbl.Size = new System.Drawing.Size(80, 20);
      this.AreaPlanarLbl.TabIndex = 18;
      this.AreaPlanarLbl.Text = "Area Plan";
      this.AreaPlanarLbl.UseVisualStyleBackColor = true;
      // 
      // AreaUpLbl
      // 
      this.AreaUpLbl.AutoSize = true;
      this.AreaUpLbl.Checked = global::Pango.Properties.Settings.Default.MESH_AREAUP_COMPUTE;
      this.AreaUpLbl.DataBindings.Add(new System.Windows.Forms.Binding("Checked", global::Pango.Properties.Settings.Default, "MESH_AREAUP_COMPUTE", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
      this.AreaUpLbl.Dock = System.Windows.Forms.DockStyle.Fill;
      this.AreaUpLbl.Location = new System.Drawing.Point(10, 148);
      this.AreaUpLbl.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.AreaUpLbl.Name = "AreaUpLbl";
      this.AreaUpLbl.Size = new System.Drawing.Size(80, 20);
      this.AreaUpLbl.TabIndex = 18;
      this.AreaUpLbl.Text = "Area Up";
      this.toolTip1.SetToolTip(this.AreaUpLbl, "Calculate cumulative area of triangles facing upward");
      this.AreaUpLbl.UseVisualStyleBackColor = true;
      // 
      // tableLayoutPanel2
      // 
      this.tableLayoutPanel2.AutoSize = true;
      this.tableLayoutPanel2.ColumnCount = 6;
      this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333F));
      this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333F));
      this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333F));
      this.tableLayoutPanel2.Controls.Add(this.DeltaRLTB, 5, 0);
      this.tableLayoutPanel2.Controls.Add(this.TopRLTB, 3, 0);
      this.tableLayoutPanel2.Controls.Add(this.BottomRLTB, 1, 0);
      this.tableLayoutPanel2.Controls.Add(this.label45, 4, 0);
      this.tableLayoutPanel2.Controls.Add(this.label44, 2, 0);
      this.tableLayoutPanel2.Controls.Add(this.label43, 0, 0);
      this.tableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill;
      this.tableLayoutPanel2.Location = new System.Drawing.Point(90, 25);
      this.tableLayoutPanel2.Margin = new System.Windows.Forms.Padding(0);
      this.tableLayoutPanel2.Name = "tableLayoutPanel2";
      this.tableLayoutPanel2.RowCount = 1;
      this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.tableLayoutPanel2.Size = new System.Drawing.Size(270, 25);
      this.tableLayoutPanel2.TabIndex = 19;
      // 
      // DeltaRLTB
      // 
      this.DeltaRLTB.Cursor = System.Windows.Forms.Cursors.Hand;
      this.DeltaRLTB.Dock = System.Windows.Forms.DockStyle.Fill;
      this.DeltaRLTB.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.DeltaRLTB.Location = new System.Drawing.Point(199, 5);
      this.DeltaRLTB.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.DeltaRLTB.Name = "DeltaRLTB";
      this.DeltaRLTB.ReadOnly = true;
      this.DeltaRLTB.Size = new System.Drawing.Size(71, 20);
      this.DeltaRLTB.TabIndex = 2;
      this.DeltaRLTB.Tag = "Delta RL: {0} m";
      this.DeltaRLTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      this.DeltaRLTB.Click += new System.EventHandler(this.CopyOnClick);
      // 
      // TopRLTB
      // 
      this.TopRLTB.Cursor = System.Windows.Forms.Cursors.Hand;
      this.TopRLTB.Dock = System.Windows.Forms.DockStyle.Fill;
      this.TopRLTB.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.TopRLTB.Location = new System.Drawing.Point(104, 5);
      this.TopRLTB.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.TopRLTB.Name = "TopRLTB";
      this.TopRLTB.ReadOnly = true;
      this.TopRLTB.Size = new System.Drawing.Size(71, 20);
      this.TopRLTB.TabIndex = 2;
      this.TopRLTB.Tag = "Top RL: {0} m";
      this.TopRLTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      this.TopRLTB.Click += new System.EventHandler(this.CopyOnClick);
      // 
      // BottomRLTB
      // 
      this.BottomRLTB.Cursor = System.Windows.Forms.Cursors.Hand;
      this.BottomRLTB.Dock = System.Windows.Forms.DockStyle.Fill;
      this.BottomRLTB.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.BottomRLTB.Location = new System.Drawing.Point(10, 5);
      this.BottomRLTB.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.BottomRLTB.Name = "BottomRLTB";
      this.BottomRLTB.ReadOnly = true;
      this.BottomRLTB.Size = new System.Drawing.Size(71, 20);
      this.BottomRLTB.TabIndex = 2;
      this.BottomRLTB.Tag = "Bottom RL: {0} m";
      this.BottomRLTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      this.BottomRLTB.Click += new System.EventHandler(this.CopyOnClick);
      // 
      // label45
      // 
      this.label45.AutoSize = true;
      this.label45.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label45.Location = new System.Drawing.Point(185, 5);
      this.label45.Margin = new System.Windows.Forms.Padding(10, 5, 0, 0);
      this.label45.Name = "label45";
      this.label45.Size = new System.Drawing.Size(14, 20);
      this.label45.TabIndex = 3;
      this.label45.Text = "Δ";
      this.label45.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
      // 
      // label44
      // 
      this.label44.AutoSize = true;
      this.label44.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label44.Location = new System.Drawing.Point(91, 5);
      this.label44.Margin = new System.Windows.Forms.Padding(10, 5, 0, 0);
      this.label44.Name = "label44";
      this.label44.Size = new System.Drawing.Size(13, 20);
      this.label44.TabIndex = 3;
      this.label44.Text = "+";
      this.label44.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
      // 
      // label43
      // 
      this.label43.AutoSize = true;
      this.label43.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label43.Location = new System.Drawing.Point(0, 5);
      this.label43.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.label43.Name = "label43";
      this.label43.Size = new System.Drawing.Size(10, 20);
      this.label43.TabIndex = 3;
      this.label43.Text = "-";
      this.label43.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
      // 
      // pictureBox2
      // 
      this.pictureBox2.Image = global::Pango.Properties.Resources.Weight;
      this.pictureBox2.Location = new System.Drawing.Point(388, 7);
      this.pictureBox2.Margin = new System.Windows.Forms.Padding(0, 2, 2, 0);
      this.pictureBox2.Name = "pictureBox2";
      this.pictureBox2.Size = new System.Drawing.Size(16, 16);
      this.pictureBox2.TabIndex = 6;
      this.pictureBox2.TabStop = false;
      // 
      // MeshTylt
      // 
      this.MeshTylt.AutoSize = true;
      this.MeshTylt.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.MeshTylt.ColumnCount = 3;
      this.MeshTylt.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.MeshTylt.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.MeshTylt.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.MeshTylt.Controls.Add(this.tableLayoutPanel9, 0, 0);
      this.MeshTylt.Controls.Add(this.MeshInfoPnl, 0, 1);
      this.MeshTylt.Dock = System.Windows.Forms.DockStyle.Top;
      this.MeshTylt.Location = new System.Drawing.Point(0, 90);
      this.MeshTylt.Name = "MeshTylt";
      this.MeshTylt.RowCount = 2;
      this.MeshTylt.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.MeshTylt.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.MeshTylt.Size = new System.Drawing.Size(411, 198);
      this.MeshTylt.TabIndex = 4;
      // 
      // tableLayoutPanel9
      // 
      this.tableLayoutPanel9.AutoSize = true;
      this.tableLayoutPanel9.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.tableLayoutPanel9.BackColor = System.Drawing.SystemColors.Control;
      this.tableLayoutPanel9.ColumnCount = 3;
      this.MeshTylt.SetColumnSpan(this.tableLayoutPanel9, 3);
      this.tableLayoutPanel9.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.tableLayoutPanel9.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.tableLayoutPanel9.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.tableLayoutPanel9.Controls.Add(this.FaceFragCntLbl, 2, 0);
      this.tableLayoutPanel9.Controls.Add(this.label9, 1, 0);
      this.tableLayoutPanel9.Controls.Add(this.MeshExpander, 0, 0);
      this.tableLayoutPanel9.Controls.Add(this.panel4, 0, 1);
      this.tableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Top;
      this.tableLayoutPanel9.Location = new System.Drawing.Point(0, 0);
      this.tableLayoutPanel9.Margin = new System.Windows.Forms.Padding(0);
      this.tableLayoutPanel9.Name = "tableLayoutPanel9";
      this.tableLayoutPanel9.Padding = new System.Windows.Forms.Padding(5, 5, 5, 0);
      this.tableLayoutPanel9.RowCount = 2;
      this.tableLayoutPanel9.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.tableLayoutPanel9.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.tableLayoutPanel9.Size = new System.Drawing.Size(411, 30);
      this.tableLayoutPanel9.TabIndex = 4;
      // 
      // FaceFragCntLbl
      // 
      this.FaceFragCntLbl.AutoSize = true;
      this.FaceFragCntLbl.Dock = System.Windows.Forms.DockStyle.Fill;
      this.FaceFragCntLbl.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.FaceFragCntLbl.Location = new System.Drawing.Point(388, 5);
      this.FaceFragCntLbl.Margin = new System.Windows.Forms.Padding(0, 0, 3, 0);
      this.FaceFragCntLbl.Name = "FaceFragCntLbl";
      this.FaceFragCntLbl.Padding = new System.Windows.Forms.Padding(0, 5, 0, 5);
      this.FaceFragCntLbl.Size = new System.Drawing.Size(15, 23);
      this.FaceFragCntLbl.TabIndex = 1;
      this.FaceFragCntLbl.Text = "#";
      this.FaceFragCntLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // label9
      // 
      this.label9.AutoSize = true;
      this.label9.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label9.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.label9.Location = new System.Drawing.Point(26, 8);
      this.label9.Margin = new System.Windows.Forms.Padding(3);
      this.label9.Name = "label9";
      this.label9.Size = new System.Drawing.Size(359, 17);
      this.label9.TabIndex = 1;
      this.label9.Text = "Mesh";
      this.label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // MeshExpander
      // 
      this.MeshExpander.BoundControl = this.MeshInfoPnl;
      this.MeshExpander.Checked = true;
      this.MeshExpander.Cursor = System.Windows.Forms.Cursors.Hand;
      this.MeshExpander.Dock = System.Windows.Forms.DockStyle.Fill;
      this.MeshExpander.ImageChecked = global::Pango.Properties.Resources.Up;
      this.MeshExpander.ImageUnchecked = global::Pango.Properties.Resources.Down;
      this.MeshExpander.Location = new System.Drawing.Point(8, 10);
      this.MeshExpander.Margin = new System.Windows.Forms.Padding(3, 5, 3, 6);
      this.MeshExpander.Name = "MeshExpander";
      this.MeshExpander.Size = new System.Drawing.Size(12, 12);
      this.MeshExpander.TabIndex = 3;
      this.MeshExpander.Text = "pictureBoxToggle1";
      // 
      // MeshInfoPnl
      // 
      this.MeshInfoPnl.AutoSize = true;
      this.MeshInfoPnl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.MeshInfoPnl.ColumnCount = 4;
      this.MeshTylt.SetColumnSpan(this.MeshInfoPnl, 3);
      this.MeshInfoPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80F));
      this.MeshInfoPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.MeshInfoPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20F));
      this.MeshInfoPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 16F));
      this.MeshInfoPnl.Controls.Add(this.Label2, 0, 0);
      this.MeshInfoPnl.Controls.Add(this.TrianglesCountTB, 1, 0);
      this.MeshInfoPnl.Controls.Add(this.TrianglesNormalRenderTgl, 3, 0);
      this.MeshInfoPnl.Controls.Add(this.SplinterLbl, 0, 1);
      this.MeshInfoPnl.Controls.Add(this.label15, 2, 0);
      this.MeshInfoPnl.Controls.Add(this.SplinterTB, 1, 1);
      this.MeshInfoPnl.Controls.Add(this.SplinterRenderTgl, 3, 1);
      this.MeshInfoPnl.Controls.Add(this.VerticesRenderTgl, 3, 2);
      this.MeshInfoPnl.Controls.Add(this.EdgesRenderTgl, 3, 3);
      this.MeshInfoPnl.Controls.Add(this.EdgesDetailsPnl, 0, 4);
      this.MeshInfoPnl.Controls.Add(this.EdgesLbl, 0, 3);
      this.MeshInfoPnl.Controls.Add(this.VerticeLbl, 0, 2);
      this.MeshInfoPnl.Controls.Add(this.EdgesCountTB, 1, 3);
      this.MeshInfoPnl.Controls.Add(this.VerticesCountTB, 1, 2);
      this.MeshInfoPnl.Dock = System.Windows.Forms.DockStyle.Top;
      this.MeshInfoPnl.Location = new System.Drawing.Point(10, 30);
      this.MeshInfoPnl.Margin = new System.Windows.Forms.Padding(10, 0, 10, 10);
      this.MeshInfoPnl.Name = "MeshInfoPnl";
      this.MeshInfoPnl.RowCount = 5;
      this.MeshInfoPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.MeshInfoPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.MeshInfoPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.MeshInfoPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.MeshInfoPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.MeshInfoPnl.Size = new System.Drawing.Size(391, 158);
      this.MeshInfoPnl.TabIndex = 2;
      // 
      // TrianglesNormalRenderTgl
      // 
      this.TrianglesNormalRenderTgl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
      this.TrianglesNormalRenderTgl.BoundControl = null;
      this.TrianglesNormalRenderTgl.Checked = global::Pango.Properties.Settings.Default.MESH_FACE_NORMALS;
      this.TrianglesNormalRenderTgl.Cursor = System.Windows.Forms.Cursors.Hand;
      this.TrianglesNormalRenderTgl.DataBindings.Add(new System.Windows.Forms.Binding("Checked", global::Pango.Properties.Settings.Default, "MESH_FACE_NORMALS", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
      this.TrianglesNormalRenderTgl.Dock = System.Windows.Forms.DockStyle.Top;
      this.TrianglesNormalRenderTgl.ImageChecked = ((System.Drawing.Image)(resources.GetObject("TrianglesNormalRenderTgl.ImageChecked")));
      this.TrianglesNormalRenderTgl.ImageUnchecked = ((System.Drawing.Image)(resources.GetObject("TrianglesNormalRenderTgl.ImageUnchecked")));
      this.TrianglesNormalRenderTgl.Location = new System.Drawing.Point(375, 8);
      this.TrianglesNormalRenderTgl.Margin = new System.Windows.Forms.Padding(0, 8, 0, 0);
      this.TrianglesNormalRenderTgl.Name = "TrianglesNormalRenderTgl";
      this.TrianglesNormalRenderTgl.Size = new System.Drawing.Size(16, 16);
      this.TrianglesNormalRenderTgl.TabIndex = 16;
      this.toolTip1.SetToolTip(this.TrianglesNormalRenderTgl, "Show triangles natrual normal.\r\n\r\nThis can be different from the vertices normal" +
        "s\r\nwhen the mesh is an approximation of a curved\r\nsurface.\r\n");
      // 
      // SplinterLbl
      // 
      this.SplinterLbl.AutoSize = true;
      this.SplinterLbl.Checked = global::Pango.Properties.Settings.Default.MESH_EDGESPLINTER_COMPUTE;
      this.SplinterLbl.CheckState = System.Windows.Forms.CheckState.Checked;
      this.SplinterLbl.DataBindings.Add(new System.Windows.Forms.Binding("Checked", global::Pango.Properties.Settings.Default, "MESH_EDGESPLINTER_COMPUTE", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
      this.SplinterLbl.Dock = System.Windows.Forms.DockStyle.Fill;
      this.SplinterLbl.Location = new System.Drawing.Point(15, 25);
      this.SplinterLbl.Margin = new System.Windows.Forms.Padding(15, 0, 0, 0);
      this.SplinterLbl.Name = "SplinterLbl";
      this.SplinterLbl.Size = new System.Drawing.Size(65, 20);
      this.SplinterLbl.TabIndex = 15;
      this.SplinterLbl.Text = "Splinter";
      this.toolTip1.SetToolTip(this.SplinterLbl, "Triangles with at least one edge whose\r\nlegnth is below precision tolerance");
      // 
      // label15
      // 
      this.label15.AutoSize = true;
      this.label15.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label15.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.label15.Location = new System.Drawing.Point(355, 5);
      this.label15.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.label15.Name = "label15";
      this.label15.Size = new System.Drawing.Size(20, 20);
      this.label15.TabIndex = 7;
      this.label15.Text = "  ";
      this.label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // SplinterTB
      // 
      this.SplinterTB.Dock = System.Windows.Forms.DockStyle.Fill;
      this.SplinterTB.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.SplinterTB.Location = new System.Drawing.Point(94, 25);
      this.SplinterTB.Margin = new System.Windows.Forms.Padding(14, 0, 0, 0);
      this.SplinterTB.Name = "SplinterTB";
      this.SplinterTB.ReadOnly = true;
      this.SplinterTB.Size = new System.Drawing.Size(261, 20);
      this.SplinterTB.TabIndex = 11;
      this.SplinterTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      // 
      // SplinterRenderTgl
      // 
      this.SplinterRenderTgl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
      this.SplinterRenderTgl.BoundControl = null;
      this.SplinterRenderTgl.Checked = global::Pango.Properties.Settings.Default.MESH_EDGESPLINTER_RENDER;
      this.SplinterRenderTgl.Cursor = System.Windows.Forms.Cursors.Hand;
      this.SplinterRenderTgl.DataBindings.Add(new System.Windows.Forms.Binding("Checked", global::Pango.Properties.Settings.Default, "MESH_EDGESPLINTER_RENDER", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
      this.SplinterRenderTgl.Dock = System.Windows.Forms.DockStyle.Top;
      this.SplinterRenderTgl.ImageChecked = ((System.Drawing.Image)(resources.GetObject("SplinterRenderTgl.ImageChecked")));
      this.SplinterRenderTgl.ImageUnchecked = ((System.Drawing.Image)(resources.GetObject("SplinterRenderTgl.ImageUnchecked")));
      this.SplinterRenderTgl.Location = new System.Drawing.Point(375, 28);
      this.SplinterRenderTgl.Margin = new System.Windows.Forms.Padding(0, 3, 0, 0);
      this.SplinterRenderTgl.Name = "SplinterRenderTgl";
      this.SplinterRenderTgl.Size = new System.Drawing.Size(16, 16);
      this.SplinterRenderTgl.TabIndex = 16;
      this.toolTip1.SetToolTip(this.SplinterRenderTgl, "Show splinters\' small edges and information.");
      // 
      // VerticesRenderTgl
      // 
      this.VerticesRenderTgl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
      this.VerticesRenderTgl.BoundControl = null;
      this.VerticesRenderTgl.Checked = global::Pango.Properties.Settings.Default.MESH_VERTICES_RENDER;
      this.VerticesRenderTgl.Cursor = System.Windows.Forms.Cursors.Hand;
      this.VerticesRenderTgl.DataBindings.Add(new System.Windows.Forms.Binding("Checked", global::Pango.Properties.Settings.Default, "MESH_VERTICES_RENDER", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
      this.VerticesRenderTgl.Dock = System.Windows.Forms.DockStyle.Top;
      this.VerticesRenderTgl.ImageChecked = ((System.Drawing.Image)(resources.GetObject("VerticesRenderTgl.ImageChecked")));
      this.VerticesRenderTgl.ImageUnchecked = ((System.Drawing.Image)(resources.GetObject("VerticesRenderTgl.ImageUnchecked")));
      this.VerticesRenderTgl.Location = new System.Drawing.Point(375, 53);
      this.VerticesRenderTgl.Margin = new System.Windows.Forms.Padding(0, 8, 0, 0);
      this.VerticesRenderTgl.Name = "VerticesRenderTgl";
      this.VerticesRenderTgl.Size = new System.Drawing.Size(16, 16);
      this.VerticesRenderTgl.TabIndex = 16;
      this.toolTip1.SetToolTip(this.VerticesRenderTgl, "Show vertices with index");
      // 
      // EdgesRenderTgl
      // 
      this.EdgesRenderTgl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
      this.EdgesRenderTgl.BoundControl = null;
      this.EdgesRenderTgl.Checked = global::Pango.Properties.Settings.Default.MESH_EDGES_RENDER;
      this.EdgesRenderTgl.Cursor = System.Windows.Forms.Cursors.Hand;
      this.EdgesRenderTgl.DataBindings.Add(new System.Windows.Forms.Binding("Checked", global::Pango.Properties.Settings.Default, "MESH_EDGES_RENDER", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
      this.EdgesRenderTgl.Dock = System.Windows.Forms.DockStyle.Top;
      this.EdgesRenderTgl.ImageChecked = ((System.Drawing.Image)(resources.GetObject("EdgesRenderTgl.ImageChecked")));
      this.EdgesRenderTgl.ImageUnchecked = ((System.Drawing.Image)(resources.GetObject("EdgesRenderTgl.ImageUnchecked")));
      this.EdgesRenderTgl.Location = new System.Drawing.Point(375, 78);
      this.EdgesRenderTgl.Margin = new System.Windows.Forms.Padding(0, 8, 0, 0);
      this.EdgesRenderTgl.Name = "EdgesRenderTgl";
      this.EdgesRenderTgl.Size = new System.Drawing.Size(16, 16);
      this.EdgesRenderTgl.TabIndex = 16;
      this.toolTip1.SetToolTip(this.EdgesRenderTgl, "Show edges");
      // 
      // EdgesDetailsPnl
      // 
      this.EdgesDetailsPnl.AutoSize = true;
      this.EdgesDetailsPnl.ColumnCount = 4;
      this.MeshInfoPnl.SetColumnSpan(this.EdgesDetailsPnl, 4);
      this.EdgesDetailsPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80F));
      this.EdgesDetailsPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.EdgesDetailsPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20F));
      this.EdgesDetailsPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 16F));
      this.EdgesDetailsPnl.Controls.Add(this.FlipLbl, 0, 2);
      this.EdgesDetailsPnl.Controls.Add(this.OpenLbl, 0, 1);
      this.EdgesDetailsPnl.Controls.Add(this.ShadingEdgesCountTB, 1, 0);
      this.EdgesDetailsPnl.Controls.Add(this.OpenEdgesCountTB, 1, 1);
      this.EdgesDetailsPnl.Controls.Add(this.pictureBoxToggle5, 3, 0);
      this.EdgesDetailsPnl.Controls.Add(this.OpenEdgesRenderTgl, 3, 1);
      this.EdgesDetailsPnl.Controls.Add(this.label28, 2, 1);
      this.EdgesDetailsPnl.Controls.Add(this.FlipEdgesCountTB, 1, 2);
      this.EdgesDetailsPnl.Controls.Add(this.FlipEdgesRenderTgl, 3, 2);
      this.EdgesDetailsPnl.Controls.Add(this.label47, 0, 0);
      this.EdgesDetailsPnl.Dock = System.Windows.Forms.DockStyle.Top;
      this.EdgesDetailsPnl.Location = new System.Drawing.Point(0, 95);
      this.EdgesDetailsPnl.Margin = new System.Windows.Forms.Padding(0);
      this.EdgesDetailsPnl.Name = "EdgesDetailsPnl";
      this.EdgesDetailsPnl.Padding = new System.Windows.Forms.Padding(15, 3, 0, 0);
      this.EdgesDetailsPnl.RowCount = 3;
      this.EdgesDetailsPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.EdgesDetailsPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.EdgesDetailsPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.EdgesDetailsPnl.Size = new System.Drawing.Size(391, 63);
      this.EdgesDetailsPnl.TabIndex = 11;
      // 
      // FlipLbl
      // 
      this.FlipLbl.AutoSize = true;
      this.FlipLbl.Checked = global::Pango.Properties.Settings.Default.MESH_EDGEFLIP_COMPUTE;
      this.FlipLbl.CheckState = System.Windows.Forms.CheckState.Checked;
      this.FlipLbl.DataBindings.Add(new System.Windows.Forms.Binding("Checked", global::Pango.Properties.Settings.Default, "MESH_EDGEFLIP_COMPUTE", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
      this.FlipLbl.Dock = System.Windows.Forms.DockStyle.Fill;
      this.FlipLbl.Location = new System.Drawing.Point(15, 43);
      this.FlipLbl.Margin = new System.Windows.Forms.Padding(0);
      this.FlipLbl.Name = "FlipLbl";
      this.FlipLbl.Size = new System.Drawing.Size(80, 20);
      this.FlipLbl.TabIndex = 17;
      this.FlipLbl.Text = "Flipped";
      this.toolTip1.SetToolTip(this.FlipLbl, "Calculate open ended edges (single triangle).");
      // 
      // OpenLbl
      // 
      this.OpenLbl.AutoSize = true;
      this.OpenLbl.Checked = global::Pango.Properties.Settings.Default.MESH_EDGEOPEN_COMPUTE;
      this.OpenLbl.CheckState = System.Windows.Forms.CheckState.Checked;
      this.OpenLbl.DataBindings.Add(new System.Windows.Forms.Binding("Checked", global::Pango.Properties.Settings.Default, "MESH_EDGEOPEN_COMPUTE", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
      this.OpenLbl.Dock = System.Windows.Forms.DockStyle.Fill;
      this.OpenLbl.Location = new System.Drawing.Point(15, 23);
      this.OpenLbl.Margin = new System.Windows.Forms.Padding(0);
      this.OpenLbl.Name = "OpenLbl";
      this.OpenLbl.Size = new System.Drawing.Size(80, 20);
      this.OpenLbl.TabIndex = 15;
      this.OpenLbl.Text = "Open";
      this.toolTip1.SetToolTip(this.OpenLbl, "Calculate open ended edges (single triangle).");
      // 
      // ShadingEdgesCountTB
      // 
      this.ShadingEdgesCountTB.Dock = System.Windows.Forms.DockStyle.Fill;
      this.ShadingEdgesCountTB.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.ShadingEdgesCountTB.Location = new System.Drawing.Point(95, 3);
      this.ShadingEdgesCountTB.Margin = new System.Windows.Forms.Padding(0);
      this.ShadingEdgesCountTB.Name = "ShadingEdgesCountTB";
      this.ShadingEdgesCountTB.ReadOnly = true;
      this.ShadingEdgesCountTB.Size = new System.Drawing.Size(260, 20);
      this.ShadingEdgesCountTB.TabIndex = 11;
      this.ShadingEdgesCountTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      // 
      // OpenEdgesCountTB
      // 
      this.OpenEdgesCountTB.Dock = System.Windows.Forms.DockStyle.Fill;
      this.OpenEdgesCountTB.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.OpenEdgesCountTB.Location = new System.Drawing.Point(95, 23);
      this.OpenEdgesCountTB.Margin = new System.Windows.Forms.Padding(0);
      this.OpenEdgesCountTB.Name = "OpenEdgesCountTB";
      this.OpenEdgesCountTB.ReadOnly = true;
      this.OpenEdgesCountTB.Size = new System.Drawing.Size(260, 20);
      this.OpenEdgesCountTB.TabIndex = 11;
      this.OpenEdgesCountTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      // 
      // pictureBoxToggle5
      // 
      this.pictureBoxToggle5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
      this.pictureBoxToggle5.BoundControl = null;
      this.pictureBoxToggle5.Checked = global::Pango.Properties.Settings.Default.MESH_EDGESHADING_RENDER;
      this.pictureBoxToggle5.Cursor = System.Windows.Forms.Cursors.Hand;
      this.pictureBoxToggle5.DataBindings.Add(new System.Windows.Forms.Binding("Checked", global::Pango.Properties.Settings.Default, "MESH_EDGESHADING_RENDER", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
      this.pictureBoxToggle5.Dock = System.Windows.Forms.DockStyle.Top;
      this.pictureBoxToggle5.ImageChecked = ((System.Drawing.Image)(resources.GetObject("pictureBoxToggle5.ImageChecked")));
      this.pictureBoxToggle5.ImageUnchecked = ((System.Drawing.Image)(resources.GetObject("pictureBoxToggle5.ImageUnchecked")));
      this.pictureBoxToggle5.Location = new System.Drawing.Point(375, 6);
      this.pictureBoxToggle5.Margin = new System.Windows.Forms.Padding(0, 3, 0, 0);
      this.pictureBoxToggle5.Name = "pictureBoxToggle5";
      this.pictureBoxToggle5.Size = new System.Drawing.Size(16, 16);
      this.pictureBoxToggle5.TabIndex = 16;
      // 
      // OpenEdgesRenderTgl
      // 
      this.OpenEdgesRenderTgl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
      this.OpenEdgesRenderTgl.BoundControl = null;
      this.OpenEdgesRenderTgl.Checked = global::Pango.Properties.Settings.Default.MESH_EDGEOPEN_RENDER;
      this.OpenEdgesRenderTgl.Cursor = System.Windows.Forms.Cursors.Hand;
      this.OpenEdgesRenderTgl.DataBindings.Add(new System.Windows.Forms.Binding("Checked", global::Pango.Properties.Settings.Default, "MESH_EDGEOPEN_RENDER", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
      this.OpenEdgesRenderTgl.Dock = System.Windows.Forms.DockStyle.Top;
      this.OpenEdgesRenderTgl.ImageChecked = ((System.Drawing.Image)(resources.GetObject("OpenEdgesRenderTgl.ImageChecked")));
      this.OpenEdgesRenderTgl.ImageUnchecked = ((System.Drawing.Image)(resources.GetObject("OpenEdgesRenderTgl.ImageUnchecked")));
      this.OpenEdgesRenderTgl.Location = new System.Drawing.Point(375, 26);
      this.OpenEdgesRenderTgl.Margin = new System.Windows.Forms.Padding(0, 3, 0, 0);
      this.OpenEdgesRenderTgl.Name = "OpenEdgesRenderTgl";
      this.OpenEdgesRenderTgl.Size = new System.Drawing.Size(16, 16);
      this.OpenEdgesRenderTgl.TabIndex = 16;
      // 
      // label28
      // 
      this.label28.AutoSize = true;
      this.label28.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label28.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.label28.Location = new System.Drawing.Point(355, 28);
      this.label28.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.label28.Name = "label28";
      this.label28.Size = new System.Drawing.Size(20, 15);
      this.label28.TabIndex = 7;
      this.label28.Text = "  ";
      this.label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // FlipEdgesCountTB
      // 
      this.FlipEdgesCountTB.Dock = System.Windows.Forms.DockStyle.Fill;
      this.FlipEdgesCountTB.Font = new System.Drawing.Font("Consolas", 8.25F);
      this.FlipEdgesCountTB.Location = new System.Drawing.Point(95, 43);
      this.FlipEdgesCountTB.Margin = new System.Windows.Forms.Padding(0);
      this.FlipEdgesCountTB.Name = "FlipEdgesCountTB";
      this.FlipEdgesCountTB.ReadOnly = true;
      this.FlipEdgesCountTB.Size = new System.Drawing.Size(260, 20);
      this.FlipEdgesCountTB.TabIndex = 11;
      this.FlipEdgesCountTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      // 
      // FlipEdgesRenderTgl
      // 
      this.FlipEdgesRenderTgl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
      this.FlipEdgesRenderTgl.BoundControl = null;
      this.FlipEdgesRenderTgl.Checked = global::Pango.Properties.Settings.Default.MESH_EDGEFLIP_RENDER;
      this.FlipEdgesRenderTgl.Cursor = System.Windows.Forms.Cursors.Hand;
      this.FlipEdgesRenderTgl.DataBindings.Add(new System.Windows.Forms.Binding("Checked", global::Pango.Properties.Settings.Default, "MESH_EDGEFLIP_RENDER", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
      this.FlipEdgesRenderTgl.Dock = System.Windows.Forms.DockStyle.Top;
      this.FlipEdgesRenderTgl.ImageChecked = ((System.Drawing.Image)(resources.GetObject("FlipEdgesRenderTgl.ImageChecked")));
      this.FlipEdgesRenderTgl.ImageUnchecked = ((System.Drawing.Image)(resources.GetObject("FlipEdgesRenderTgl.ImageUnchecked")));
      this.FlipEdgesRenderTgl.Location = new System.Drawing.Point(375, 46);
      this.FlipEdgesRenderTgl.Margin = new System.Windows.Forms.Padding(0, 3, 0, 0);
      this.FlipEdgesRenderTgl.Name = "FlipEdgesRenderTgl";
      this.FlipEdgesRenderTgl.Size = new System.Drawing.Size(16, 16);
      this.FlipEdgesRenderTgl.TabIndex = 16;
      // 
      // label47
      // 
      this.label47.AutoSize = true;
      this.label47.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label47.Location = new System.Drawing.Point(15, 3);
      this.label47.Margin = new System.Windows.Forms.Padding(0, 0, 3, 0);
      this.label47.Name = "label47";
      this.label47.Size = new System.Drawing.Size(77, 20);
      this.label47.TabIndex = 18;
      this.label47.Text = "Shading";
      this.label47.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // EdgesLbl
      // 
      this.EdgesLbl.AutoSize = true;
      this.EdgesLbl.Checked = global::Pango.Properties.Settings.Default.MESH_EDGES_COMPUTE;
      this.EdgesLbl.CheckState = System.Windows.Forms.CheckState.Checked;
      this.EdgesLbl.DataBindings.Add(new System.Windows.Forms.Binding("Checked", global::Pango.Properties.Settings.Default, "MESH_EDGES_COMPUTE", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
      this.EdgesLbl.Dock = System.Windows.Forms.DockStyle.Fill;
      this.EdgesLbl.Location = new System.Drawing.Point(0, 75);
      this.EdgesLbl.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.EdgesLbl.Name = "EdgesLbl";
      this.EdgesLbl.Size = new System.Drawing.Size(80, 20);
      this.EdgesLbl.TabIndex = 15;
      this.EdgesLbl.Text = "Edges";
      // 
      // VerticeLbl
      // 
      this.VerticeLbl.AutoSize = true;
      this.VerticeLbl.Checked = global::Pango.Properties.Settings.Default.MESH_VERTICES_COMPUTE;
      this.VerticeLbl.DataBindings.Add(new System.Windows.Forms.Binding("Checked", global::Pango.Properties.Settings.Default, "MESH_VERTICES_COMPUTE", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
      this.VerticeLbl.Dock = System.Windows.Forms.DockStyle.Fill;
      this.VerticeLbl.Location = new System.Drawing.Point(0, 50);
      this.VerticeLbl.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.VerticeLbl.Name = "VerticeLbl";
      this.VerticeLbl.Size = new System.Drawing.Size(80, 20);
      this.VerticeLbl.TabIndex = 15;
      this.VerticeLbl.Text = "Vertices";
      // 
      // panel4
      // 
      this.panel4.AutoSize = true;
      this.panel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.panel4.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(180)))), ((int)(((byte)(150)))), ((int)(((byte)(130)))));
      this.tableLayoutPanel9.SetColumnSpan(this.panel4, 3);
      this.panel4.Dock = System.Windows.Forms.DockStyle.Fill;
      this.panel4.Location = new System.Drawing.Point(5, 28);
      this.panel4.Margin = new System.Windows.Forms.Padding(0);
      this.panel4.Name = "panel4";
      this.panel4.Padding = new System.Windows.Forms.Padding(0, 2, 0, 0);
      this.panel4.Size = new System.Drawing.Size(401, 2);
      this.panel4.TabIndex = 4;
      // 
      // WireframeTylt
      // 
      this.WireframeTylt.AutoSize = true;
      this.WireframeTylt.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.WireframeTylt.ColumnCount = 1;
      this.WireframeTylt.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.WireframeTylt.Controls.Add(this.WireframeIngoPnl, 0, 1);
      this.WireframeTylt.Controls.Add(this.tableLayoutPanel1, 0, 0);
      this.WireframeTylt.Dock = System.Windows.Forms.DockStyle.Top;
      this.WireframeTylt.Location = new System.Drawing.Point(0, 0);
      this.WireframeTylt.Name = "WireframeTylt";
      this.WireframeTylt.RowCount = 3;
      this.WireframeTylt.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.WireframeTylt.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.WireframeTylt.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.WireframeTylt.Size = new System.Drawing.Size(411, 90);
      this.WireframeTylt.TabIndex = 3;
      // 
      // WireframeIngoPnl
      // 
      this.WireframeIngoPnl.AutoSize = true;
      this.WireframeIngoPnl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.WireframeIngoPnl.ColumnCount = 4;
      this.WireframeIngoPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80F));
      this.WireframeIngoPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.WireframeIngoPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.WireframeIngoPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 16F));
      this.WireframeIngoPnl.Controls.Add(this.LinesLbl, 0, 0);
      this.WireframeIngoPnl.Controls.Add(this.LinesCountTB, 1, 0);
      this.WireframeIngoPnl.Controls.Add(this.LengthLbl, 0, 1);
      this.WireframeIngoPnl.Controls.Add(this.LengthTB, 1, 1);
      this.WireframeIngoPnl.Controls.Add(this.label5, 2, 1);
      this.WireframeIngoPnl.Controls.Add(this.LengthRenderTgl, 3, 1);
      this.WireframeIngoPnl.Dock = System.Windows.Forms.DockStyle.Top;
      this.WireframeIngoPnl.Location = new System.Drawing.Point(10, 30);
      this.WireframeIngoPnl.Margin = new System.Windows.Forms.Padding(10, 0, 10, 10);
      this.WireframeIngoPnl.Name = "WireframeIngoPnl";
      this.WireframeIngoPnl.RowCount = 2;
      this.WireframeIngoPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.WireframeIngoPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.WireframeIngoPnl.Size = new System.Drawing.Size(391, 50);
      this.WireframeIngoPnl.TabIndex = 2;
      // 
      // LengthLbl
      // 
      this.LengthLbl.AutoSize = true;
      this.LengthLbl.Checked = global::Pango.Properties.Settings.Default.WIRE_LENGTH_COMPUTE;
      this.LengthLbl.CheckState = System.Windows.Forms.CheckState.Checked;
      this.LengthLbl.DataBindings.Add(new System.Windows.Forms.Binding("Checked", global::Pango.Properties.Settings.Default, "WIRE_LENGTH_COMPUTE", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
      this.LengthLbl.Dock = System.Windows.Forms.DockStyle.Fill;
      this.LengthLbl.Location = new System.Drawing.Point(0, 30);
      this.LengthLbl.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.LengthLbl.Name = "LengthLbl";
      this.LengthLbl.Size = new System.Drawing.Size(80, 20);
      this.LengthLbl.TabIndex = 15;
      this.LengthLbl.Text = "Length";
      // 
      // LengthRenderTgl
      // 
      this.LengthRenderTgl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
      this.LengthRenderTgl.BoundControl = null;
      this.LengthRenderTgl.Checked = global::Pango.Properties.Settings.Default.WIRE_LENGTH_RENDER;
      this.LengthRenderTgl.Cursor = System.Windows.Forms.Cursors.Hand;
      this.LengthRenderTgl.DataBindings.Add(new System.Windows.Forms.Binding("Checked", global::Pango.Properties.Settings.Default, "WIRE_LENGTH_RENDER", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
      this.LengthRenderTgl.Dock = System.Windows.Forms.DockStyle.Top;
      this.LengthRenderTgl.ImageChecked = ((System.Drawing.Image)(resources.GetObject("LengthRenderTgl.ImageChecked")));
      this.LengthRenderTgl.ImageUnchecked = ((System.Drawing.Image)(resources.GetObject("LengthRenderTgl.ImageUnchecked")));
      this.LengthRenderTgl.Location = new System.Drawing.Point(375, 33);
      this.LengthRenderTgl.Margin = new System.Windows.Forms.Padding(0, 8, 0, 0);
      this.LengthRenderTgl.Name = "LengthRenderTgl";
      this.LengthRenderTgl.Size = new System.Drawing.Size(16, 16);
      this.LengthRenderTgl.TabIndex = 16;
      // 
      // tableLayoutPanel1
      // 
      this.tableLayoutPanel1.AutoSize = true;
      this.tableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.tableLayoutPanel1.BackColor = System.Drawing.SystemColors.Control;
      this.tableLayoutPanel1.ColumnCount = 3;
      this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.tableLayoutPanel1.Controls.Add(this.LineFragCntLbl, 2, 0);
      this.tableLayoutPanel1.Controls.Add(this.Label1, 1, 0);
      this.tableLayoutPanel1.Controls.Add(this.WireframeExpander, 0, 0);
      this.tableLayoutPanel1.Controls.Add(this.panel2, 0, 1);
      this.tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top;
      this.tableLayoutPanel1.Location = new System.Drawing.Point(0, 0);
      this.tableLayoutPanel1.Margin = new System.Windows.Forms.Padding(0);
      this.tableLayoutPanel1.Name = "tableLayoutPanel1";
      this.tableLayoutPanel1.Padding = new System.Windows.Forms.Padding(5, 5, 5, 0);
      this.tableLayoutPanel1.RowCount = 2;
      this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.tableLayoutPanel1.Size = new System.Drawing.Size(411, 30);
      this.tableLayoutPanel1.TabIndex = 4;
      // 
      // LineFragCntLbl
      // 
      this.LineFragCntLbl.AutoSize = true;
      this.LineFragCntLbl.Dock = System.Windows.Forms.DockStyle.Fill;
      this.LineFragCntLbl.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.LineFragCntLbl.Location = new System.Drawing.Point(388, 5);
      this.LineFragCntLbl.Margin = new System.Windows.Forms.Padding(0, 0, 3, 0);
      this.LineFragCntLbl.Name = "LineFragCntLbl";
      this.LineFragCntLbl.Padding = new System.Windows.Forms.Padding(0, 5, 0, 5);
      this.LineFragCntLbl.Size = new System.Drawing.Size(15, 23);
      this.LineFragCntLbl.TabIndex = 1;
      this.LineFragCntLbl.Text = "#";
      this.LineFragCntLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // WireframeExpander
      // 
      this.WireframeExpander.BoundControl = this.WireframeIngoPnl;
      this.WireframeExpander.Checked = true;
      this.WireframeExpander.Cursor = System.Windows.Forms.Cursors.Hand;
      this.WireframeExpander.Dock = System.Windows.Forms.DockStyle.Fill;
      this.WireframeExpander.ImageChecked = global::Pango.Properties.Resources.Up;
      this.WireframeExpander.ImageUnchecked = global::Pango.Properties.Resources.Down;
      this.WireframeExpander.Location = new System.Drawing.Point(8, 10);
      this.WireframeExpander.Margin = new System.Windows.Forms.Padding(3, 5, 3, 6);
      this.WireframeExpander.Name = "WireframeExpander";
      this.WireframeExpander.Size = new System.Drawing.Size(12, 12);
      this.WireframeExpander.TabIndex = 3;
      this.WireframeExpander.Text = "pictureBoxToggle1";
      // 
      // panel2
      // 
      this.panel2.AutoSize = true;
      this.panel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.panel2.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(180)))), ((int)(((byte)(150)))), ((int)(((byte)(130)))));
      this.tableLayoutPanel1.SetColumnSpan(this.panel2, 3);
      this.panel2.Dock = System.Windows.Forms.DockStyle.Fill;
      this.panel2.Location = new System.Drawing.Point(5, 28);
      this.panel2.Margin = new System.Windows.Forms.Padding(0);
      this.panel2.Name = "panel2";
      this.panel2.Padding = new System.Windows.Forms.Padding(0, 2, 0, 0);
      this.panel2.Size = new System.Drawing.Size(401, 2);
      this.panel2.TabIndex = 4;
      // 
      // numericUpDown1
      // 
      this.numericUpDown1.Dock = System.Windows.Forms.DockStyle.Bottom;
      this.numericUpDown1.Location = new System.Drawing.Point(0, 561);
      this.numericUpDown1.Margin = new System.Windows.Forms.Padding(0, 20, 0, 0);
      this.numericUpDown1.Maximum = new decimal(new int[] {
            10000,
            0,
            0,
            0});
      this.numericUpDown1.Minimum = new decimal(new int[] {
            1,
            0,
            0,
            -2147483648});
      this.numericUpDown1.Name = "numericUpDown1";
      this.numericUpDown1.Size = new System.Drawing.Size(428, 20);
      this.numericUpDown1.TabIndex = 7;
      this.numericUpDown1.Value = new decimal(new int[] {
            1,
            0,
            0,
            -2147483648});
      this.numericUpDown1.Visible = false;
      this.numericUpDown1.ValueChanged += new System.EventHandler(this.numericUpDown1_ValueChanged);
      // 
      // contextMenuStrip1
      // 
      this.contextMenuStrip1.Name = "contextMenuStrip1";
      this.contextMenuStrip1.Size = new System.Drawing.Size(61, 4);
      // 
      // settingPnl
      // 
      this.settingPnl.AutoSize = true;
      this.settingPnl.BackColor = System.Drawing.SystemColors.Control;
      this.settingPnl.ColumnCount = 3;
      this.settingPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.settingPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.settingPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 282F));
      this.settingPnl.Controls.Add(this.LabelBackgroundCBx, 2, 2);
      this.settingPnl.Controls.Add(this.label7, 0, 1);
      this.settingPnl.Controls.Add(this.SelectOnClickCBx, 0, 0);
      this.settingPnl.Controls.Add(this.label3, 0, 2);
      this.settingPnl.Controls.Add(this.PersistRenderCB, 1, 1);
      this.settingPnl.Controls.Add(this.FontHeightNud, 1, 2);
      this.settingPnl.Dock = System.Windows.Forms.DockStyle.Top;
      this.settingPnl.Location = new System.Drawing.Point(0, 32);
      this.settingPnl.Name = "settingPnl";
      this.settingPnl.Padding = new System.Windows.Forms.Padding(5);
      this.settingPnl.RowCount = 3;
      this.settingPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.settingPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.settingPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.settingPnl.Size = new System.Drawing.Size(428, 86);
      this.settingPnl.TabIndex = 7;
      this.settingPnl.Visible = false;
      // 
      // LabelBackgroundCBx
      // 
      this.LabelBackgroundCBx.AutoSize = true;
      this.LabelBackgroundCBx.Dock = System.Windows.Forms.DockStyle.Fill;
      this.LabelBackgroundCBx.Location = new System.Drawing.Point(144, 58);
      this.LabelBackgroundCBx.Name = "LabelBackgroundCBx";
      this.LabelBackgroundCBx.Size = new System.Drawing.Size(276, 20);
      this.LabelBackgroundCBx.TabIndex = 6;
      this.LabelBackgroundCBx.Text = "Background";
      this.LabelBackgroundCBx.UseVisualStyleBackColor = true;
      this.LabelBackgroundCBx.CheckedChanged += new System.EventHandler(this.LabelBackgroundCBx_CheckedChanged);
      // 
      // label7
      // 
      this.label7.AutoSize = true;
      this.label7.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label7.Location = new System.Drawing.Point(6, 28);
      this.label7.Margin = new System.Windows.Forms.Padding(1, 0, 3, 0);
      this.label7.Name = "label7";
      this.label7.Size = new System.Drawing.Size(57, 27);
      this.label7.TabIndex = 1;
      this.label7.Text = "Overlay";
      this.label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // SelectOnClickCBx
      // 
      this.SelectOnClickCBx.AutoSize = true;
      this.settingPnl.SetColumnSpan(this.SelectOnClickCBx, 3);
      this.SelectOnClickCBx.Dock = System.Windows.Forms.DockStyle.Fill;
      this.SelectOnClickCBx.Location = new System.Drawing.Point(8, 8);
      this.SelectOnClickCBx.Name = "SelectOnClickCBx";
      this.SelectOnClickCBx.Size = new System.Drawing.Size(412, 17);
      this.SelectOnClickCBx.TabIndex = 2;
      this.SelectOnClickCBx.Text = "Select On Click";
      this.SelectOnClickCBx.UseVisualStyleBackColor = true;
      this.SelectOnClickCBx.CheckedChanged += new System.EventHandler(this.SelectOnClickMI_Click);
      // 
      // label3
      // 
      this.label3.AutoSize = true;
      this.label3.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label3.Location = new System.Drawing.Point(6, 55);
      this.label3.Margin = new System.Windows.Forms.Padding(1, 0, 3, 0);
      this.label3.Name = "label3";
      this.label3.Size = new System.Drawing.Size(57, 26);
      this.label3.TabIndex = 3;
      this.label3.Text = "Label Font";
      this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // PersistRenderCB
      // 
      this.settingPnl.SetColumnSpan(this.PersistRenderCB, 2);
      this.PersistRenderCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
      this.PersistRenderCB.FormattingEnabled = true;
      this.PersistRenderCB.Location = new System.Drawing.Point(69, 31);
      this.PersistRenderCB.Name = "PersistRenderCB";
      this.PersistRenderCB.Size = new System.Drawing.Size(177, 21);
      this.PersistRenderCB.TabIndex = 4;
      // 
      // FontHeightNud
      // 
      this.FontHeightNud.Location = new System.Drawing.Point(69, 58);
      this.FontHeightNud.Minimum = new decimal(new int[] {
            6,
            0,
            0,
            0});
      this.FontHeightNud.Name = "FontHeightNud";
      this.FontHeightNud.Size = new System.Drawing.Size(69, 20);
      this.FontHeightNud.TabIndex = 5;
      this.FontHeightNud.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
      this.FontHeightNud.Value = new decimal(new int[] {
            6,
            0,
            0,
            0});
      this.FontHeightNud.ValueChanged += new System.EventHandler(this.FontHeightNud_ValueChanged);
      // 
      // PangoDockPaneUC
      // 
      this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
      this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
      this.BackColor = System.Drawing.SystemColors.Window;
      this.Controls.Add(this.MenusPnl);
      this.Controls.Add(this.settingPnl);
      this.Controls.Add(this.PickerPnl);
      this.Controls.Add(this.numericUpDown1);
      this.Name = "PangoDockPaneUC";
      this.Size = new System.Drawing.Size(428, 581);
      this.HelpRequested += new System.Windows.Forms.HelpEventHandler(this.PangoDockPaneUC_HelpRequested);
      this.VolmeWarningContainer.ResumeLayout(false);
      this.VolmeWarningContainer.PerformLayout();
      this.MatchWarningPnl.ResumeLayout(false);
      this.MatchWarningPnl.PerformLayout();
      this.PickerPnl.ResumeLayout(false);
      this.PickerPnl.PerformLayout();
      this.MenusPnl.ResumeLayout(false);
      this.MenusPnl.PerformLayout();
      this.MathTylt.ResumeLayout(false);
      this.MathTylt.PerformLayout();
      this.tableLayoutPanel4.ResumeLayout(false);
      this.tableLayoutPanel4.PerformLayout();
      this.tableLayoutPanel6.ResumeLayout(false);
      this.ChainageTylt.ResumeLayout(false);
      this.ChainageTylt.PerformLayout();
      this.ChainageExpanderHeader.ResumeLayout(false);
      this.ChainageExpanderHeader.PerformLayout();
      this.ChainageExpanderPnl.ResumeLayout(false);
      this.ChainageExpanderPnl.PerformLayout();
      this.OutlineTylt.ResumeLayout(false);
      this.OutlineTylt.PerformLayout();
      this.OutlineInfoPnl.ResumeLayout(false);
      this.OutlineInfoPnl.PerformLayout();
      this.tableLayoutPanel5.ResumeLayout(false);
      this.tableLayoutPanel5.PerformLayout();
      this.PolygonInfoPnl.ResumeLayout(false);
      this.PolygonInfoPnl.PerformLayout();
      this.OutlineOptimizeParamPnl.ResumeLayout(false);
      this.OutlineOptimizeParamPnl.PerformLayout();
      ((System.ComponentModel.ISupportInitialize)(this.PolyMaxSagNud)).EndInit();
      this.OutlineOptimisePnl.ResumeLayout(false);
      this.OutlineOptimisePnl.PerformLayout();
      this.OutlinePnl.ResumeLayout(false);
      this.OutlinePnl.PerformLayout();
      ((System.ComponentModel.ISupportInitialize)(this.pictureBox3)).EndInit();
      this.QTOTylt.ResumeLayout(false);
      this.QTOTylt.PerformLayout();
      this.tableLayoutPanel3.ResumeLayout(false);
      this.tableLayoutPanel3.PerformLayout();
      this.QuantificationinfoPnl.ResumeLayout(false);
      this.QuantificationinfoPnl.PerformLayout();
      this.CoGCoordsTlyt.ResumeLayout(false);
      this.CoGCoordsTlyt.PerformLayout();
      this.AreaDetailsPnl.ResumeLayout(false);
      this.AreaDetailsPnl.PerformLayout();
      this.tableLayoutPanel2.ResumeLayout(false);
      this.tableLayoutPanel2.PerformLayout();
      ((System.ComponentModel.ISupportInitialize)(this.pictureBox2)).EndInit();
      this.MeshTylt.ResumeLayout(false);
      this.MeshTylt.PerformLayout();
      this.tableLayoutPanel9.ResumeLayout(false);
      this.tableLayoutPanel9.PerformLayout();
      this.MeshInfoPnl.ResumeLayout(false);
      this.MeshInfoPnl.PerformLayout();
      this.EdgesDetailsPnl.ResumeLayout(false);
      this.EdgesDetailsPnl.PerformLayout();
      this.WireframeTylt.ResumeLayout(false);
      this.WireframeTylt.PerformLayout();
      this.WireframeIngoPnl.ResumeLayout(false);
      this.WireframeIngoPnl.PerformLayout();
      this.tableLayoutPanel1.ResumeLayout(false);
      this.tableLayoutPanel1.PerformLayout();
      ((System.ComponentModel.ISupportInitialize)(this.numericUpDown1)).EndInit();
      this.settingPnl.ResumeLayout(false);
      this.settingPnl.PerformLayout();
      ((System.ComponentModel.ISupportInitialize)(this.FontHeightNud)).EndInit();
      this.ResumeLayout(false);
      this.PerformLayout();

    }
  }
}
