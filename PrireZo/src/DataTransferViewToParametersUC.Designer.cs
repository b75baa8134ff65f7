namespace PrireZo
{
    partial class DataTransferViewToParametersUC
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
        /// Required method for Designer support - do not modify 
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle3 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle4 = new System.Windows.Forms.DataGridViewCellStyle();
            this.TCController = new DalbeTra.Api.Gui.TablessControlTree();
            this.MainTL = new DalbeTra.Api.Gui.TablessControl();
            this.ScopeTP = new System.Windows.Forms.TabPage();
            this.SelectionOnlyCBx = new System.Windows.Forms.CheckBox();
            this.TableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.Panel2 = new System.Windows.Forms.Panel();
            this.FlowLayoutPanel1 = new System.Windows.Forms.FlowLayoutPanel();
            this.IDMatchPreviewBtn = new System.Windows.Forms.LinkLabel();
            this.PictureBox1 = new System.Windows.Forms.PictureBox();
            this.UpdateTP = new System.Windows.Forms.TabPage();
            this.TransferMappingsDG = new System.Windows.Forms.DataGridView();
            this.AggregationDGC = new System.Windows.Forms.DataGridViewComboBoxColumn();
            this.ViewColumnDGC = new System.Windows.Forms.DataGridViewComboBoxColumn();
            this.Column1 = new DalbeTra.Api.DataGridViewLabelColumn();
            this.ModelPropertyDGC = new System.Windows.Forms.DataGridViewComboBoxColumn();
            this.flowLayoutPanel3 = new System.Windows.Forms.FlowLayoutPanel();
            this.AutoMapBtn = new System.Windows.Forms.Button();
            this.IgnoreMultiple2CBx = new System.Windows.Forms.CheckBox();
            this.TerminateOnMissingCBx = new System.Windows.Forms.CheckBox();
            this.LocationTP = new System.Windows.Forms.TabPage();
            this.LocationML = new DalbeTra.Api.Gui.MenuLocationUC();
            this.IgnoreReadonlyCBx = new System.Windows.Forms.CheckBox();
            this.MainTL.SuspendLayout();
            this.ScopeTP.SuspendLayout();
            this.TableLayoutPanel1.SuspendLayout();
            this.FlowLayoutPanel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.PictureBox1)).BeginInit();
            this.UpdateTP.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.TransferMappingsDG)).BeginInit();
            this.flowLayoutPanel3.SuspendLayout();
            this.LocationTP.SuspendLayout();
            this.SuspendLayout();
            // 
            // TCController
            // 
            this.TCController.BackColor = System.Drawing.SystemColors.Control;
            this.TCController.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.TCController.Dock = System.Windows.Forms.DockStyle.Left;
            this.TCController.DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawAll;
            this.TCController.HighlightColor = System.Drawing.Color.FromArgb(((int)(((byte)(47)))), ((int)(((byte)(155)))), ((int)(((byte)(247)))));
            this.TCController.HighlightSelection = true;
            this.TCController.HotBackColor = System.Drawing.Color.FromArgb(((int)(((byte)(229)))), ((int)(((byte)(243)))), ((int)(((byte)(255)))));
            this.TCController.HotForeColor = System.Drawing.Color.Teal;
            this.TCController.Indent = 19;
            this.TCController.ItemHeight = 30;
            this.TCController.LinkedTabControl = this.MainTL;
            this.TCController.Location = new System.Drawing.Point(0, 0);
            this.TCController.Name = "TCController";
            this.TCController.RightClickedColor = System.Drawing.Color.AliceBlue;
            this.TCController.SelectionBackColor = System.Drawing.Color.FromArgb(((int)(((byte)(205)))), ((int)(((byte)(232)))), ((int)(((byte)(255)))));
            this.TCController.Size = new System.Drawing.Size(137, 424);
            this.TCController.TabIndex = 1;
            this.TCController.UseExplorerTheme = true;
            // 
            // MainTL
            // 
            this.MainTL.Controls.Add(this.ScopeTP);
            this.MainTL.Controls.Add(this.UpdateTP);
            this.MainTL.Controls.Add(this.LocationTP);
            this.MainTL.DesignModeHideTab = false;
            this.MainTL.Dock = System.Windows.Forms.DockStyle.Fill;
            this.MainTL.Location = new System.Drawing.Point(137, 0);
            this.MainTL.Name = "MainTL";
            this.MainTL.SelectedIndex = 0;
            this.MainTL.Size = new System.Drawing.Size(447, 424);
            this.MainTL.TabIndex = 2;
            // 
            // ScopeTP
            // 
            this.ScopeTP.BackColor = System.Drawing.SystemColors.Window;
            this.ScopeTP.Controls.Add(this.SelectionOnlyCBx);
            this.ScopeTP.Controls.Add(this.TableLayoutPanel1);
            this.ScopeTP.Location = new System.Drawing.Point(4, 22);
            this.ScopeTP.Name = "ScopeTP";
            this.ScopeTP.Padding = new System.Windows.Forms.Padding(10);
            this.ScopeTP.Size = new System.Drawing.Size(439, 398);
            this.ScopeTP.TabIndex = 4;
            this.ScopeTP.Text = "Scope";
            // 
            // SelectionOnlyCBx
            // 
            this.SelectionOnlyCBx.AutoSize = true;
            this.SelectionOnlyCBx.Dock = System.Windows.Forms.DockStyle.Top;
            this.SelectionOnlyCBx.Location = new System.Drawing.Point(10, 32);
            this.SelectionOnlyCBx.Name = "SelectionOnlyCBx";
            this.SelectionOnlyCBx.Padding = new System.Windows.Forms.Padding(0, 10, 0, 5);
            this.SelectionOnlyCBx.Size = new System.Drawing.Size(419, 32);
            this.SelectionOnlyCBx.TabIndex = 19;
            this.SelectionOnlyCBx.Text = "Sync Model Selection Only";
            this.SelectionOnlyCBx.UseVisualStyleBackColor = true;
            // 
            // TableLayoutPanel1
            // 
            this.TableLayoutPanel1.AutoSize = true;
            this.TableLayoutPanel1.BackColor = System.Drawing.Color.AliceBlue;
            this.TableLayoutPanel1.ColumnCount = 3;
            this.TableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 4F));
            this.TableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.TableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.TableLayoutPanel1.Controls.Add(this.Panel2, 0, 0);
            this.TableLayoutPanel1.Controls.Add(this.FlowLayoutPanel1, 1, 0);
            this.TableLayoutPanel1.Controls.Add(this.PictureBox1, 1, 0);
            this.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.TableLayoutPanel1.Location = new System.Drawing.Point(10, 10);
            this.TableLayoutPanel1.Margin = new System.Windows.Forms.Padding(13, 0, 0, 0);
            this.TableLayoutPanel1.Name = "TableLayoutPanel1";
            this.TableLayoutPanel1.RowCount = 1;
            this.TableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.TableLayoutPanel1.Size = new System.Drawing.Size(419, 22);
            this.TableLayoutPanel1.TabIndex = 24;
            // 
            // Panel2
            // 
            this.Panel2.AutoSize = true;
            this.Panel2.BackColor = System.Drawing.Color.Teal;
            this.Panel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.Panel2.Location = new System.Drawing.Point(0, 0);
            this.Panel2.Margin = new System.Windows.Forms.Padding(0);
            this.Panel2.Name = "Panel2";
            this.Panel2.Size = new System.Drawing.Size(4, 22);
            this.Panel2.TabIndex = 37;
            // 
            // FlowLayoutPanel1
            // 
            this.FlowLayoutPanel1.AutoSize = true;
            this.FlowLayoutPanel1.Controls.Add(this.IDMatchPreviewBtn);
            this.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.FlowLayoutPanel1.Location = new System.Drawing.Point(23, 0);
            this.FlowLayoutPanel1.Margin = new System.Windows.Forms.Padding(0);
            this.FlowLayoutPanel1.Name = "FlowLayoutPanel1";
            this.FlowLayoutPanel1.Padding = new System.Windows.Forms.Padding(0, 5, 5, 0);
            this.FlowLayoutPanel1.Size = new System.Drawing.Size(396, 22);
            this.FlowLayoutPanel1.TabIndex = 10;
            // 
            // IDMatchPreviewBtn
            // 
            this.IDMatchPreviewBtn.AutoSize = true;
            this.IDMatchPreviewBtn.ForeColor = System.Drawing.Color.Teal;
            this.IDMatchPreviewBtn.LinkArea = new System.Windows.Forms.LinkArea(54, 15);
            this.IDMatchPreviewBtn.Location = new System.Drawing.Point(3, 5);
            this.IDMatchPreviewBtn.Margin = new System.Windows.Forms.Padding(3, 0, 0, 0);
            this.IDMatchPreviewBtn.Name = "IDMatchPreviewBtn";
            this.IDMatchPreviewBtn.Size = new System.Drawing.Size(361, 17);
            this.IDMatchPreviewBtn.TabIndex = 10;
            this.IDMatchPreviewBtn.TabStop = true;
            this.IDMatchPreviewBtn.Text = "3D items are matched to target view rows based on the active ID Match";
            this.IDMatchPreviewBtn.UseCompatibleTextRendering = true;
            this.IDMatchPreviewBtn.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.IDMatchPreviewBtn_LinkClicked);
            // 
            // PictureBox1
            // 
            this.PictureBox1.Image = global::PrireZo.Properties.Resources.Information;
            this.PictureBox1.Location = new System.Drawing.Point(7, 3);
            this.PictureBox1.Margin = new System.Windows.Forms.Padding(3, 3, 0, 3);
            this.PictureBox1.Name = "PictureBox1";
            this.PictureBox1.Size = new System.Drawing.Size(16, 16);
            this.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            this.PictureBox1.TabIndex = 31;
            this.PictureBox1.TabStop = false;
            // 
            // UpdateTP
            // 
            this.UpdateTP.BackColor = System.Drawing.SystemColors.Window;
            this.UpdateTP.Controls.Add(this.TransferMappingsDG);
            this.UpdateTP.Controls.Add(this.flowLayoutPanel3);
            this.UpdateTP.Controls.Add(this.IgnoreMultiple2CBx);
            this.UpdateTP.Controls.Add(this.IgnoreReadonlyCBx);
            this.UpdateTP.Controls.Add(this.TerminateOnMissingCBx);
            this.UpdateTP.Location = new System.Drawing.Point(4, 22);
            this.UpdateTP.Name = "UpdateTP";
            this.UpdateTP.Padding = new System.Windows.Forms.Padding(10);
            this.UpdateTP.Size = new System.Drawing.Size(439, 398);
            this.UpdateTP.TabIndex = 2;
            this.UpdateTP.Text = "Update";
            // 
            // TransferMappingsDG
            // 
            this.TransferMappingsDG.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
            this.TransferMappingsDG.BackgroundColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.TransferMappingsDG.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle1;
            this.TransferMappingsDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.TransferMappingsDG.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.AggregationDGC,
            this.ViewColumnDGC,
            this.Column1,
            this.ModelPropertyDGC});
            dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.TransferMappingsDG.DefaultCellStyle = dataGridViewCellStyle2;
            this.TransferMappingsDG.Dock = System.Windows.Forms.DockStyle.Fill;
            this.TransferMappingsDG.Location = new System.Drawing.Point(10, 40);
            this.TransferMappingsDG.Name = "TransferMappingsDG";
            dataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle3.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.TransferMappingsDG.RowHeadersDefaultCellStyle = dataGridViewCellStyle3;
            this.TransferMappingsDG.RowHeadersWidth = 24;
            this.TransferMappingsDG.Size = new System.Drawing.Size(419, 252);
            this.TransferMappingsDG.TabIndex = 28;
            this.TransferMappingsDG.CurrentCellDirtyStateChanged += new System.EventHandler(this.TransferMappingsDG_CurrentCellDirtyStateChanged);
            this.TransferMappingsDG.DataError += new System.Windows.Forms.DataGridViewDataErrorEventHandler(this.TransferMappingsDG_DataError);
            // 
            // AggregationDGC
            // 
            this.AggregationDGC.DataPropertyName = "Aggregation";
            this.AggregationDGC.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox;
            this.AggregationDGC.DisplayStyleForCurrentCellOnly = true;
            this.AggregationDGC.FillWeight = 114.3824F;
            this.AggregationDGC.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this.AggregationDGC.HeaderText = "Transformation";
            this.AggregationDGC.Name = "AggregationDGC";
            this.AggregationDGC.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.AggregationDGC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic;
            // 
            // ViewColumnDGC
            // 
            this.ViewColumnDGC.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox;
            this.ViewColumnDGC.DisplayStyleForCurrentCellOnly = true;
            this.ViewColumnDGC.FillWeight = 114.3824F;
            this.ViewColumnDGC.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this.ViewColumnDGC.HeaderText = "View Column";
            this.ViewColumnDGC.Name = "ViewColumnDGC";
            // 
            // Column1
            // 
            this.Column1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            dataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            dataGridViewCellStyle4.Padding = new System.Windows.Forms.Padding(0, 1, 0, 1);
            this.Column1.DefaultCellStyle = dataGridViewCellStyle4;
            this.Column1.FillWeight = 56.85279F;
            this.Column1.HeaderText = "";
            this.Column1.LabelValue = "->";
            this.Column1.Name = "Column1";
            this.Column1.Width = 28;
            // 
            // ModelPropertyDGC
            // 
            this.ModelPropertyDGC.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox;
            this.ModelPropertyDGC.DisplayStyleForCurrentCellOnly = true;
            this.ModelPropertyDGC.FillWeight = 114.3824F;
            this.ModelPropertyDGC.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this.ModelPropertyDGC.HeaderText = "Parameter";
            this.ModelPropertyDGC.Name = "ModelPropertyDGC";
            this.ModelPropertyDGC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic;
            // 
            // flowLayoutPanel3
            // 
            this.flowLayoutPanel3.AutoSize = true;
            this.flowLayoutPanel3.Controls.Add(this.AutoMapBtn);
            this.flowLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.flowLayoutPanel3.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft;
            this.flowLayoutPanel3.Location = new System.Drawing.Point(10, 10);
            this.flowLayoutPanel3.Margin = new System.Windows.Forms.Padding(0);
            this.flowLayoutPanel3.Name = "flowLayoutPanel3";
            this.flowLayoutPanel3.Padding = new System.Windows.Forms.Padding(0, 2, 0, 5);
            this.flowLayoutPanel3.Size = new System.Drawing.Size(419, 30);
            this.flowLayoutPanel3.TabIndex = 30;
            // 
            // AutoMapBtn
            // 
            this.AutoMapBtn.Location = new System.Drawing.Point(290, 2);
            this.AutoMapBtn.Margin = new System.Windows.Forms.Padding(0);
            this.AutoMapBtn.Name = "AutoMapBtn";
            this.AutoMapBtn.Size = new System.Drawing.Size(129, 23);
            this.AutoMapBtn.TabIndex = 7;
            this.AutoMapBtn.Text = "Auto Map Fields";
            this.AutoMapBtn.UseVisualStyleBackColor = true;
            this.AutoMapBtn.Click += new System.EventHandler(this.AutoMapBtn_Click);
            // 
            // IgnoreMultiple2CBx
            // 
            this.IgnoreMultiple2CBx.AutoSize = true;
            this.IgnoreMultiple2CBx.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.IgnoreMultiple2CBx.Location = new System.Drawing.Point(10, 292);
            this.IgnoreMultiple2CBx.Margin = new System.Windows.Forms.Padding(0);
            this.IgnoreMultiple2CBx.Name = "IgnoreMultiple2CBx";
            this.IgnoreMultiple2CBx.Padding = new System.Windows.Forms.Padding(0, 10, 0, 5);
            this.IgnoreMultiple2CBx.Size = new System.Drawing.Size(419, 32);
            this.IgnoreMultiple2CBx.TabIndex = 31;
            this.IgnoreMultiple2CBx.Text = "Ignore multiple rows match";
            this.IgnoreMultiple2CBx.UseVisualStyleBackColor = true;
            this.IgnoreMultiple2CBx.CheckedChanged += new System.EventHandler(this.IgnoreMultiple2CBx_CheckedChanged);
            // 
            // TerminateOnMissingCBx
            // 
            this.TerminateOnMissingCBx.AutoSize = true;
            this.TerminateOnMissingCBx.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.TerminateOnMissingCBx.Location = new System.Drawing.Point(10, 356);
            this.TerminateOnMissingCBx.Name = "TerminateOnMissingCBx";
            this.TerminateOnMissingCBx.Padding = new System.Windows.Forms.Padding(0, 10, 0, 5);
            this.TerminateOnMissingCBx.Size = new System.Drawing.Size(419, 32);
            this.TerminateOnMissingCBx.TabIndex = 27;
            this.TerminateOnMissingCBx.Text = "Terminate the Transfer when a Parameter is missing";
            this.TerminateOnMissingCBx.UseVisualStyleBackColor = true;
            // 
            // LocationTP
            // 
            this.LocationTP.Controls.Add(this.LocationML);
            this.LocationTP.Location = new System.Drawing.Point(4, 22);
            this.LocationTP.Name = "LocationTP";
            this.LocationTP.Padding = new System.Windows.Forms.Padding(10);
            this.LocationTP.Size = new System.Drawing.Size(439, 398);
            this.LocationTP.TabIndex = 5;
            this.LocationTP.Text = "Menu Location";
            this.LocationTP.UseVisualStyleBackColor = true;
            // 
            // LocationML
            // 
            this.LocationML.AutoSize = true;
            this.LocationML.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.LocationML.Dock = System.Windows.Forms.DockStyle.Top;
            this.LocationML.Location = new System.Drawing.Point(10, 10);
            this.LocationML.Name = "LocationML";
            this.LocationML.Size = new System.Drawing.Size(419, 23);
            this.LocationML.TabIndex = 2;
            // 
            // IgnoreReadonlyCBx
            // 
            this.IgnoreReadonlyCBx.AutoSize = true;
            this.IgnoreReadonlyCBx.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.IgnoreReadonlyCBx.Location = new System.Drawing.Point(10, 324);
            this.IgnoreReadonlyCBx.Margin = new System.Windows.Forms.Padding(0);
            this.IgnoreReadonlyCBx.Name = "IgnoreReadonlyCBx";
            this.IgnoreReadonlyCBx.Padding = new System.Windows.Forms.Padding(0, 10, 0, 5);
            this.IgnoreReadonlyCBx.Size = new System.Drawing.Size(419, 32);
            this.IgnoreReadonlyCBx.TabIndex = 32;
            this.IgnoreReadonlyCBx.Text = "Ignore read-only parameters";
            this.IgnoreReadonlyCBx.UseVisualStyleBackColor = true;
            // 
            // DataTransferViewToParametersUC
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.MainTL);
            this.Controls.Add(this.TCController);
            this.Name = "DataTransferViewToParametersUC";
            this.Size = new System.Drawing.Size(584, 424);
            this.ParentChanged += new System.EventHandler(this.DataTransferViewToParametersUC_ParentChanged);
            this.MainTL.ResumeLayout(false);
            this.ScopeTP.ResumeLayout(false);
            this.ScopeTP.PerformLayout();
            this.TableLayoutPanel1.ResumeLayout(false);
            this.TableLayoutPanel1.PerformLayout();
            this.FlowLayoutPanel1.ResumeLayout(false);
            this.FlowLayoutPanel1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.PictureBox1)).EndInit();
            this.UpdateTP.ResumeLayout(false);
            this.UpdateTP.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.TransferMappingsDG)).EndInit();
            this.flowLayoutPanel3.ResumeLayout(false);
            this.LocationTP.ResumeLayout(false);
            this.LocationTP.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private DalbeTra.Api.Gui.TablessControlTree TCController;
        private DalbeTra.Api.Gui.TablessControl MainTL;
        private System.Windows.Forms.TabPage ScopeTP;
        internal System.Windows.Forms.CheckBox SelectionOnlyCBx;
        internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel1;
        internal System.Windows.Forms.Panel Panel2;
        internal System.Windows.Forms.FlowLayoutPanel FlowLayoutPanel1;
        internal System.Windows.Forms.LinkLabel IDMatchPreviewBtn;
        internal System.Windows.Forms.PictureBox PictureBox1;
        private System.Windows.Forms.TabPage UpdateTP;
        internal System.Windows.Forms.DataGridView TransferMappingsDG;
        internal System.Windows.Forms.CheckBox TerminateOnMissingCBx;
        private System.Windows.Forms.FlowLayoutPanel flowLayoutPanel3;
        internal System.Windows.Forms.Button AutoMapBtn;
        internal System.Windows.Forms.CheckBox IgnoreMultiple2CBx;
        private System.Windows.Forms.DataGridViewComboBoxColumn AggregationDGC;
        private System.Windows.Forms.DataGridViewComboBoxColumn ViewColumnDGC;
        private DalbeTra.Api.DataGridViewLabelColumn Column1;
        private System.Windows.Forms.DataGridViewComboBoxColumn ModelPropertyDGC;
        private System.Windows.Forms.TabPage LocationTP;
        internal DalbeTra.Api.Gui.MenuLocationUC LocationML;
        internal System.Windows.Forms.CheckBox IgnoreReadonlyCBx;
    }
}
