namespace TallaNex
{
    partial class StoreConfigUF
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(StoreConfigUF));
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle3 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle6 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle7 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle4 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle5 = new System.Windows.Forms.DataGridViewCellStyle();
            this.StoreConfigTylt = new System.Windows.Forms.TableLayoutPanel();
            this.ConnectionStringTB = new System.Windows.Forms.TextBox();
            this.TimeoutNUD = new System.Windows.Forms.NumericUpDown();
            this.label2 = new System.Windows.Forms.Label();
            this.DumpsterLbl = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.DeleteBtn = new System.Windows.Forms.Button();
            this.label7 = new System.Windows.Forms.Label();
            this.NameTB = new System.Windows.Forms.TextBox();
            this.ConnectBtn = new System.Windows.Forms.Button();
            this.DumpsterCtrl = new System.Windows.Forms.FlowLayoutPanel();
            this.SchemaCB = new System.Windows.Forms.ComboBox();
            this.NoDumpstersLbl = new System.Windows.Forms.Label();
            this.VersionLbl = new System.Windows.Forms.Label();
            this.UpgradeLlbl = new System.Windows.Forms.LinkLabel();
            this.NewDumpsterLlbl = new System.Windows.Forms.LinkLabel();
            this.CancelBtn = new System.Windows.Forms.Button();
            this.OKBtn = new System.Windows.Forms.Button();
            this.FooterTylt = new System.Windows.Forms.TableLayoutPanel();
            this.ToolStrip1 = new System.Windows.Forms.ToolStrip();
            this.ImportExportBtn = new System.Windows.Forms.ToolStripDropDownButton();
            this.ExportBtn = new System.Windows.Forms.ToolStripMenuItem();
            this.ImportBtn = new System.Windows.Forms.ToolStripMenuItem();
            this.panel1 = new System.Windows.Forms.Panel();
            this.ConfigsDGT = new DataGridViewNewRow();
            this.HIghlightDGC = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.DumpterDGC = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.MoveDGC = new DataGridViewImageInteractiveColumn();
            this.DeleteDGC = new DataGridViewImageInteractiveColumn();
            this.MainTT = new System.Windows.Forms.ToolTip(this.components);
            this.MainEP = new System.Windows.Forms.ErrorProvider(this.components);
            this.StoreConfigTylt.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.TimeoutNUD)).BeginInit();
            this.DumpsterCtrl.SuspendLayout();
            this.FooterTylt.SuspendLayout();
            this.ToolStrip1.SuspendLayout();
            this.panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.ConfigsDGT)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.MainEP)).BeginInit();
            this.SuspendLayout();
            // 
            // StoreConfigTylt
            // 
            this.StoreConfigTylt.ColumnCount = 2;
            this.StoreConfigTylt.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.StoreConfigTylt.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.StoreConfigTylt.Controls.Add(this.ConnectionStringTB, 1, 2);
            this.StoreConfigTylt.Controls.Add(this.TimeoutNUD, 1, 3);
            this.StoreConfigTylt.Controls.Add(this.label2, 1, 2);
            this.StoreConfigTylt.Controls.Add(this.DumpsterLbl, 0, 5);
            this.StoreConfigTylt.Controls.Add(this.label1, 0, 2);
            this.StoreConfigTylt.Controls.Add(this.DeleteBtn, 1, 6);
            this.StoreConfigTylt.Controls.Add(this.label7, 0, 1);
            this.StoreConfigTylt.Controls.Add(this.NameTB, 1, 1);
            this.StoreConfigTylt.Controls.Add(this.ConnectBtn, 1, 4);
            this.StoreConfigTylt.Controls.Add(this.DumpsterCtrl, 1, 5);
            this.StoreConfigTylt.Dock = System.Windows.Forms.DockStyle.Fill;
            this.StoreConfigTylt.Location = new System.Drawing.Point(229, 0);
            this.StoreConfigTylt.Name = "StoreConfigTylt";
            this.StoreConfigTylt.Padding = new System.Windows.Forms.Padding(40, 10, 60, 10);
            this.StoreConfigTylt.RowCount = 8;
            this.StoreConfigTylt.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30F));
            this.StoreConfigTylt.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.StoreConfigTylt.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.StoreConfigTylt.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.StoreConfigTylt.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.StoreConfigTylt.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.StoreConfigTylt.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.StoreConfigTylt.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.StoreConfigTylt.Size = new System.Drawing.Size(545, 460);
            this.StoreConfigTylt.TabIndex = 3;
            // 
            // ConnectionStringTB
            // 
            this.ConnectionStringTB.AcceptsReturn = true;
            this.ConnectionStringTB.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ConnectionStringTB.Font = new System.Drawing.Font("Consolas", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.ConnectionStringTB.Location = new System.Drawing.Point(109, 69);
            this.ConnectionStringTB.Multiline = true;
            this.ConnectionStringTB.Name = "ConnectionStringTB";
            this.ConnectionStringTB.Size = new System.Drawing.Size(373, 160);
            this.ConnectionStringTB.TabIndex = 5;
            this.ConnectionStringTB.Text = "Server= ;\r\nDatabase= ;\r\nTrusted_Connection=True;\r\nEncrypt=True;";
            this.MainTT.SetToolTip(this.ConnectionStringTB, resources.GetString("ConnectionStringTB.ToolTip"));
            // 
            // TimeoutNUD
            // 
            this.TimeoutNUD.Increment = new decimal(new int[] {
            30,
            0,
            0,
            0});
            this.TimeoutNUD.Location = new System.Drawing.Point(109, 235);
            this.TimeoutNUD.Maximum = new decimal(new int[] {
            100000,
            0,
            0,
            0});
            this.TimeoutNUD.Minimum = new decimal(new int[] {
            30,
            0,
            0,
            0});
            this.TimeoutNUD.Name = "TimeoutNUD";
            this.TimeoutNUD.Size = new System.Drawing.Size(60, 20);
            this.TimeoutNUD.TabIndex = 7;
            this.TimeoutNUD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            this.TimeoutNUD.Value = new decimal(new int[] {
            300,
            0,
            0,
            0});
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.ForeColor = System.Drawing.SystemColors.ControlDarkDark;
            this.label2.Location = new System.Drawing.Point(40, 238);
            this.label2.Margin = new System.Windows.Forms.Padding(0, 6, 3, 0);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(59, 13);
            this.label2.TabIndex = 6;
            this.label2.Text = "Timeout (s)";
            // 
            // DumpsterLbl
            // 
            this.DumpsterLbl.AutoSize = true;
            this.DumpsterLbl.ForeColor = System.Drawing.SystemColors.ControlDarkDark;
            this.DumpsterLbl.Location = new System.Drawing.Point(40, 339);
            this.DumpsterLbl.Margin = new System.Windows.Forms.Padding(0, 8, 3, 0);
            this.DumpsterLbl.Name = "DumpsterLbl";
            this.DumpsterLbl.Size = new System.Drawing.Size(52, 13);
            this.DumpsterLbl.TabIndex = 6;
            this.DumpsterLbl.Text = "Dumpster";
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.ForeColor = System.Drawing.SystemColors.ControlDarkDark;
            this.label1.Location = new System.Drawing.Point(40, 72);
            this.label1.Margin = new System.Windows.Forms.Padding(0, 6, 3, 0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(61, 13);
            this.label1.TabIndex = 0;
            this.label1.Text = "Connection\r\n";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // DeleteBtn
            // 
            this.DeleteBtn.Location = new System.Drawing.Point(106, 407);
            this.DeleteBtn.Margin = new System.Windows.Forms.Padding(0, 10, 3, 0);
            this.DeleteBtn.Name = "DeleteBtn";
            this.DeleteBtn.Size = new System.Drawing.Size(75, 23);
            this.DeleteBtn.TabIndex = 11;
            this.DeleteBtn.Text = "Delete";
            this.DeleteBtn.UseVisualStyleBackColor = true;
            this.DeleteBtn.Click += new System.EventHandler(this.DeleteBtn_Click);
            // 
            // label7
            // 
            this.label7.AutoSize = true;
            this.label7.ForeColor = System.Drawing.SystemColors.ControlDarkDark;
            this.label7.Location = new System.Drawing.Point(40, 46);
            this.label7.Margin = new System.Windows.Forms.Padding(0, 6, 3, 0);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(63, 13);
            this.label7.TabIndex = 0;
            this.label7.Text = "Store Name";
            this.label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // NameTB
            // 
            this.NameTB.Location = new System.Drawing.Point(109, 43);
            this.NameTB.Name = "NameTB";
            this.NameTB.Size = new System.Drawing.Size(217, 20);
            this.NameTB.TabIndex = 8;
            // 
            // ConnectBtn
            // 
            this.ConnectBtn.Location = new System.Drawing.Point(109, 268);
            this.ConnectBtn.Margin = new System.Windows.Forms.Padding(3, 10, 3, 40);
            this.ConnectBtn.Name = "ConnectBtn";
            this.ConnectBtn.Size = new System.Drawing.Size(75, 23);
            this.ConnectBtn.TabIndex = 9;
            this.ConnectBtn.Text = "Connect";
            this.ConnectBtn.UseVisualStyleBackColor = true;
            this.ConnectBtn.Click += new System.EventHandler(this.ConnectBtn_Click);
            // 
            // DumpsterCtrl
            // 
            this.DumpsterCtrl.AutoSize = true;
            this.DumpsterCtrl.Controls.Add(this.SchemaCB);
            this.DumpsterCtrl.Controls.Add(this.NoDumpstersLbl);
            this.DumpsterCtrl.Controls.Add(this.VersionLbl);
            this.DumpsterCtrl.Controls.Add(this.UpgradeLlbl);
            this.DumpsterCtrl.Controls.Add(this.NewDumpsterLlbl);
            this.DumpsterCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.DumpsterCtrl.Location = new System.Drawing.Point(106, 331);
            this.DumpsterCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.DumpsterCtrl.Name = "DumpsterCtrl";
            this.DumpsterCtrl.Size = new System.Drawing.Size(379, 66);
            this.DumpsterCtrl.TabIndex = 10;
            // 
            // SchemaCB
            // 
            this.SchemaCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.SchemaCB.Location = new System.Drawing.Point(3, 3);
            this.SchemaCB.Name = "SchemaCB";
            this.SchemaCB.Size = new System.Drawing.Size(178, 21);
            this.SchemaCB.TabIndex = 8;
            // 
            // NoDumpstersLbl
            // 
            this.NoDumpstersLbl.AutoSize = true;
            this.NoDumpstersLbl.ForeColor = System.Drawing.SystemColors.ControlText;
            this.NoDumpstersLbl.Location = new System.Drawing.Point(184, 8);
            this.NoDumpstersLbl.Margin = new System.Windows.Forms.Padding(0, 8, 3, 0);
            this.NoDumpstersLbl.Name = "NoDumpstersLbl";
            this.NoDumpstersLbl.Size = new System.Drawing.Size(144, 13);
            this.NoDumpstersLbl.TabIndex = 10;
            this.NoDumpstersLbl.Text = "No Dumpster in this Store yet";
            // 
            // VersionLbl
            // 
            this.VersionLbl.AutoSize = true;
            this.DumpsterCtrl.SetFlowBreak(this.VersionLbl, true);
            this.VersionLbl.ForeColor = System.Drawing.SystemColors.ControlDarkDark;
            this.VersionLbl.Location = new System.Drawing.Point(0, 35);
            this.VersionLbl.Margin = new System.Windows.Forms.Padding(0, 8, 20, 0);
            this.VersionLbl.Name = "VersionLbl";
            this.VersionLbl.Size = new System.Drawing.Size(30, 13);
            this.VersionLbl.TabIndex = 6;
            this.VersionLbl.Text = "v {0}";
            // 
            // UpgradeLlbl
            // 
            this.UpgradeLlbl.AutoSize = true;
            this.UpgradeLlbl.LinkColor = System.Drawing.Color.FromArgb(((int)(((byte)(110)))), ((int)(((byte)(155)))), ((int)(((byte)(170)))));
            this.UpgradeLlbl.Location = new System.Drawing.Point(0, 53);
            this.UpgradeLlbl.Margin = new System.Windows.Forms.Padding(0, 5, 3, 0);
            this.UpgradeLlbl.Name = "UpgradeLlbl";
            this.UpgradeLlbl.Size = new System.Drawing.Size(48, 13);
            this.UpgradeLlbl.TabIndex = 9;
            this.UpgradeLlbl.TabStop = true;
            this.UpgradeLlbl.Text = "Upgrade";
            this.UpgradeLlbl.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.UpgradeLlbl_LinkClicked);
            // 
            // NewDumpsterLlbl
            // 
            this.NewDumpsterLlbl.AutoSize = true;
            this.DumpsterCtrl.SetFlowBreak(this.NewDumpsterLlbl, true);
            this.NewDumpsterLlbl.LinkColor = System.Drawing.Color.FromArgb(((int)(((byte)(110)))), ((int)(((byte)(155)))), ((int)(((byte)(170)))));
            this.NewDumpsterLlbl.Location = new System.Drawing.Point(51, 53);
            this.NewDumpsterLlbl.Margin = new System.Windows.Forms.Padding(0, 5, 3, 0);
            this.NewDumpsterLlbl.Name = "NewDumpsterLlbl";
            this.NewDumpsterLlbl.Size = new System.Drawing.Size(113, 13);
            this.NewDumpsterLlbl.TabIndex = 9;
            this.NewDumpsterLlbl.TabStop = true;
            this.NewDumpsterLlbl.Text = "Deploy New Dumpster";
            this.NewDumpsterLlbl.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.NewDumpsterLlbl_LinkClicked);
            // 
            // CancelBtn
            // 
            this.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.CancelBtn.Location = new System.Drawing.Point(656, 8);
            this.CancelBtn.Name = "CancelBtn";
            this.CancelBtn.Size = new System.Drawing.Size(75, 23);
            this.CancelBtn.TabIndex = 5;
            this.CancelBtn.Text = "&Cancel";
            this.CancelBtn.UseVisualStyleBackColor = true;
            // 
            // OKBtn
            // 
            this.OKBtn.Location = new System.Drawing.Point(575, 8);
            this.OKBtn.Name = "OKBtn";
            this.OKBtn.Size = new System.Drawing.Size(75, 23);
            this.OKBtn.TabIndex = 0;
            this.OKBtn.Text = "&OK";
            this.OKBtn.UseVisualStyleBackColor = true;
            this.OKBtn.Click += new System.EventHandler(this.OKBtn_Click);
            // 
            // FooterTylt
            // 
            this.FooterTylt.AutoSize = true;
            this.FooterTylt.BackColor = System.Drawing.SystemColors.Control;
            this.FooterTylt.ColumnCount = 4;
            this.FooterTylt.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.FooterTylt.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.FooterTylt.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.FooterTylt.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.FooterTylt.Controls.Add(this.ToolStrip1, 0, 0);
            this.FooterTylt.Controls.Add(this.CancelBtn, 3, 0);
            this.FooterTylt.Controls.Add(this.OKBtn, 2, 0);
            this.FooterTylt.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.FooterTylt.Location = new System.Drawing.Point(0, 460);
            this.FooterTylt.Name = "FooterTylt";
            this.FooterTylt.Padding = new System.Windows.Forms.Padding(0, 5, 40, 5);
            this.FooterTylt.RowCount = 1;
            this.FooterTylt.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.FooterTylt.Size = new System.Drawing.Size(774, 39);
            this.FooterTylt.TabIndex = 6;
            // 
            // ToolStrip1
            // 
            this.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden;
            this.ToolStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.ImportExportBtn});
            this.ToolStrip1.Location = new System.Drawing.Point(3, 5);
            this.ToolStrip1.Margin = new System.Windows.Forms.Padding(3, 0, 0, 0);
            this.ToolStrip1.Name = "ToolStrip1";
            this.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System;
            this.ToolStrip1.Size = new System.Drawing.Size(32, 29);
            this.ToolStrip1.TabIndex = 6;
            this.ToolStrip1.Text = "ToolStrip1";
            // 
            // ImportExportBtn
            // 
            this.ImportExportBtn.AutoToolTip = false;
            this.ImportExportBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.ImportExportBtn.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.ExportBtn,
            this.ImportBtn});
            this.ImportExportBtn.Image = global::TallaNex.Properties.Resources.ImportExport;
            this.ImportExportBtn.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.ImportExportBtn.Name = "ImportExportBtn";
            this.ImportExportBtn.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never;
            this.ImportExportBtn.Size = new System.Drawing.Size(29, 26);
            this.ImportExportBtn.Text = "I/O";
            // 
            // ExportBtn
            // 
            this.ExportBtn.Name = "ExportBtn";
            this.ExportBtn.Size = new System.Drawing.Size(110, 22);
            this.ExportBtn.Text = "Export";
            this.ExportBtn.Click += new System.EventHandler(this.ExportBtn_Click);
            // 
            // ImportBtn
            // 
            this.ImportBtn.Name = "ImportBtn";
            this.ImportBtn.Size = new System.Drawing.Size(110, 22);
            this.ImportBtn.Text = "Import";
            this.ImportBtn.Click += new System.EventHandler(this.ImportBtn_Click);
            // 
            // panel1
            // 
            this.panel1.AutoSize = true;
            this.panel1.BackColor = System.Drawing.Color.WhiteSmoke;
            this.panel1.Controls.Add(this.ConfigsDGT);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(229, 460);
            this.panel1.TabIndex = 10;
            // 
            // ConfigsDGT
            // 
            this.ConfigsDGT.AllowDrop = true;
            this.ConfigsDGT.AllowUserToResizeColumns = false;
            this.ConfigsDGT.AllowUserToResizeRows = false;
            this.ConfigsDGT.BackgroundColor = System.Drawing.Color.WhiteSmoke;
            this.ConfigsDGT.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.ConfigsDGT.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None;
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.ConfigsDGT.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle1;
            this.ConfigsDGT.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.ConfigsDGT.ColumnHeadersVisible = false;
            this.ConfigsDGT.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.HIghlightDGC,
            this.DumpterDGC,
            this.MoveDGC,
            this.DeleteDGC});
            dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle2.BackColor = System.Drawing.Color.WhiteSmoke;
            dataGridViewCellStyle2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.ConfigsDGT.DefaultCellStyle = dataGridViewCellStyle2;
            this.ConfigsDGT.DeletingColumnIndex = 3;
            this.ConfigsDGT.Dock = System.Windows.Forms.DockStyle.Left;
            this.ConfigsDGT.HandCursorOnNewRow = true;
            this.ConfigsDGT.Location = new System.Drawing.Point(0, 0);
            this.ConfigsDGT.MultiSelect = false;
            this.ConfigsDGT.Name = "ConfigsDGT";
            this.ConfigsDGT.NewRowLabel = "New Dumpster...";
            this.ConfigsDGT.NewRowLabelColumnIndex = 1;
            this.ConfigsDGT.NewRowSelectionStyleOnHover = true;
            this.ConfigsDGT.NewRowStyle.BackColor = System.Drawing.Color.WhiteSmoke;
            this.ConfigsDGT.NewRowStyle.ForeColor = System.Drawing.SystemColors.ControlDark;
            this.ConfigsDGT.NewRowStyle.SelectionBackColor = System.Drawing.Color.WhiteSmoke;
            this.ConfigsDGT.NewRowStyle.SelectionForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(110)))), ((int)(((byte)(155)))), ((int)(((byte)(170)))));
            this.ConfigsDGT.ReorderingColumnIndex = 2;
            dataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle3.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle3.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            dataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.ConfigsDGT.RowHeadersDefaultCellStyle = dataGridViewCellStyle3;
            this.ConfigsDGT.RowHeadersVisible = false;
            this.ConfigsDGT.RowTemplate.Height = 35;
            this.ConfigsDGT.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.ConfigsDGT.Size = new System.Drawing.Size(229, 460);
            this.ConfigsDGT.TabIndex = 15;
            this.ConfigsDGT.DataError += new System.Windows.Forms.DataGridViewDataErrorEventHandler(this.ConfigsDGT_DataError);
            this.ConfigsDGT.SelectionChanged += new System.EventHandler(this.ConfigsDGT_SelectionChanged);
            // 
            // HIghlightDGC
            // 
            dataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(((int)(((byte)(110)))), ((int)(((byte)(155)))), ((int)(((byte)(170)))));
            this.HIghlightDGC.DefaultCellStyle = dataGridViewCellStyle6;
            this.HIghlightDGC.HeaderText = "";
            this.HIghlightDGC.MinimumWidth = 4;
            this.HIghlightDGC.Name = "HIghlightDGC";
            this.HIghlightDGC.ReadOnly = true;
            this.HIghlightDGC.Width = 4;
            // 
            // DumpterDGC
            // 
            this.DumpterDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.DumpterDGC.DataPropertyName = "StoreName";
            dataGridViewCellStyle7.Padding = new System.Windows.Forms.Padding(15, 0, 5, 0);
            this.DumpterDGC.DefaultCellStyle = dataGridViewCellStyle7;
            this.DumpterDGC.HeaderText = "Dumpster";
            this.DumpterDGC.Name = "DumpterDGC";
            this.DumpterDGC.ReadOnly = true;
            // 
            // MoveDGC
            // 
            this.MoveDGC.ActiveImage = global::TallaNex.Properties.Resources.Reorder;
            dataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            dataGridViewCellStyle4.NullValue = resources.GetObject("dataGridViewCellStyle4.NullValue");
            dataGridViewCellStyle4.Padding = new System.Windows.Forms.Padding(0, 1, 0, 1);
            this.MoveDGC.DefaultCellStyle = dataGridViewCellStyle4;
            this.MoveDGC.HeaderText = "Move";
            this.MoveDGC.Image = global::TallaNex.Properties.Resources.Reorder_Light;
            this.MoveDGC.Name = "MoveDGC";
            this.MoveDGC.ReadOnly = true;
            this.MoveDGC.Width = 21;
            // 
            // DeleteDGC
            // 
            this.DeleteDGC.ActiveImage = global::TallaNex.Properties.Resources.Delete_Hot;
            dataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            dataGridViewCellStyle5.NullValue = resources.GetObject("dataGridViewCellStyle5.NullValue");
            dataGridViewCellStyle5.Padding = new System.Windows.Forms.Padding(0, 1, 0, 1);
            this.DeleteDGC.DefaultCellStyle = dataGridViewCellStyle5;
            this.DeleteDGC.HeaderText = "Delete";
            this.DeleteDGC.Image = global::TallaNex.Properties.Resources.Delete_Light;
            this.DeleteDGC.Name = "DeleteDGC";
            this.DeleteDGC.ReadOnly = true;
            this.DeleteDGC.Width = 21;
            // 
            // MainEP
            // 
            this.MainEP.ContainerControl = this;
            // 
            // StoreConfigUF
            // 
            this.AcceptButton = this.OKBtn;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.SystemColors.Window;
            this.CancelButton = this.CancelBtn;
            this.ClientSize = new System.Drawing.Size(774, 499);
            this.Controls.Add(this.StoreConfigTylt);
            this.Controls.Add(this.panel1);
            this.Controls.Add(this.FooterTylt);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "StoreConfigUF";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Dumpsters Configuration";
            this.StoreConfigTylt.ResumeLayout(false);
            this.StoreConfigTylt.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.TimeoutNUD)).EndInit();
            this.DumpsterCtrl.ResumeLayout(false);
            this.DumpsterCtrl.PerformLayout();
            this.FooterTylt.ResumeLayout(false);
            this.FooterTylt.PerformLayout();
            this.ToolStrip1.ResumeLayout(false);
            this.ToolStrip1.PerformLayout();
            this.panel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.ConfigsDGT)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.MainEP)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        private System.Windows.Forms.TableLayoutPanel StoreConfigTylt;
        private System.Windows.Forms.TextBox ConnectionStringTB;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Button OKBtn;
        private System.Windows.Forms.Button CancelBtn;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.NumericUpDown TimeoutNUD;
        private System.Windows.Forms.Label DumpsterLbl;
        private System.Windows.Forms.ComboBox SchemaCB;
        private System.Windows.Forms.TableLayoutPanel FooterTylt;
        private System.Windows.Forms.Label label7;
        private System.Windows.Forms.TextBox NameTB;
        private System.Windows.Forms.Label VersionLbl;
        private System.Windows.Forms.Button ConnectBtn;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.FlowLayoutPanel DumpsterCtrl;
        private System.Windows.Forms.LinkLabel NewDumpsterLlbl;
        private System.Windows.Forms.LinkLabel UpgradeLlbl;
        private System.Windows.Forms.ToolTip MainTT;
        private DataGridViewNewRow ConfigsDGT;
        private System.Windows.Forms.DataGridViewTextBoxColumn HIghlightDGC;
        private System.Windows.Forms.DataGridViewTextBoxColumn DumpterDGC;
        private DataGridViewImageInteractiveColumn MoveDGC;
        private DataGridViewImageInteractiveColumn DeleteDGC;
        internal System.Windows.Forms.ToolStrip ToolStrip1;
        internal System.Windows.Forms.ToolStripDropDownButton ImportExportBtn;
        internal System.Windows.Forms.ToolStripMenuItem ImportBtn;
        internal System.Windows.Forms.ToolStripMenuItem ExportBtn;
        private System.Windows.Forms.ErrorProvider MainEP;
        private System.Windows.Forms.Label NoDumpstersLbl;
        private System.Windows.Forms.Button DeleteBtn;
    }
}
