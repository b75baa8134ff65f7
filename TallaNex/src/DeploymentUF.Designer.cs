using System.Windows.Forms;

namespace TallaNex
{
    partial class DeploymentUF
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
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(DeploymentUF));
            this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.label1 = new System.Windows.Forms.Label();
            this.ProjectPrefixLbl = new System.Windows.Forms.Label();
            this.NameLbl = new System.Windows.Forms.Label();
            this.ProjectPrefixTB = new System.Windows.Forms.TextBox();
            this.TitleLbl = new System.Windows.Forms.Label();
            this.ApplyBtn = new System.Windows.Forms.Button();
            this.flowLayoutPanel1 = new System.Windows.Forms.FlowLayoutPanel();
            this.ExitBtn = new System.Windows.Forms.Button();
            this.MainTT = new System.Windows.Forms.ToolTip(this.components);
            this.tableLayoutPanel1.SuspendLayout();
            this.flowLayoutPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.ColumnCount = 2;
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel1.Controls.Add(this.label1, 0, 2);
            this.tableLayoutPanel1.Controls.Add(this.ProjectPrefixLbl, 0, 1);
            this.tableLayoutPanel1.Controls.Add(this.NameLbl, 1, 2);
            this.tableLayoutPanel1.Controls.Add(this.ProjectPrefixTB, 1, 1);
            this.tableLayoutPanel1.Controls.Add(this.TitleLbl, 0, 0);
            this.tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel1.Location = new System.Drawing.Point(0, 0);
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.Padding = new System.Windows.Forms.Padding(26, 26, 26, 9);
            this.tableLayoutPanel1.RowCount = 3;
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.tableLayoutPanel1.Size = new System.Drawing.Size(492, 142);
            this.tableLayoutPanel1.TabIndex = 0;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.ForeColor = System.Drawing.SystemColors.ControlDarkDark;
            this.label1.Location = new System.Drawing.Point(36, 78);
            this.label1.Margin = new System.Windows.Forms.Padding(10, 6, 4, 4);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(80, 13);
            this.label1.TabIndex = 0;
            this.label1.Text = "Target Schema";
            this.MainTT.SetToolTip(this.label1, "The name of the Schema in the database.\r\nCalculated automatically using the provi" +
        "ded\r\nDeployment name.");
            // 
            // ProjectPrefixLbl
            // 
            this.ProjectPrefixLbl.AutoSize = true;
            this.ProjectPrefixLbl.ForeColor = System.Drawing.SystemColors.ControlDarkDark;
            this.ProjectPrefixLbl.Location = new System.Drawing.Point(36, 52);
            this.ProjectPrefixLbl.Margin = new System.Windows.Forms.Padding(10, 6, 4, 4);
            this.ProjectPrefixLbl.Name = "ProjectPrefixLbl";
            this.ProjectPrefixLbl.Size = new System.Drawing.Size(94, 13);
            this.ProjectPrefixLbl.TabIndex = 0;
            this.ProjectPrefixLbl.Text = "Deployment Name";
            this.MainTT.SetToolTip(this.ProjectPrefixLbl, "The name of a Project or Business Unit for instance.");
            // 
            // NameLbl
            // 
            this.NameLbl.AutoSize = true;
            this.NameLbl.Location = new System.Drawing.Point(137, 78);
            this.NameLbl.Margin = new System.Windows.Forms.Padding(3, 6, 4, 4);
            this.NameLbl.Name = "NameLbl";
            this.NameLbl.Size = new System.Drawing.Size(36, 13);
            this.NameLbl.TabIndex = 2;
            this.NameLbl.Text = "TallaNex";
            this.MainTT.SetToolTip(this.NameLbl, "The name of the Schema in the database.");
            // 
            // ProjectPrefixTB
            // 
            this.ProjectPrefixTB.Location = new System.Drawing.Point(137, 49);
            this.ProjectPrefixTB.Name = "ProjectPrefixTB";
            this.ProjectPrefixTB.Size = new System.Drawing.Size(102, 20);
            this.ProjectPrefixTB.TabIndex = 2;
            this.ProjectPrefixTB.Text = "MyProjectCode";
            this.MainTT.SetToolTip(this.ProjectPrefixTB, resources.GetString("ProjectPrefixTB.ToolTip"));
            this.ProjectPrefixTB.TextChanged += new System.EventHandler(this.ProjectPrefixTB_TextChanged);
            // 
            // TitleLbl
            // 
            this.TitleLbl.AutoSize = true;
            this.tableLayoutPanel1.SetColumnSpan(this.TitleLbl, 2);
            this.TitleLbl.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.TitleLbl.Location = new System.Drawing.Point(29, 26);
            this.TitleLbl.Margin = new System.Windows.Forms.Padding(3, 0, 8, 0);
            this.TitleLbl.Name = "TitleLbl";
            this.TitleLbl.Size = new System.Drawing.Size(89, 13);
            this.TitleLbl.TabIndex = 5;
            this.TitleLbl.Text = "New Dumpster";
            // 
            // ApplyBtn
            // 
            this.ApplyBtn.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.ApplyBtn.Location = new System.Drawing.Point(311, 7);
            this.ApplyBtn.Name = "ApplyBtn";
            this.ApplyBtn.Size = new System.Drawing.Size(89, 23);
            this.ApplyBtn.TabIndex = 1;
            this.ApplyBtn.Text = "&Deploy";
            this.ApplyBtn.UseVisualStyleBackColor = true;
            this.ApplyBtn.Click += new System.EventHandler(this.ApplyBtn_Click);
            // 
            // flowLayoutPanel1
            // 
            this.flowLayoutPanel1.AutoSize = true;
            this.flowLayoutPanel1.BackColor = System.Drawing.SystemColors.Control;
            this.flowLayoutPanel1.Controls.Add(this.ExitBtn);
            this.flowLayoutPanel1.Controls.Add(this.ApplyBtn);
            this.flowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.flowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft;
            this.flowLayoutPanel1.Location = new System.Drawing.Point(0, 142);
            this.flowLayoutPanel1.Name = "flowLayoutPanel1";
            this.flowLayoutPanel1.Padding = new System.Windows.Forms.Padding(4);
            this.flowLayoutPanel1.Size = new System.Drawing.Size(492, 37);
            this.flowLayoutPanel1.TabIndex = 1;
            // 
            // ExitBtn
            // 
            this.ExitBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.ExitBtn.Location = new System.Drawing.Point(406, 7);
            this.ExitBtn.Name = "ExitBtn";
            this.ExitBtn.Size = new System.Drawing.Size(75, 23);
            this.ExitBtn.TabIndex = 1;
            this.ExitBtn.Text = "&Cancel";
            this.ExitBtn.UseVisualStyleBackColor = true;
            // 
            // DeploymentUF
            // 
            this.AcceptButton = this.ExitBtn;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.SystemColors.Window;
            this.ClientSize = new System.Drawing.Size(492, 179);
            this.Controls.Add(this.tableLayoutPanel1);
            this.Controls.Add(this.flowLayoutPanel1);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "DeploymentUF";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Dumpster Creation";
            this.tableLayoutPanel1.ResumeLayout(false);
            this.tableLayoutPanel1.PerformLayout();
            this.flowLayoutPanel1.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();

        }
        #endregion

        private TableLayoutPanel tableLayoutPanel1;
        private TextBox ProjectPrefixTB;
        private FlowLayoutPanel flowLayoutPanel1;
        private Button ExitBtn;
        private Label ProjectPrefixLbl;
        private Label label1;
        private Label NameLbl;
        private Dumpster _Store;
        private Label TitleLbl;
        private Button ApplyBtn;
        private ToolTip MainTT;
        private int _DumpstersCreated = 0;
    }

}
