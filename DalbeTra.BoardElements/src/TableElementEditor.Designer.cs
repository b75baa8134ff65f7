using DalbeTra.Api.Gui;

namespace DalbeTra.BoardElements
{
    partial class TableElementEditor
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if(disposing) ClearElementBinding();
            if(disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.ConfigureViewLbl = new System.Windows.Forms.LinkLabel();
            this.flowLayoutPanel3 = new System.Windows.Forms.FlowLayoutPanel();
            this.XRefPathBtn = new System.Windows.Forms.LinkLabel();
            this.UseLocalProjectBtn = new System.Windows.Forms.LinkLabel();
            this.LayoutCB = new ReactiveComboBox();
            this.ViewCB = new ReactiveComboBox();
            this.label1 = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.LayoutEditPnl = new System.Windows.Forms.FlowLayoutPanel();
            this.AddLayoutBtn = new System.Windows.Forms.LinkLabel();
            this.label3 = new System.Windows.Forms.Label();
            this.EditLayoutBtn = new System.Windows.Forms.LinkLabel();
            this.XRefPathLbl = new System.Windows.Forms.Label();
            this.XRefPathTB = new System.Windows.Forms.TextBox();
            this.tableLayoutPanel1.SuspendLayout();
            this.flowLayoutPanel3.SuspendLayout();
            this.LayoutEditPnl.SuspendLayout();
            this.SuspendLayout();
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.AutoSize = true;
            this.tableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.tableLayoutPanel1.ColumnCount = 2;
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel1.Controls.Add(this.ConfigureViewLbl, 1, 3);
            this.tableLayoutPanel1.Controls.Add(this.flowLayoutPanel3, 1, 1);
            this.tableLayoutPanel1.Controls.Add(this.LayoutCB, 1, 4);
            this.tableLayoutPanel1.Controls.Add(this.ViewCB, 1, 2);
            this.tableLayoutPanel1.Controls.Add(this.label1, 0, 2);
            this.tableLayoutPanel1.Controls.Add(this.label2, 0, 4);
            this.tableLayoutPanel1.Controls.Add(this.LayoutEditPnl, 1, 5);
            this.tableLayoutPanel1.Controls.Add(this.XRefPathLbl, 0, 0);
            this.tableLayoutPanel1.Controls.Add(this.XRefPathTB, 1, 0);
            this.tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.tableLayoutPanel1.Location = new System.Drawing.Point(0, 0);
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.RowCount = 6;
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.tableLayoutPanel1.Size = new System.Drawing.Size(235, 134);
            this.tableLayoutPanel1.TabIndex = 2;
            // 
            // ConfigureViewLbl
            // 
            this.ConfigureViewLbl.AutoSize = true;
            this.ConfigureViewLbl.Dock = System.Windows.Forms.DockStyle.Top;
            this.ConfigureViewLbl.LinkColor = System.Drawing.Color.Teal;
            this.ConfigureViewLbl.Location = new System.Drawing.Point(42, 76);
            this.ConfigureViewLbl.Margin = new System.Windows.Forms.Padding(0, 0, 0, 8);
            this.ConfigureViewLbl.Name = "ConfigureViewLbl";
            this.ConfigureViewLbl.Size = new System.Drawing.Size(193, 13);
            this.ConfigureViewLbl.TabIndex = 0;
            this.ConfigureViewLbl.TabStop = true;
            this.ConfigureViewLbl.Text = "Configure";
            this.ConfigureViewLbl.VisitedLinkColor = System.Drawing.Color.Teal;
            this.ConfigureViewLbl.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.ConfigureViewLbl_LinkClicked);
            // 
            // flowLayoutPanel3
            // 
            this.flowLayoutPanel3.AutoSize = true;
            this.flowLayoutPanel3.Controls.Add(this.XRefPathBtn);
            this.flowLayoutPanel3.Controls.Add(this.UseLocalProjectBtn);
            this.flowLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.flowLayoutPanel3.Location = new System.Drawing.Point(42, 21);
            this.flowLayoutPanel3.Margin = new System.Windows.Forms.Padding(0, 1, 0, 8);
            this.flowLayoutPanel3.Name = "flowLayoutPanel3";
            this.flowLayoutPanel3.Size = new System.Drawing.Size(193, 26);
            this.flowLayoutPanel3.TabIndex = 22;
            // 
            // XRefPathBtn
            // 
            this.XRefPathBtn.AutoSize = true;
            this.XRefPathBtn.LinkColor = System.Drawing.Color.Teal;
            this.XRefPathBtn.Location = new System.Drawing.Point(0, 0);
            this.XRefPathBtn.Margin = new System.Windows.Forms.Padding(0);
            this.XRefPathBtn.Name = "XRefPathBtn";
            this.XRefPathBtn.Size = new System.Drawing.Size(134, 13);
            this.XRefPathBtn.TabIndex = 0;
            this.XRefPathBtn.TabStop = true;
            this.XRefPathBtn.Text = "Browse for External Project";
            this.XRefPathBtn.VisitedLinkColor = System.Drawing.Color.Teal;
            this.XRefPathBtn.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.XRefPathBtn_LinkClicked);
            // 
            // UseLocalProjectBtn
            // 
            this.UseLocalProjectBtn.AutoSize = true;
            this.UseLocalProjectBtn.LinkColor = System.Drawing.Color.Teal;
            this.UseLocalProjectBtn.Location = new System.Drawing.Point(0, 13);
            this.UseLocalProjectBtn.Margin = new System.Windows.Forms.Padding(0);
            this.UseLocalProjectBtn.Name = "UseLocalProjectBtn";
            this.UseLocalProjectBtn.Size = new System.Drawing.Size(99, 13);
            this.UseLocalProjectBtn.TabIndex = 1;
            this.UseLocalProjectBtn.TabStop = true;
            this.UseLocalProjectBtn.Text = "Use Current Project";
            this.UseLocalProjectBtn.VisitedLinkColor = System.Drawing.Color.Teal;
            this.UseLocalProjectBtn.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.UseLocalProjectBtn_LinkClicked);
            // 
            // LayoutCB
            // 
            this.LayoutCB.Dock = System.Windows.Forms.DockStyle.Fill;
            this.LayoutCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.LayoutCB.FormattingEnabled = true;
            this.LayoutCB.Location = new System.Drawing.Point(42, 97);
            this.LayoutCB.Margin = new System.Windows.Forms.Padding(0);
            this.LayoutCB.Name = "LayoutCB";
            this.LayoutCB.Size = new System.Drawing.Size(193, 21);
            this.LayoutCB.TabIndex = 1;
            this.LayoutCB.SelectedIndexChanged += new System.EventHandler(this.LayoutCB_SelectedIndexChanged);
            this.LayoutCB.KeyUp += new System.Windows.Forms.KeyEventHandler(this.CB_KeyUp);
            // 
            // ViewCB
            // 
            this.ViewCB.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ViewCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.ViewCB.FormattingEnabled = true;
            this.ViewCB.Location = new System.Drawing.Point(42, 55);
            this.ViewCB.Margin = new System.Windows.Forms.Padding(0);
            this.ViewCB.Name = "ViewCB";
            this.ViewCB.Size = new System.Drawing.Size(193, 21);
            this.ViewCB.TabIndex = 0;
            this.ViewCB.KeyUp += new System.Windows.Forms.KeyEventHandler(this.CB_KeyUp);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Dock = System.Windows.Forms.DockStyle.Left;
            this.label1.Location = new System.Drawing.Point(0, 55);
            this.label1.Margin = new System.Windows.Forms.Padding(0, 0, 3, 0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(30, 21);
            this.label1.TabIndex = 2;
            this.label1.Text = "View";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Dock = System.Windows.Forms.DockStyle.Left;
            this.label2.Location = new System.Drawing.Point(0, 97);
            this.label2.Margin = new System.Windows.Forms.Padding(0, 0, 3, 0);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(39, 21);
            this.label2.TabIndex = 3;
            this.label2.Text = "Layout";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // LayoutEditPnl
            // 
            this.LayoutEditPnl.AutoSize = true;
            this.LayoutEditPnl.Controls.Add(this.AddLayoutBtn);
            this.LayoutEditPnl.Controls.Add(this.label3);
            this.LayoutEditPnl.Controls.Add(this.EditLayoutBtn);
            this.LayoutEditPnl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.LayoutEditPnl.Location = new System.Drawing.Point(42, 121);
            this.LayoutEditPnl.Margin = new System.Windows.Forms.Padding(0, 3, 0, 0);
            this.LayoutEditPnl.Name = "LayoutEditPnl";
            this.LayoutEditPnl.Size = new System.Drawing.Size(193, 13);
            this.LayoutEditPnl.TabIndex = 4;
            // 
            // AddLayoutBtn
            // 
            this.AddLayoutBtn.AutoSize = true;
            this.AddLayoutBtn.LinkColor = System.Drawing.Color.Teal;
            this.AddLayoutBtn.Location = new System.Drawing.Point(0, 0);
            this.AddLayoutBtn.Margin = new System.Windows.Forms.Padding(0);
            this.AddLayoutBtn.Name = "AddLayoutBtn";
            this.AddLayoutBtn.Size = new System.Drawing.Size(61, 13);
            this.AddLayoutBtn.TabIndex = 0;
            this.AddLayoutBtn.TabStop = true;
            this.AddLayoutBtn.Text = "Add Layout";
            this.AddLayoutBtn.VisitedLinkColor = System.Drawing.Color.Teal;
            this.AddLayoutBtn.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.AddLayoutBtn_LinkClicked);
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(61, 0);
            this.label3.Margin = new System.Windows.Forms.Padding(0);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(9, 13);
            this.label3.TabIndex = 2;
            this.label3.Text = "|";
            // 
            // EditLayoutBtn
            // 
            this.EditLayoutBtn.AutoSize = true;
            this.EditLayoutBtn.LinkColor = System.Drawing.Color.Teal;
            this.EditLayoutBtn.Location = new System.Drawing.Point(70, 0);
            this.EditLayoutBtn.Margin = new System.Windows.Forms.Padding(0);
            this.EditLayoutBtn.Name = "EditLayoutBtn";
            this.EditLayoutBtn.Size = new System.Drawing.Size(60, 13);
            this.EditLayoutBtn.TabIndex = 1;
            this.EditLayoutBtn.TabStop = true;
            this.EditLayoutBtn.Text = "Edit Layout";
            this.EditLayoutBtn.VisitedLinkColor = System.Drawing.Color.Teal;
            this.EditLayoutBtn.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.EditLayoutBtn_LinkClicked);
            // 
            // XRefPathLbl
            // 
            this.XRefPathLbl.AutoSize = true;
            this.XRefPathLbl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.XRefPathLbl.Location = new System.Drawing.Point(0, 0);
            this.XRefPathLbl.Margin = new System.Windows.Forms.Padding(0);
            this.XRefPathLbl.Name = "XRefPathLbl";
            this.XRefPathLbl.Size = new System.Drawing.Size(42, 20);
            this.XRefPathLbl.TabIndex = 5;
            this.XRefPathLbl.Text = "Path";
            this.XRefPathLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // XRefPathTB
            // 
            this.XRefPathTB.Dock = System.Windows.Forms.DockStyle.Fill;
            this.XRefPathTB.Location = new System.Drawing.Point(42, 0);
            this.XRefPathTB.Margin = new System.Windows.Forms.Padding(0);
            this.XRefPathTB.Name = "XRefPathTB";
            this.XRefPathTB.Size = new System.Drawing.Size(193, 20);
            this.XRefPathTB.TabIndex = 7;
            this.XRefPathTB.TextChanged += new System.EventHandler(this.XRefPathTB_TextChanged);
            this.XRefPathTB.Leave += new System.EventHandler(this.XRefPathTB_Leave);
            // 
            // TableElementEditor
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.AutoSize = true;
            this.Controls.Add(this.tableLayoutPanel1);
            this.Name = "TableElementEditor";
            this.Size = new System.Drawing.Size(235, 140);
            this.tableLayoutPanel1.ResumeLayout(false);
            this.tableLayoutPanel1.PerformLayout();
            this.flowLayoutPanel3.ResumeLayout(false);
            this.flowLayoutPanel3.PerformLayout();
            this.LayoutEditPnl.ResumeLayout(false);
            this.LayoutEditPnl.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        private ReactiveComboBox ViewCB;
        private ReactiveComboBox LayoutCB;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.FlowLayoutPanel LayoutEditPnl;
        private System.Windows.Forms.LinkLabel AddLayoutBtn;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.LinkLabel EditLayoutBtn;
        private System.Windows.Forms.Label XRefPathLbl;
        private System.Windows.Forms.TextBox XRefPathTB;
        private System.Windows.Forms.FlowLayoutPanel flowLayoutPanel3;
        private System.Windows.Forms.LinkLabel XRefPathBtn;
        private System.Windows.Forms.LinkLabel UseLocalProjectBtn;
        private System.Windows.Forms.LinkLabel ConfigureViewLbl;
    }
}
