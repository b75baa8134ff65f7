namespace TallaNex
{
    partial class ComponentRuleSetUC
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
            this.components = new System.ComponentModel.Container();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            this.ContainerTylt = new System.Windows.Forms.TableLayoutPanel();
            this.ConditionsDGV = new System.Windows.Forms.DataGridView();
            this.CategoryDGC = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.PropertyDGC = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ValueDGC = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.IncludeDGC = new System.Windows.Forms.DataGridViewCheckBoxColumn();
            this.FillingDGC = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.SelectBtn = new System.Windows.Forms.Button();
            this.CollapseBtn = new System.Windows.Forms.Button();
            this.GroupNameLbl = new System.Windows.Forms.Label();
            this.HostPnl = new System.Windows.Forms.Panel();
            this.MainTT = new System.Windows.Forms.ToolTip(this.components);
            this.ContainerTylt.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.ConditionsDGV)).BeginInit();
            this.HostPnl.SuspendLayout();
            this.SuspendLayout();
            // 
            // ContainerTylt
            // 
            this.ContainerTylt.BackColor = System.Drawing.SystemColors.InactiveBorder;
            this.ContainerTylt.ColumnCount = 3;
            this.ContainerTylt.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.ContainerTylt.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.ContainerTylt.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.ContainerTylt.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.ContainerTylt.Controls.Add(this.ConditionsDGV, 0, 1);
            this.ContainerTylt.Controls.Add(this.SelectBtn, 2, 0);
            this.ContainerTylt.Controls.Add(this.CollapseBtn, 0, 0);
            this.ContainerTylt.Controls.Add(this.GroupNameLbl, 1, 0);
            this.ContainerTylt.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ContainerTylt.Location = new System.Drawing.Point(2, 2);
            this.ContainerTylt.Name = "ContainerTylt";
            this.ContainerTylt.RowCount = 2;
            this.ContainerTylt.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.ContainerTylt.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.ContainerTylt.Size = new System.Drawing.Size(348, 199);
            this.ContainerTylt.TabIndex = 0;
            // 
            // ConditionsDGV
            // 
            this.ConditionsDGV.AllowUserToAddRows = false;
            this.ConditionsDGV.AllowUserToDeleteRows = false;
            this.ConditionsDGV.AllowUserToOrderColumns = true;
            this.ConditionsDGV.BackgroundColor = System.Drawing.SystemColors.Window;
            this.ConditionsDGV.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.ConditionsDGV.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal;
            this.ConditionsDGV.ColumnHeadersHeight = 30;
            this.ConditionsDGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
            this.ConditionsDGV.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.CategoryDGC,
            this.PropertyDGC,
            this.ValueDGC,
            this.IncludeDGC,
            this.FillingDGC});
            this.ContainerTylt.SetColumnSpan(this.ConditionsDGV, 3);
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.ConditionsDGV.DefaultCellStyle = dataGridViewCellStyle1;
            this.ConditionsDGV.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ConditionsDGV.Location = new System.Drawing.Point(0, 29);
            this.ConditionsDGV.Margin = new System.Windows.Forms.Padding(0);
            this.ConditionsDGV.Name = "ConditionsDGV";
            this.ConditionsDGV.ReadOnly = true;
            this.ConditionsDGV.RowHeadersVisible = false;
            this.ConditionsDGV.RowHeadersWidth = 24;
            this.ConditionsDGV.RowTemplate.DefaultCellStyle.Padding = new System.Windows.Forms.Padding(5, 0, 5, 0);
            this.ConditionsDGV.RowTemplate.Height = 30;
            this.ConditionsDGV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.ConditionsDGV.Size = new System.Drawing.Size(348, 170);
            this.ConditionsDGV.TabIndex = 0;
            // 
            // CategoryDGC
            // 
            this.CategoryDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.CategoryDGC.DataPropertyName = "Category";
            this.CategoryDGC.HeaderText = "Category";
            this.CategoryDGC.Name = "CategoryDGC";
            this.CategoryDGC.ReadOnly = true;
            this.CategoryDGC.Width = 74;
            // 
            // PropertyDGC
            // 
            this.PropertyDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.PropertyDGC.DataPropertyName = "Property";
            this.PropertyDGC.HeaderText = "Property";
            this.PropertyDGC.Name = "PropertyDGC";
            this.PropertyDGC.ReadOnly = true;
            this.PropertyDGC.Width = 71;
            // 
            // ValueDGC
            // 
            this.ValueDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.ValueDGC.DataPropertyName = "Value";
            this.ValueDGC.HeaderText = "Value";
            this.ValueDGC.Name = "ValueDGC";
            this.ValueDGC.ReadOnly = true;
            this.ValueDGC.Width = 59;
            // 
            // IncludeDGC
            // 
            this.IncludeDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader;
            this.IncludeDGC.DataPropertyName = "Include";
            this.IncludeDGC.HeaderText = "Include";
            this.IncludeDGC.Name = "IncludeDGC";
            this.IncludeDGC.ReadOnly = true;
            this.IncludeDGC.Width = 48;
            // 
            // FillingDGC
            // 
            this.FillingDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.FillingDGC.HeaderText = "";
            this.FillingDGC.Name = "FillingDGC";
            this.FillingDGC.ReadOnly = true;
            // 
            // SelectBtn
            // 
            this.SelectBtn.BackgroundImage = global::TallaNex.Properties.Resources.Select;
            this.SelectBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
            this.SelectBtn.Cursor = System.Windows.Forms.Cursors.Hand;
            this.SelectBtn.FlatAppearance.BorderSize = 0;
            this.SelectBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.SelectBtn.Location = new System.Drawing.Point(322, 3);
            this.SelectBtn.Name = "SelectBtn";
            this.SelectBtn.Size = new System.Drawing.Size(23, 23);
            this.SelectBtn.TabIndex = 3;
            this.MainTT.SetToolTip(this.SelectBtn, "Apply the set\'s selection rules to the model to\r\nshow the result");
            this.SelectBtn.UseVisualStyleBackColor = true;
            this.SelectBtn.Click += new System.EventHandler(this.TestBtn_Click);
            // 
            // CollapseBtn
            // 
            this.CollapseBtn.Cursor = System.Windows.Forms.Cursors.Hand;
            this.CollapseBtn.Dock = System.Windows.Forms.DockStyle.Fill;
            this.CollapseBtn.FlatAppearance.BorderSize = 0;
            this.CollapseBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.CollapseBtn.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.CollapseBtn.Location = new System.Drawing.Point(0, 0);
            this.CollapseBtn.Margin = new System.Windows.Forms.Padding(0);
            this.CollapseBtn.Name = "CollapseBtn";
            this.CollapseBtn.Size = new System.Drawing.Size(15, 29);
            this.CollapseBtn.TabIndex = 2;
            this.CollapseBtn.Text = ">";
            this.CollapseBtn.UseVisualStyleBackColor = true;
            this.CollapseBtn.Click += new System.EventHandler(this.CollapseBtn_Click);
            // 
            // GroupNameLbl
            // 
            this.GroupNameLbl.AutoSize = true;
            this.GroupNameLbl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.GroupNameLbl.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.GroupNameLbl.Location = new System.Drawing.Point(15, 0);
            this.GroupNameLbl.Margin = new System.Windows.Forms.Padding(0);
            this.GroupNameLbl.Name = "GroupNameLbl";
            this.GroupNameLbl.Size = new System.Drawing.Size(304, 29);
            this.GroupNameLbl.TabIndex = 1;
            this.GroupNameLbl.Text = "Group";
            this.GroupNameLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // HostPnl
            // 
            this.HostPnl.BackColor = System.Drawing.SystemColors.InactiveBorder;
            this.HostPnl.Controls.Add(this.ContainerTylt);
            this.HostPnl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.HostPnl.Location = new System.Drawing.Point(0, 5);
            this.HostPnl.Name = "HostPnl";
            this.HostPnl.Padding = new System.Windows.Forms.Padding(2);
            this.HostPnl.Size = new System.Drawing.Size(352, 203);
            this.HostPnl.TabIndex = 1;
            // 
            // ComponentRuleSetUC
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.SystemColors.Window;
            this.Controls.Add(this.HostPnl);
            this.Name = "ComponentRuleSetUC";
            this.Padding = new System.Windows.Forms.Padding(0, 5, 0, 10);
            this.Size = new System.Drawing.Size(352, 218);
            this.ContainerTylt.ResumeLayout(false);
            this.ContainerTylt.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.ConditionsDGV)).EndInit();
            this.HostPnl.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.TableLayoutPanel ContainerTylt;
        private System.Windows.Forms.Label GroupNameLbl;
        private System.Windows.Forms.DataGridView ConditionsDGV;
        private System.Windows.Forms.Button SelectBtn;
        private System.Windows.Forms.DataGridViewTextBoxColumn CategoryDGC;
        private System.Windows.Forms.DataGridViewTextBoxColumn PropertyDGC;
        private System.Windows.Forms.DataGridViewTextBoxColumn ValueDGC;
        private System.Windows.Forms.DataGridViewCheckBoxColumn IncludeDGC;
        private System.Windows.Forms.DataGridViewTextBoxColumn FillingDGC;
        private System.Windows.Forms.Panel HostPnl;
        private System.Windows.Forms.Button CollapseBtn;
        private System.Windows.Forms.ToolTip MainTT;
    }
}
