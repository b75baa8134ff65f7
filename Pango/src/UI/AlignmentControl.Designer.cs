namespace Pango.UI
{
  partial class AlignmentControl
  {
    /// <summary>
    /// Required designer variable.
    /// </summary>
    private System.ComponentModel.IContainer components = null;

    /// <summary>
    /// Clean up any resources being used.
    /// </summary>
    /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
    protected override void Dispose(bool disposing)
    {
      if (disposing && (components != null))
      {
        components.Dispose();
      }
      base.Dispose(disposing);
    }

    #region Component Designer generated code

    /// <summary>
    /// Required method for Designer support.
    /// </summary>
    private void InitializeComponent()
    {
      this.components = new System.ComponentModel.Container();
      this.ChainageTB = new System.Windows.Forms.TextBox();
      this.label1 = new System.Windows.Forms.Label();
      this.HeaderChainageLbl = new System.Windows.Forms.Label();
      this.HeaderOffsetLbl = new System.Windows.Forms.Label();
      this.label5 = new System.Windows.Forms.Label();
      this.OffsetTB = new System.Windows.Forms.TextBox();
      this.LeftCBx = new System.Windows.Forms.CheckBox();
      this.OverlayLabelCBx = new System.Windows.Forms.CheckBox();
      this.OverlayAlignmentCBx = new System.Windows.Forms.CheckBox();
      this.ChainStartNud = new System.Windows.Forms.NumericUpDown();
      this.label6 = new System.Windows.Forms.Label();
      this.labelOffsetNud = new System.Windows.Forms.NumericUpDown();
      this.RLLbl = new System.Windows.Forms.Label();
      this.FromToCBx = new System.Windows.Forms.CheckBox();
      this.label9 = new System.Windows.Forms.Label();
      this.MainTT = new System.Windows.Forms.ToolTip(this.components);
      this.UpdateBtn = new System.Windows.Forms.Button();
      this.InvertBtn = new System.Windows.Forms.Button();
      this.ChainSnapBtn = new System.Windows.Forms.Button();
      this.HeaderPnl = new System.Windows.Forms.TableLayoutPanel();
      this.ControlsPnl = new System.Windows.Forms.TableLayoutPanel();
      this.DeleteBtn = new System.Windows.Forms.Button();
      this.OverlayOptionsPnl = new System.Windows.Forms.TableLayoutPanel();
      this.FarNearCBx = new System.Windows.Forms.CheckBox();
      this.LabelOptionsPnl = new System.Windows.Forms.TableLayoutPanel();
      this.label10 = new System.Windows.Forms.Label();
      this.label8 = new System.Windows.Forms.Label();
      this.label7 = new System.Windows.Forms.Label();
      this.SpacingNud = new System.Windows.Forms.NumericUpDown();
      this.label2 = new System.Windows.Forms.Label();
      this.tableLayoutPanel3 = new System.Windows.Forms.TableLayoutPanel();
      this.label4 = new System.Windows.Forms.Label();
      this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
      this.tableLayoutPanel2 = new System.Windows.Forms.TableLayoutPanel();
      this.label11 = new System.Windows.Forms.Label();
      this.label3 = new System.Windows.Forms.Label();
      this.panel1 = new System.Windows.Forms.Panel();
      this.OverlayModeCB = new Pango.UI.ReactiveComboBox();
      this.ToggleBtn = new Pango.UI.PictureBoxToggle();
      this.NameLbl = new Pango.UI.LabelEditable();
      ((System.ComponentModel.ISupportInitialize)(this.ChainStartNud)).BeginInit();
      ((System.ComponentModel.ISupportInitialize)(this.labelOffsetNud)).BeginInit();
      this.HeaderPnl.SuspendLayout();
      this.ControlsPnl.SuspendLayout();
      this.OverlayOptionsPnl.SuspendLayout();
      this.LabelOptionsPnl.SuspendLayout();
      ((System.ComponentModel.ISupportInitialize)(this.SpacingNud)).BeginInit();
      this.tableLayoutPanel3.SuspendLayout();
      this.tableLayoutPanel1.SuspendLayout();
      this.tableLayoutPanel2.SuspendLayout();
      this.SuspendLayout();
      // 
      // ChainageTB
      // 
      this.ChainageTB.BackColor = System.Drawing.SystemColors.Window;
      this.ChainageTB.Dock = System.Windows.Forms.DockStyle.Fill;
      this.ChainageTB.Font = new System.Drawing.Font("Consolas", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.ChainageTB.Location = new System.Drawing.Point(102, 14);
      this.ChainageTB.Margin = new System.Windows.Forms.Padding(0);
      this.ChainageTB.Name = "ChainageTB";
      this.ChainageTB.ReadOnly = true;
      this.ChainageTB.Size = new System.Drawing.Size(64, 20);
      this.ChainageTB.TabIndex = 1;
      this.ChainageTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      // 
      // label1
      // 
      this.label1.AutoSize = true;
      this.label1.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label1.Font = new System.Drawing.Font("Consolas", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.label1.Location = new System.Drawing.Point(166, 19);
      this.label1.Margin = new System.Windows.Forms.Padding(0, 5, 3, 0);
      this.label1.Name = "label1";
      this.label1.Size = new System.Drawing.Size(19, 16);
      this.label1.TabIndex = 2;
      this.label1.Text = "km";
      // 
      // HeaderChainageLbl
      // 
      this.HeaderChainageLbl.AutoSize = true;
      this.HeaderChainageLbl.Font = new System.Drawing.Font("Microsoft Sans Serif", 6F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.HeaderChainageLbl.ForeColor = System.Drawing.SystemColors.ControlDark;
      this.HeaderChainageLbl.Location = new System.Drawing.Point(105, 5);
      this.HeaderChainageLbl.Name = "HeaderChainageLbl";
      this.HeaderChainageLbl.Size = new System.Drawing.Size(37, 9);
      this.HeaderChainageLbl.TabIndex = 3;
      this.HeaderChainageLbl.Text = "Chainage";
      // 
      // HeaderOffsetLbl
      // 
      this.HeaderOffsetLbl.AutoSize = true;
      this.HeaderOffsetLbl.Font = new System.Drawing.Font("Microsoft Sans Serif", 6F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.HeaderOffsetLbl.ForeColor = System.Drawing.SystemColors.ControlDark;
      this.HeaderOffsetLbl.Location = new System.Drawing.Point(207, 5);
      this.HeaderOffsetLbl.Name = "HeaderOffsetLbl";
      this.HeaderOffsetLbl.Size = new System.Drawing.Size(25, 9);
      this.HeaderOffsetLbl.TabIndex = 6;
      this.HeaderOffsetLbl.Text = "Offset";
      // 
      // label5
      // 
      this.label5.AutoSize = true;
      this.label5.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label5.Font = new System.Drawing.Font("Consolas", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.label5.Location = new System.Drawing.Point(267, 19);
      this.label5.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
      this.label5.Name = "label5";
      this.label5.Size = new System.Drawing.Size(13, 16);
      this.label5.TabIndex = 5;
      this.label5.Text = "m";
      // 
      // OffsetTB
      // 
      this.OffsetTB.BackColor = System.Drawing.SystemColors.Window;
      this.OffsetTB.Dock = System.Windows.Forms.DockStyle.Fill;
      this.OffsetTB.Font = new System.Drawing.Font("Consolas", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.OffsetTB.Location = new System.Drawing.Point(204, 14);
      this.OffsetTB.Margin = new System.Windows.Forms.Padding(0);
      this.OffsetTB.Name = "OffsetTB";
      this.OffsetTB.ReadOnly = true;
      this.OffsetTB.Size = new System.Drawing.Size(63, 20);
      this.OffsetTB.TabIndex = 4;
      this.OffsetTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      // 
      // LeftCBx
      // 
      this.LeftCBx.AutoSize = true;
      this.LabelOptionsPnl.SetColumnSpan(this.LeftCBx, 2);
      this.LeftCBx.Location = new System.Drawing.Point(3, 58);
      this.LeftCBx.Margin = new System.Windows.Forms.Padding(3, 6, 0, 3);
      this.LeftCBx.Name = "LeftCBx";
      this.LeftCBx.Size = new System.Drawing.Size(114, 17);
      this.LeftCBx.TabIndex = 7;
      this.LeftCBx.Text = "Display on the Left";
      this.LeftCBx.UseVisualStyleBackColor = true;
      // 
      // OverlayLabelCBx
      // 
      this.OverlayLabelCBx.AutoSize = true;
      this.OverlayLabelCBx.Location = new System.Drawing.Point(20, 36);
      this.OverlayLabelCBx.Margin = new System.Windows.Forms.Padding(0, 6, 0, 3);
      this.OverlayLabelCBx.Name = "OverlayLabelCBx";
      this.OverlayLabelCBx.Size = new System.Drawing.Size(95, 17);
      this.OverlayLabelCBx.TabIndex = 8;
      this.OverlayLabelCBx.Text = "Ticks && Labels";
      this.OverlayLabelCBx.UseVisualStyleBackColor = true;
      // 
      // OverlayAlignmentCBx
      // 
      this.OverlayAlignmentCBx.AutoSize = true;
      this.OverlayAlignmentCBx.Location = new System.Drawing.Point(20, 10);
      this.OverlayAlignmentCBx.Margin = new System.Windows.Forms.Padding(0, 10, 3, 3);
      this.OverlayAlignmentCBx.Name = "OverlayAlignmentCBx";
      this.OverlayAlignmentCBx.Size = new System.Drawing.Size(72, 17);
      this.OverlayAlignmentCBx.TabIndex = 9;
      this.OverlayAlignmentCBx.Text = "Alignment";
      this.OverlayAlignmentCBx.UseVisualStyleBackColor = true;
      // 
      // ChainStartNud
      // 
      this.ChainStartNud.DecimalPlaces = 3;
      this.ChainStartNud.Font = new System.Drawing.Font("Consolas", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.ChainStartNud.Increment = new decimal(new int[] { 10, 0, 0, 0 });
      this.ChainStartNud.Location = new System.Drawing.Point(60, 2);
      this.ChainStartNud.Margin = new System.Windows.Forms.Padding(0, 2, 3, 0);
      this.ChainStartNud.Maximum = new decimal(new int[] { 1000000000, 0, 0, 0 });
      this.ChainStartNud.Minimum = new decimal(new int[] { 1000000000, 0, 0, -2147483648 });
      this.ChainStartNud.Name = "ChainStartNud";
      this.ChainStartNud.Size = new System.Drawing.Size(116, 20);
      this.ChainStartNud.TabIndex = 10;
      this.ChainStartNud.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      this.ChainStartNud.ThousandsSeparator = true;
      // 
      // label6
      // 
      this.label6.AutoSize = true;
      this.label6.Location = new System.Drawing.Point(3, 4);
      this.label6.Margin = new System.Windows.Forms.Padding(3, 4, 0, 3);
      this.label6.Name = "label6";
      this.label6.Size = new System.Drawing.Size(41, 13);
      this.label6.TabIndex = 13;
      this.label6.Text = "Start at";
      // 
      // labelOffsetNud
      // 
      this.labelOffsetNud.DecimalPlaces = 3;
      this.labelOffsetNud.Font = new System.Drawing.Font("Consolas", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.labelOffsetNud.Increment = new decimal(new int[] { 10, 0, 0, 0 });
      this.labelOffsetNud.Location = new System.Drawing.Point(49, 29);
      this.labelOffsetNud.Margin = new System.Windows.Forms.Padding(0, 3, 3, 3);
      this.labelOffsetNud.Maximum = new decimal(new int[] { 1000, 0, 0, 0 });
      this.labelOffsetNud.Name = "labelOffsetNud";
      this.labelOffsetNud.Size = new System.Drawing.Size(100, 20);
      this.labelOffsetNud.TabIndex = 14;
      this.labelOffsetNud.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      this.labelOffsetNud.ThousandsSeparator = true;
      // 
      // RLLbl
      // 
      this.RLLbl.AutoSize = true;
      this.RLLbl.Dock = System.Windows.Forms.DockStyle.Fill;
      this.RLLbl.Font = new System.Drawing.Font("Consolas", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.RLLbl.Location = new System.Drawing.Point(191, 19);
      this.RLLbl.Margin = new System.Windows.Forms.Padding(3, 5, 0, 3);
      this.RLLbl.Name = "RLLbl";
      this.RLLbl.Size = new System.Drawing.Size(13, 13);
      this.RLLbl.TabIndex = 16;
      this.RLLbl.Text = " ";
      // 
      // FromToCBx
      // 
      this.FromToCBx.AutoSize = true;
      this.FromToCBx.Location = new System.Drawing.Point(20, 142);
      this.FromToCBx.Margin = new System.Windows.Forms.Padding(0, 8, 3, 3);
      this.FromToCBx.Name = "FromToCBx";
      this.FromToCBx.Size = new System.Drawing.Size(67, 17);
      this.FromToCBx.TabIndex = 19;
      this.FromToCBx.Text = "From/To";
      this.FromToCBx.UseVisualStyleBackColor = true;
      // 
      // label9
      // 
      this.label9.AutoSize = true;
      this.label9.Location = new System.Drawing.Point(3, 21);
      this.label9.Margin = new System.Windows.Forms.Padding(3, 4, 3, 0);
      this.label9.Name = "label9";
      this.label9.Size = new System.Drawing.Size(41, 13);
      this.label9.TabIndex = 20;
      this.label9.Text = "Display";
      // 
      // UpdateBtn
      // 
      this.UpdateBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
      this.UpdateBtn.Cursor = System.Windows.Forms.Cursors.Default;
      this.UpdateBtn.FlatAppearance.BorderSize = 0;
      this.UpdateBtn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
      this.UpdateBtn.Location = new System.Drawing.Point(60, 17);
      this.UpdateBtn.Margin = new System.Windows.Forms.Padding(0);
      this.UpdateBtn.Name = "UpdateBtn";
      this.UpdateBtn.Size = new System.Drawing.Size(81, 23);
      this.UpdateBtn.TabIndex = 11;
      this.UpdateBtn.Text = "Update";
      this.MainTT.SetToolTip(this.UpdateBtn, "Replace the alignment geometry\r\nwith the current selection");
      this.UpdateBtn.UseVisualStyleBackColor = true;
      this.UpdateBtn.Click += new System.EventHandler(this.UpdateBtn_Click);
      // 
      // InvertBtn
      // 
      this.InvertBtn.BackgroundImage = global::Pango.Properties.Resources.Swap_Vertical;
      this.InvertBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
      this.InvertBtn.Cursor = System.Windows.Forms.Cursors.Hand;
      this.InvertBtn.Dock = System.Windows.Forms.DockStyle.Top;
      this.InvertBtn.FlatAppearance.BorderSize = 0;
      this.InvertBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
      this.InvertBtn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
      this.InvertBtn.Location = new System.Drawing.Point(199, 0);
      this.InvertBtn.Margin = new System.Windows.Forms.Padding(0);
      this.InvertBtn.Name = "InvertBtn";
      this.InvertBtn.Size = new System.Drawing.Size(20, 23);
      this.InvertBtn.TabIndex = 11;
      this.MainTT.SetToolTip(this.InvertBtn, "Invert the alignment orientation");
      this.InvertBtn.UseVisualStyleBackColor = true;
      this.InvertBtn.Click += new System.EventHandler(this.invertBtn_Click);
      // 
      // ChainSnapBtn
      // 
      this.ChainSnapBtn.BackgroundImage = global::Pango.Properties.Resources.CrossHair;
      this.ChainSnapBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
      this.ChainSnapBtn.Cursor = System.Windows.Forms.Cursors.Hand;
      this.ChainSnapBtn.Dock = System.Windows.Forms.DockStyle.Top;
      this.ChainSnapBtn.FlatAppearance.BorderSize = 0;
      this.ChainSnapBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
      this.ChainSnapBtn.Location = new System.Drawing.Point(182, 0);
      this.ChainSnapBtn.Margin = new System.Windows.Forms.Padding(3, 0, 2, 0);
      this.ChainSnapBtn.Name = "ChainSnapBtn";
      this.ChainSnapBtn.Size = new System.Drawing.Size(15, 23);
      this.ChainSnapBtn.TabIndex = 12;
      this.MainTT.SetToolTip(this.ChainSnapBtn, "Snap to point with known\r\nchainage value");
      this.ChainSnapBtn.UseVisualStyleBackColor = true;
      this.ChainSnapBtn.Click += new System.EventHandler(this.ChainSnapBtn_Click);
      // 
      // HeaderPnl
      // 
      this.HeaderPnl.AutoSize = true;
      this.HeaderPnl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.HeaderPnl.ColumnCount = 8;
      this.HeaderPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.HeaderPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.HeaderPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.HeaderPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.HeaderPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.HeaderPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.HeaderPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.HeaderPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.HeaderPnl.Controls.Add(this.ToggleBtn, 0, 1);
      this.HeaderPnl.Controls.Add(this.HeaderChainageLbl, 2, 0);
      this.HeaderPnl.Controls.Add(this.ChainageTB, 2, 1);
      this.HeaderPnl.Controls.Add(this.label1, 3, 1);
      this.HeaderPnl.Controls.Add(this.RLLbl, 4, 1);
      this.HeaderPnl.Controls.Add(this.OffsetTB, 5, 1);
      this.HeaderPnl.Controls.Add(this.label5, 7, 1);
      this.HeaderPnl.Controls.Add(this.HeaderOffsetLbl, 5, 0);
      this.HeaderPnl.Controls.Add(this.NameLbl, 1, 1);
      this.HeaderPnl.Dock = System.Windows.Forms.DockStyle.Top;
      this.HeaderPnl.Location = new System.Drawing.Point(0, 0);
      this.HeaderPnl.Name = "HeaderPnl";
      this.HeaderPnl.Padding = new System.Windows.Forms.Padding(0, 5, 0, 5);
      this.HeaderPnl.RowCount = 2;
      this.HeaderPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.HeaderPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.HeaderPnl.Size = new System.Drawing.Size(280, 40);
      this.HeaderPnl.TabIndex = 25;
      // 
      // ControlsPnl
      // 
      this.ControlsPnl.AutoSize = true;
      this.ControlsPnl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.ControlsPnl.BackColor = System.Drawing.SystemColors.Window;
      this.ControlsPnl.ColumnCount = 1;
      this.ControlsPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.ControlsPnl.Controls.Add(this.DeleteBtn, 0, 4);
      this.ControlsPnl.Controls.Add(this.OverlayOptionsPnl, 0, 3);
      this.ControlsPnl.Controls.Add(this.tableLayoutPanel3, 0, 2);
      this.ControlsPnl.Controls.Add(this.tableLayoutPanel1, 0, 1);
      this.ControlsPnl.Controls.Add(this.tableLayoutPanel2, 0, 0);
      this.ControlsPnl.Dock = System.Windows.Forms.DockStyle.Top;
      this.ControlsPnl.Location = new System.Drawing.Point(0, 40);
      this.ControlsPnl.Name = "ControlsPnl";
      this.ControlsPnl.Padding = new System.Windows.Forms.Padding(10, 10, 10, 5);
      this.ControlsPnl.RowCount = 5;
      this.ControlsPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.ControlsPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.ControlsPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.ControlsPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.ControlsPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.ControlsPnl.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F));
      this.ControlsPnl.Size = new System.Drawing.Size(280, 346);
      this.ControlsPnl.TabIndex = 26;
      // 
      // DeleteBtn
      // 
      this.DeleteBtn.Dock = System.Windows.Forms.DockStyle.Right;
      this.DeleteBtn.Location = new System.Drawing.Point(195, 315);
      this.DeleteBtn.Margin = new System.Windows.Forms.Padding(3, 3, 0, 3);
      this.DeleteBtn.Name = "DeleteBtn";
      this.DeleteBtn.Size = new System.Drawing.Size(75, 23);
      this.DeleteBtn.TabIndex = 25;
      this.DeleteBtn.Text = "Delete";
      this.DeleteBtn.UseVisualStyleBackColor = true;
      this.DeleteBtn.Click += new System.EventHandler(this.DeleteBtn_Click);
      // 
      // OverlayOptionsPnl
      // 
      this.OverlayOptionsPnl.AutoSize = true;
      this.OverlayOptionsPnl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.OverlayOptionsPnl.ColumnCount = 1;
      this.OverlayOptionsPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.OverlayOptionsPnl.Controls.Add(this.FarNearCBx, 0, 4);
      this.OverlayOptionsPnl.Controls.Add(this.FromToCBx, 0, 3);
      this.OverlayOptionsPnl.Controls.Add(this.OverlayAlignmentCBx, 0, 0);
      this.OverlayOptionsPnl.Controls.Add(this.OverlayLabelCBx, 0, 1);
      this.OverlayOptionsPnl.Controls.Add(this.LabelOptionsPnl, 0, 2);
      this.OverlayOptionsPnl.Dock = System.Windows.Forms.DockStyle.Top;
      this.OverlayOptionsPnl.Location = new System.Drawing.Point(10, 122);
      this.OverlayOptionsPnl.Margin = new System.Windows.Forms.Padding(0);
      this.OverlayOptionsPnl.Name = "OverlayOptionsPnl";
      this.OverlayOptionsPnl.Padding = new System.Windows.Forms.Padding(20, 0, 0, 0);
      this.OverlayOptionsPnl.RowCount = 5;
      this.OverlayOptionsPnl.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.OverlayOptionsPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.OverlayOptionsPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.OverlayOptionsPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.OverlayOptionsPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.OverlayOptionsPnl.Size = new System.Drawing.Size(260, 190);
      this.OverlayOptionsPnl.TabIndex = 26;
      // 
      // FarNearCBx
      // 
      this.FarNearCBx.AutoSize = true;
      this.FarNearCBx.Location = new System.Drawing.Point(20, 170);
      this.FarNearCBx.Margin = new System.Windows.Forms.Padding(0, 8, 3, 3);
      this.FarNearCBx.Name = "FarNearCBx";
      this.FarNearCBx.Size = new System.Drawing.Size(103, 17);
      this.FarNearCBx.TabIndex = 19;
      this.FarNearCBx.Text = "Closest/Furthest";
      this.FarNearCBx.UseVisualStyleBackColor = true;
      // 
      // LabelOptionsPnl
      // 
      this.LabelOptionsPnl.AutoSize = true;
      this.LabelOptionsPnl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.LabelOptionsPnl.ColumnCount = 3;
      this.LabelOptionsPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.LabelOptionsPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.LabelOptionsPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.LabelOptionsPnl.Controls.Add(this.label10, 2, 0);
      this.LabelOptionsPnl.Controls.Add(this.label8, 2, 1);
      this.LabelOptionsPnl.Controls.Add(this.LeftCBx, 0, 2);
      this.LabelOptionsPnl.Controls.Add(this.label7, 0, 0);
      this.LabelOptionsPnl.Controls.Add(this.SpacingNud, 1, 0);
      this.LabelOptionsPnl.Controls.Add(this.labelOffsetNud, 1, 1);
      this.LabelOptionsPnl.Controls.Add(this.label2, 0, 1);
      this.LabelOptionsPnl.Dock = System.Windows.Forms.DockStyle.Top;
      this.LabelOptionsPnl.Location = new System.Drawing.Point(40, 56);
      this.LabelOptionsPnl.Margin = new System.Windows.Forms.Padding(20, 0, 0, 0);
      this.LabelOptionsPnl.Name = "LabelOptionsPnl";
      this.LabelOptionsPnl.RowCount = 3;
      this.LabelOptionsPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.LabelOptionsPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.LabelOptionsPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.LabelOptionsPnl.Size = new System.Drawing.Size(220, 78);
      this.LabelOptionsPnl.TabIndex = 22;
      // 
      // label10
      // 
      this.label10.AutoSize = true;
      this.label10.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label10.Font = new System.Drawing.Font("Consolas", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.label10.Location = new System.Drawing.Point(152, 8);
      this.label10.Margin = new System.Windows.Forms.Padding(0, 8, 3, 0);
      this.label10.Name = "label10";
      this.label10.Size = new System.Drawing.Size(65, 18);
      this.label10.TabIndex = 23;
      this.label10.Text = "m";
      // 
      // label8
      // 
      this.label8.AutoSize = true;
      this.label8.Dock = System.Windows.Forms.DockStyle.Fill;
      this.label8.Font = new System.Drawing.Font("Consolas", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.label8.Location = new System.Drawing.Point(152, 34);
      this.label8.Margin = new System.Windows.Forms.Padding(0, 8, 3, 0);
      this.label8.Name = "label8";
      this.label8.Size = new System.Drawing.Size(65, 18);
      this.label8.TabIndex = 22;
      this.label8.Text = "px";
      // 
      // label7
      // 
      this.label7.AutoSize = true;
      this.label7.Dock = System.Windows.Forms.DockStyle.Left;
      this.label7.Location = new System.Drawing.Point(0, 0);
      this.label7.Margin = new System.Windows.Forms.Padding(0, 0, 3, 0);
      this.label7.Name = "label7";
      this.label7.Size = new System.Drawing.Size(46, 26);
      this.label7.TabIndex = 21;
      this.label7.Text = "Spacing";
      this.label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // SpacingNud
      // 
      this.SpacingNud.Font = new System.Drawing.Font("Consolas", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.SpacingNud.Increment = new decimal(new int[] { 10, 0, 0, 0 });
      this.SpacingNud.Location = new System.Drawing.Point(49, 3);
      this.SpacingNud.Margin = new System.Windows.Forms.Padding(0, 3, 3, 3);
      this.SpacingNud.Maximum = new decimal(new int[] { 10000, 0, 0, 0 });
      this.SpacingNud.Minimum = new decimal(new int[] { 1, 0, 0, 0 });
      this.SpacingNud.Name = "SpacingNud";
      this.SpacingNud.Size = new System.Drawing.Size(100, 20);
      this.SpacingNud.TabIndex = 14;
      this.SpacingNud.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      this.SpacingNud.ThousandsSeparator = true;
      this.SpacingNud.Value = new decimal(new int[] { 1, 0, 0, 0 });
      // 
      // label2
      // 
      this.label2.AutoSize = true;
      this.label2.Dock = System.Windows.Forms.DockStyle.Left;
      this.label2.Location = new System.Drawing.Point(0, 26);
      this.label2.Margin = new System.Windows.Forms.Padding(0, 0, 3, 0);
      this.label2.Name = "label2";
      this.label2.Size = new System.Drawing.Size(35, 26);
      this.label2.TabIndex = 20;
      this.label2.Text = "Offset";
      this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      // 
      // tableLayoutPanel3
      // 
      this.tableLayoutPanel3.AutoSize = true;
      this.tableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.tableLayoutPanel3.ColumnCount = 2;
      this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60F));
      this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.tableLayoutPanel3.Controls.Add(this.OverlayModeCB, 1, 1);
      this.tableLayoutPanel3.Controls.Add(this.label9, 0, 1);
      this.tableLayoutPanel3.Controls.Add(this.label4, 0, 0);
      this.tableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top;
      this.tableLayoutPanel3.Location = new System.Drawing.Point(10, 84);
      this.tableLayoutPanel3.Margin = new System.Windows.Forms.Padding(0, 8, 0, 0);
      this.tableLayoutPanel3.Name = "tableLayoutPanel3";
      this.tableLayoutPanel3.RowCount = 2;
      this.tableLayoutPanel3.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.tableLayoutPanel3.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.tableLayoutPanel3.Size = new System.Drawing.Size(260, 38);
      this.tableLayoutPanel3.TabIndex = 27;
      // 
      // label4
      // 
      this.label4.AutoSize = true;
      this.tableLayoutPanel3.SetColumnSpan(this.label4, 2);
      this.label4.Font = new System.Drawing.Font("Microsoft Sans Serif", 6.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.label4.Location = new System.Drawing.Point(0, 0);
      this.label4.Margin = new System.Windows.Forms.Padding(0, 0, 3, 5);
      this.label4.Name = "label4";
      this.label4.Size = new System.Drawing.Size(45, 12);
      this.label4.TabIndex = 14;
      this.label4.Text = "Overlay";
      // 
      // tableLayoutPanel1
      // 
      this.tableLayoutPanel1.AutoSize = true;
      this.tableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.tableLayoutPanel1.ColumnCount = 5;
      this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60F));
      this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20F));
      this.tableLayoutPanel1.Controls.Add(this.InvertBtn, 3, 0);
      this.tableLayoutPanel1.Controls.Add(this.ChainSnapBtn, 2, 0);
      this.tableLayoutPanel1.Controls.Add(this.ChainStartNud, 1, 0);
      this.tableLayoutPanel1.Controls.Add(this.label6, 0, 0);
      this.tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top;
      this.tableLayoutPanel1.Location = new System.Drawing.Point(10, 53);
      this.tableLayoutPanel1.Margin = new System.Windows.Forms.Padding(0, 3, 0, 0);
      this.tableLayoutPanel1.Name = "tableLayoutPanel1";
      this.tableLayoutPanel1.RowCount = 1;
      this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.tableLayoutPanel1.Size = new System.Drawing.Size(260, 23);
      this.tableLayoutPanel1.TabIndex = 14;
      // 
      // tableLayoutPanel2
      // 
      this.tableLayoutPanel2.AutoSize = true;
      this.tableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.tableLayoutPanel2.ColumnCount = 2;
      this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60F));
      this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.tableLayoutPanel2.Controls.Add(this.UpdateBtn, 1, 1);
      this.tableLayoutPanel2.Controls.Add(this.label11, 0, 1);
      this.tableLayoutPanel2.Controls.Add(this.label3, 0, 0);
      this.tableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top;
      this.tableLayoutPanel2.Location = new System.Drawing.Point(10, 10);
      this.tableLayoutPanel2.Margin = new System.Windows.Forms.Padding(0);
      this.tableLayoutPanel2.Name = "tableLayoutPanel2";
      this.tableLayoutPanel2.RowCount = 2;
      this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.tableLayoutPanel2.Size = new System.Drawing.Size(260, 40);
      this.tableLayoutPanel2.TabIndex = 28;
      // 
      // label11
      // 
      this.label11.AutoSize = true;
      this.label11.Location = new System.Drawing.Point(3, 21);
      this.label11.Margin = new System.Windows.Forms.Padding(3, 4, 0, 3);
      this.label11.Name = "label11";
      this.label11.Size = new System.Drawing.Size(52, 13);
      this.label11.TabIndex = 13;
      this.label11.Text = "Geometry";
      // 
      // label3
      // 
      this.label3.AutoSize = true;
      this.tableLayoutPanel2.SetColumnSpan(this.label3, 2);
      this.label3.Font = new System.Drawing.Font("Microsoft Sans Serif", 6.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.label3.Location = new System.Drawing.Point(0, 0);
      this.label3.Margin = new System.Windows.Forms.Padding(0, 0, 3, 5);
      this.label3.Name = "label3";
      this.label3.Size = new System.Drawing.Size(54, 12);
      this.label3.TabIndex = 14;
      this.label3.Text = "Definition";
      // 
      // panel1
      // 
      this.panel1.AutoSize = true;
      this.panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.panel1.BackColor = System.Drawing.SystemColors.ControlDark;
      this.panel1.Dock = System.Windows.Forms.DockStyle.Bottom;
      this.panel1.Location = new System.Drawing.Point(0, 386);
      this.panel1.Margin = new System.Windows.Forms.Padding(0);
      this.panel1.Name = "panel1";
      this.panel1.Padding = new System.Windows.Forms.Padding(0, 1, 0, 0);
      this.panel1.Size = new System.Drawing.Size(280, 1);
      this.panel1.TabIndex = 24;
      // 
      // OverlayModeCB
      // 
      this.OverlayModeCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
      this.OverlayModeCB.FormattingEnabled = true;
      this.OverlayModeCB.Location = new System.Drawing.Point(60, 17);
      this.OverlayModeCB.Margin = new System.Windows.Forms.Padding(0);
      this.OverlayModeCB.Name = "OverlayModeCB";
      this.OverlayModeCB.Size = new System.Drawing.Size(116, 21);
      this.OverlayModeCB.TabIndex = 18;
      this.OverlayModeCB.SelectedIndexChanged += new System.EventHandler(this.OverlayModeCB_SelectedIndexChanged);
      // 
      // ToggleBtn
      // 
      this.ToggleBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
      this.ToggleBtn.BoundControl = this.ControlsPnl;
      this.ToggleBtn.Checked = true;
      this.ToggleBtn.Cursor = System.Windows.Forms.Cursors.Hand;
      this.ToggleBtn.Dock = System.Windows.Forms.DockStyle.Top;
      this.ToggleBtn.ImageChecked = global::Pango.Properties.Resources.Up;
      this.ToggleBtn.ImageUnchecked = global::Pango.Properties.Resources.Down;
      this.ToggleBtn.Location = new System.Drawing.Point(3, 17);
      this.ToggleBtn.Margin = new System.Windows.Forms.Padding(3, 3, 3, 6);
      this.ToggleBtn.Name = "ToggleBtn";
      this.ToggleBtn.Size = new System.Drawing.Size(12, 12);
      this.ToggleBtn.TabIndex = 17;
      // 
      // NameLbl
      // 
      this.NameLbl.AutoSize = true;
      this.NameLbl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.NameLbl.Dock = System.Windows.Forms.DockStyle.Fill;
      this.NameLbl.Location = new System.Drawing.Point(18, 14);
      this.NameLbl.Margin = new System.Windows.Forms.Padding(0);
      this.NameLbl.MaxAutoWidth = 300;
      this.NameLbl.MinAutoWidth = 50;
      this.NameLbl.Name = "NameLbl";
      this.NameLbl.Size = new System.Drawing.Size(84, 21);
      this.NameLbl.TabIndex = 18;
      // 
      // AlignmentControl
      // 
      this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
      this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
      this.AutoScroll = true;
      this.AutoSize = true;
      this.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.Controls.Add(this.panel1);
      this.Controls.Add(this.ControlsPnl);
      this.Controls.Add(this.HeaderPnl);
      this.MinimumSize = new System.Drawing.Size(280, 0);
      this.Name = "AlignmentControl";
      this.Size = new System.Drawing.Size(280, 387);
      ((System.ComponentModel.ISupportInitialize)(this.ChainStartNud)).EndInit();
      ((System.ComponentModel.ISupportInitialize)(this.labelOffsetNud)).EndInit();
      this.HeaderPnl.ResumeLayout(false);
      this.HeaderPnl.PerformLayout();
      this.ControlsPnl.ResumeLayout(false);
      this.ControlsPnl.PerformLayout();
      this.OverlayOptionsPnl.ResumeLayout(false);
      this.OverlayOptionsPnl.PerformLayout();
      this.LabelOptionsPnl.ResumeLayout(false);
      this.LabelOptionsPnl.PerformLayout();
      ((System.ComponentModel.ISupportInitialize)(this.SpacingNud)).EndInit();
      this.tableLayoutPanel3.ResumeLayout(false);
      this.tableLayoutPanel3.PerformLayout();
      this.tableLayoutPanel1.ResumeLayout(false);
      this.tableLayoutPanel1.PerformLayout();
      this.tableLayoutPanel2.ResumeLayout(false);
      this.tableLayoutPanel2.PerformLayout();
      this.ResumeLayout(false);
      this.PerformLayout();
    }

    #endregion

    private System.Windows.Forms.TextBox ChainageTB;
    private System.Windows.Forms.Label label1;
    private System.Windows.Forms.Label HeaderChainageLbl;
    private System.Windows.Forms.Label HeaderOffsetLbl;
    private System.Windows.Forms.Label label5;
    private System.Windows.Forms.TextBox OffsetTB;
    private System.Windows.Forms.CheckBox LeftCBx;
    private System.Windows.Forms.CheckBox OverlayLabelCBx;
    private System.Windows.Forms.CheckBox OverlayAlignmentCBx;
    private System.Windows.Forms.NumericUpDown ChainStartNud;
    private System.Windows.Forms.Button InvertBtn;
    private System.Windows.Forms.Button ChainSnapBtn;
    private System.Windows.Forms.Label label6;
    private System.Windows.Forms.NumericUpDown labelOffsetNud;
    private System.Windows.Forms.Label RLLbl;
    private ReactiveComboBox OverlayModeCB;
    private System.Windows.Forms.CheckBox FromToCBx;
    private System.Windows.Forms.Label label9;
    private System.Windows.Forms.ToolTip MainTT;
    private System.Windows.Forms.TableLayoutPanel HeaderPnl;
    private System.Windows.Forms.TableLayoutPanel ControlsPnl;
    private PictureBoxToggle ToggleBtn;
    private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
    private System.Windows.Forms.Button UpdateBtn;
    private System.Windows.Forms.TableLayoutPanel OverlayOptionsPnl;
    private System.Windows.Forms.Button DeleteBtn;
    private System.Windows.Forms.TableLayoutPanel tableLayoutPanel3;
    private LabelEditable NameLbl;
    private System.Windows.Forms.Label label7;
    private System.Windows.Forms.NumericUpDown SpacingNud;
    private System.Windows.Forms.Label label2;
    private System.Windows.Forms.TableLayoutPanel LabelOptionsPnl;
    private System.Windows.Forms.Label label10;
    private System.Windows.Forms.Label label8;
    private System.Windows.Forms.TableLayoutPanel tableLayoutPanel2;
    private System.Windows.Forms.Label label11;
    private System.Windows.Forms.Panel panel1;
    private System.Windows.Forms.CheckBox FarNearCBx;
    private System.Windows.Forms.Label label4;
    private System.Windows.Forms.Label label3;
  }
}
