namespace TallaNex
{
    partial class IndexResultUF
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

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle3 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle4 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle5 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle6 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle7 = new System.Windows.Forms.DataGridViewCellStyle();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(IndexResultUF));
            this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.LogTC = new System.Windows.Forms.TabControl();
            this.LogTP = new System.Windows.Forms.TabPage();
            this.LogTB = new System.Windows.Forms.TextBox();
            this.DetailsTP = new System.Windows.Forms.TabPage();
            this.MonitorsDGV = new System.Windows.Forms.DataGridView();
            this.FileNameDGC = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.StatusDGC = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.FileSizeDGC = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ComponentsDGC = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.AtributesDGC = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.DurationDGC = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.LogDGC = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.label1 = new System.Windows.Forms.Label();
            this.ErrorsTP = new System.Windows.Forms.TabPage();
            this.errorsTB = new System.Windows.Forms.TextBox();
            this.TitleLbl = new System.Windows.Forms.Label();
            this.MessageLbl = new System.Windows.Forms.Label();
            this.tableLayoutPanel2 = new System.Windows.Forms.TableLayoutPanel();
            this.OKBtn = new System.Windows.Forms.Button();
            this.tableLayoutPanel1.SuspendLayout();
            this.LogTC.SuspendLayout();
            this.LogTP.SuspendLayout();
            this.DetailsTP.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.MonitorsDGV)).BeginInit();
            this.ErrorsTP.SuspendLayout();
            this.tableLayoutPanel2.SuspendLayout();
            this.SuspendLayout();
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.BackColor = System.Drawing.SystemColors.Window;
            this.tableLayoutPanel1.ColumnCount = 1;
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel1.Controls.Add(this.LogTC, 0, 2);
            this.tableLayoutPanel1.Controls.Add(this.TitleLbl, 0, 0);
            this.tableLayoutPanel1.Controls.Add(this.MessageLbl, 0, 1);
            this.tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel1.Location = new System.Drawing.Point(0, 0);
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.Padding = new System.Windows.Forms.Padding(40, 25, 40, 25);
            this.tableLayoutPanel1.RowCount = 3;
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.tableLayoutPanel1.Size = new System.Drawing.Size(1095, 518);
            this.tableLayoutPanel1.TabIndex = 0;
            // 
            // LogTC
            // 
            this.LogTC.Controls.Add(this.LogTP);
            this.LogTC.Controls.Add(this.DetailsTP);
            this.LogTC.Controls.Add(this.ErrorsTP);
            this.LogTC.Dock = System.Windows.Forms.DockStyle.Fill;
            this.LogTC.ItemSize = new System.Drawing.Size(75, 25);
            this.LogTC.Location = new System.Drawing.Point(40, 108);
            this.LogTC.Margin = new System.Windows.Forms.Padding(0, 40, 0, 0);
            this.LogTC.Name = "LogTC";
            this.LogTC.SelectedIndex = 0;
            this.LogTC.Size = new System.Drawing.Size(1015, 385);
            this.LogTC.SizeMode = System.Windows.Forms.TabSizeMode.Fixed;
            this.LogTC.TabIndex = 3;
            // 
            // LogTP
            // 
            this.LogTP.Controls.Add(this.LogTB);
            this.LogTP.Location = new System.Drawing.Point(4, 29);
            this.LogTP.Name = "LogTP";
            this.LogTP.Size = new System.Drawing.Size(1007, 352);
            this.LogTP.TabIndex = 0;
            this.LogTP.Text = "Log";
            this.LogTP.UseVisualStyleBackColor = true;
            // 
            // LogTB
            // 
            this.LogTB.Dock = System.Windows.Forms.DockStyle.Fill;
            this.LogTB.Location = new System.Drawing.Point(0, 0);
            this.LogTB.Margin = new System.Windows.Forms.Padding(0);
            this.LogTB.Multiline = true;
            this.LogTB.Name = "LogTB";
            this.LogTB.ReadOnly = true;
            this.LogTB.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.LogTB.Size = new System.Drawing.Size(1007, 352);
            this.LogTB.TabIndex = 0;
            // 
            // DetailsTP
            // 
            this.DetailsTP.Controls.Add(this.MonitorsDGV);
            this.DetailsTP.Controls.Add(this.label1);
            this.DetailsTP.Location = new System.Drawing.Point(4, 29);
            this.DetailsTP.Name = "DetailsTP";
            this.DetailsTP.Size = new System.Drawing.Size(1007, 352);
            this.DetailsTP.TabIndex = 2;
            this.DetailsTP.Text = "Details";
            this.DetailsTP.UseVisualStyleBackColor = true;
            // 
            // MonitorsDGV
            // 
            this.MonitorsDGV.AllowUserToAddRows = false;
            this.MonitorsDGV.AllowUserToDeleteRows = false;
            this.MonitorsDGV.BackgroundColor = System.Drawing.SystemColors.Window;
            this.MonitorsDGV.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal;
            this.MonitorsDGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.MonitorsDGV.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.FileNameDGC,
            this.StatusDGC,
            this.FileSizeDGC,
            this.ComponentsDGC,
            this.AtributesDGC,
            this.DurationDGC,
            this.LogDGC});
            this.MonitorsDGV.Dock = System.Windows.Forms.DockStyle.Fill;
            this.MonitorsDGV.Location = new System.Drawing.Point(0, 0);
            this.MonitorsDGV.Name = "MonitorsDGV";
            this.MonitorsDGV.ReadOnly = true;
            this.MonitorsDGV.RowHeadersVisible = false;
            this.MonitorsDGV.RowTemplate.DefaultCellStyle.Padding = new System.Windows.Forms.Padding(3, 0, 3, 0);
            this.MonitorsDGV.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(((int)(((byte)(235)))), ((int)(((byte)(247)))), ((int)(((byte)(255)))));
            this.MonitorsDGV.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.SystemColors.ControlText;
            this.MonitorsDGV.RowTemplate.Height = 30;
            this.MonitorsDGV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.MonitorsDGV.Size = new System.Drawing.Size(1007, 339);
            this.MonitorsDGV.TabIndex = 0;
            this.MonitorsDGV.CellFormatting += new System.Windows.Forms.DataGridViewCellFormattingEventHandler(this.MonitorsDGV_CellFormatting);
            this.MonitorsDGV.CellPainting += new System.Windows.Forms.DataGridViewCellPaintingEventHandler(this.MonitorsDGC_CellPainting);
            this.MonitorsDGV.VisibleChanged += new System.EventHandler(this.MonitorsDGV_VisibleChanged);
            // 
            // FileNameDGC
            // 
            this.FileNameDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.FileNameDGC.DataPropertyName = "FileName";
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.FileNameDGC.DefaultCellStyle = dataGridViewCellStyle1;
            this.FileNameDGC.HeaderText = "File";
            this.FileNameDGC.Name = "FileNameDGC";
            this.FileNameDGC.ReadOnly = true;
            this.FileNameDGC.Width = 48;
            // 
            // StatusDGC
            // 
            this.StatusDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.StatusDGC.DataPropertyName = "Status";
            this.StatusDGC.HeaderText = "Status";
            this.StatusDGC.Name = "StatusDGC";
            this.StatusDGC.ReadOnly = true;
            this.StatusDGC.Width = 62;
            // 
            // FileSizeDGC
            // 
            this.FileSizeDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.FileSizeDGC.DataPropertyName = "FileSize";
            dataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            dataGridViewCellStyle3.Format = "#,##0";
            this.FileSizeDGC.DefaultCellStyle = dataGridViewCellStyle3;
            this.FileSizeDGC.HeaderText = "Size";
            this.FileSizeDGC.Name = "FileSizeDGC";
            this.FileSizeDGC.ReadOnly = true;
            this.FileSizeDGC.Width = 52;
            // 
            // ComponentsDGC
            // 
            this.ComponentsDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.ComponentsDGC.DataPropertyName = "ComponentsCount";
            dataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            dataGridViewCellStyle4.Format = "#,##0";
            this.ComponentsDGC.DefaultCellStyle = dataGridViewCellStyle4;
            this.ComponentsDGC.HeaderText = "Components";
            this.ComponentsDGC.Name = "ComponentsDGC";
            this.ComponentsDGC.ReadOnly = true;
            this.ComponentsDGC.Width = 91;
            // 
            // AtributesDGC
            // 
            this.AtributesDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.AtributesDGC.DataPropertyName = "AttributesCount";
            dataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            dataGridViewCellStyle5.Format = "#,##0";
            this.AtributesDGC.DefaultCellStyle = dataGridViewCellStyle5;
            this.AtributesDGC.HeaderText = "Attributes";
            this.AtributesDGC.Name = "AtributesDGC";
            this.AtributesDGC.ReadOnly = true;
            this.AtributesDGC.Width = 76;
            // 
            // DurationDGC
            // 
            this.DurationDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.DurationDGC.DataPropertyName = "IndexDuration";
            dataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.DurationDGC.DefaultCellStyle = dataGridViewCellStyle6;
            this.DurationDGC.HeaderText = "Duration";
            this.DurationDGC.Name = "DurationDGC";
            this.DurationDGC.ReadOnly = true;
            this.DurationDGC.DefaultCellStyle.Format = @"h\h\ m\m\ s\.f\s";
            this.DurationDGC.Width = 72;
            // 
            // LogDGC
            // 
            this.LogDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.LogDGC.DataPropertyName = "Log";
            dataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.LogDGC.DefaultCellStyle = dataGridViewCellStyle7;
            this.LogDGC.HeaderText = "Log";
            this.LogDGC.Name = "LogDGC";
            this.LogDGC.ReadOnly = true;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.label1.ForeColor = System.Drawing.SystemColors.ControlDarkDark;
            this.label1.Location = new System.Drawing.Point(0, 339);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(238, 13);
            this.label1.TabIndex = 2;
            this.label1.Text = "Log details are saved in the application database";
            // 
            // ErrorsTP
            // 
            this.ErrorsTP.Controls.Add(this.errorsTB);
            this.ErrorsTP.Location = new System.Drawing.Point(4, 29);
            this.ErrorsTP.Name = "ErrorsTP";
            this.ErrorsTP.Size = new System.Drawing.Size(1007, 352);
            this.ErrorsTP.TabIndex = 1;
            this.ErrorsTP.Text = "Errors";
            this.ErrorsTP.UseVisualStyleBackColor = true;
            // 
            // errorsTB
            // 
            this.errorsTB.Dock = System.Windows.Forms.DockStyle.Fill;
            this.errorsTB.Location = new System.Drawing.Point(0, 0);
            this.errorsTB.Margin = new System.Windows.Forms.Padding(0);
            this.errorsTB.Multiline = true;
            this.errorsTB.Name = "errorsTB";
            this.errorsTB.ReadOnly = true;
            this.errorsTB.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.errorsTB.Size = new System.Drawing.Size(1007, 352);
            this.errorsTB.TabIndex = 1;
            // 
            // TitleLbl
            // 
            this.TitleLbl.AutoSize = true;
            this.TitleLbl.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.TitleLbl.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(110)))), ((int)(((byte)(155)))), ((int)(((byte)(170)))));
            this.TitleLbl.Location = new System.Drawing.Point(43, 25);
            this.TitleLbl.Name = "TitleLbl";
            this.TitleLbl.Size = new System.Drawing.Size(38, 20);
            this.TitleLbl.TabIndex = 2;
            this.TitleLbl.Text = "Title";
            // 
            // MessageLbl
            // 
            this.MessageLbl.AutoSize = true;
            this.MessageLbl.Location = new System.Drawing.Point(43, 55);
            this.MessageLbl.Margin = new System.Windows.Forms.Padding(3, 10, 3, 0);
            this.MessageLbl.Name = "MessageLbl";
            this.MessageLbl.Size = new System.Drawing.Size(50, 13);
            this.MessageLbl.TabIndex = 2;
            this.MessageLbl.Text = "Message";
            // 
            // tableLayoutPanel2
            // 
            this.tableLayoutPanel2.AutoSize = true;
            this.tableLayoutPanel2.ColumnCount = 2;
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.tableLayoutPanel2.Controls.Add(this.OKBtn, 1, 0);
            this.tableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.tableLayoutPanel2.Location = new System.Drawing.Point(0, 518);
            this.tableLayoutPanel2.Name = "tableLayoutPanel2";
            this.tableLayoutPanel2.Padding = new System.Windows.Forms.Padding(40, 0, 40, 0);
            this.tableLayoutPanel2.RowCount = 1;
            this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel2.Size = new System.Drawing.Size(1095, 33);
            this.tableLayoutPanel2.TabIndex = 1;
            // 
            // OKBtn
            // 
            this.OKBtn.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.OKBtn.Location = new System.Drawing.Point(975, 5);
            this.OKBtn.Margin = new System.Windows.Forms.Padding(5);
            this.OKBtn.Name = "OKBtn";
            this.OKBtn.Size = new System.Drawing.Size(75, 23);
            this.OKBtn.TabIndex = 0;
            this.OKBtn.Text = "&OK";
            this.OKBtn.UseVisualStyleBackColor = true;
            // 
            // IndexResultUF
            // 
            this.AcceptButton = this.OKBtn;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1095, 551);
            this.Controls.Add(this.tableLayoutPanel1);
            this.Controls.Add(this.tableLayoutPanel2);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "IndexResultUF";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Index Result";
            this.tableLayoutPanel1.ResumeLayout(false);
            this.tableLayoutPanel1.PerformLayout();
            this.LogTC.ResumeLayout(false);
            this.LogTP.ResumeLayout(false);
            this.LogTP.PerformLayout();
            this.DetailsTP.ResumeLayout(false);
            this.DetailsTP.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.MonitorsDGV)).EndInit();
            this.ErrorsTP.ResumeLayout(false);
            this.ErrorsTP.PerformLayout();
            this.tableLayoutPanel2.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
        private System.Windows.Forms.TextBox LogTB;
        private System.Windows.Forms.Label TitleLbl;
        private System.Windows.Forms.Label MessageLbl;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel2;
        private System.Windows.Forms.Button OKBtn;
        private System.Windows.Forms.TabControl LogTC;
        private System.Windows.Forms.TabPage LogTP;
        private System.Windows.Forms.TabPage ErrorsTP;
        private System.Windows.Forms.TextBox errorsTB;
        private System.Windows.Forms.TabPage DetailsTP;
        private System.Windows.Forms.DataGridView MonitorsDGV;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.DataGridViewTextBoxColumn FileNameDGC;
        private System.Windows.Forms.DataGridViewTextBoxColumn StatusDGC;
        private System.Windows.Forms.DataGridViewTextBoxColumn FileSizeDGC;
        private System.Windows.Forms.DataGridViewTextBoxColumn ComponentsDGC;
        private System.Windows.Forms.DataGridViewTextBoxColumn AtributesDGC;
        private System.Windows.Forms.DataGridViewTextBoxColumn DurationDGC;
        private System.Windows.Forms.DataGridViewTextBoxColumn LogDGC;
    }
}
