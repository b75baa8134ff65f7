using System.Windows.Forms;
using DalbeTra.Api;
using DalbeTra.Api.Gui;

namespace DalbeTra.BoardElements
{
    partial class ColumnElementEditor
    {
        /// <summary> 
        /// Variable nécessaire au concepteur.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// Nettoyage des ressources utilisées.
        /// </summary>
        /// <param name="disposing">true si les ressources managées doivent être supprimées ; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing) ClearElementBinding();
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Composant Designer généré

        /// <summary> 
        /// Méthode requise pour la prise en charge du concepteur - ne modifiez pas 
        /// le contenu de cette méthode avec l'éditeur de code.
        /// </summary>
        private void InitializeComponent()
        {
            this.ControlsTylt = new System.Windows.Forms.TableLayoutPanel();
            this.label1 = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.XRefPathLbl = new System.Windows.Forms.Label();
            this.XRefPathTB = new System.Windows.Forms.TextBox();
            this.flowLayoutPanel3 = new System.Windows.Forms.FlowLayoutPanel();
            this.XRefPathBtn = new System.Windows.Forms.LinkLabel();
            this.UseLocalProjectBtn = new System.Windows.Forms.LinkLabel();
            this.ColumnCB = new DalbeTra.BoardElements.ReactiveComboBox();
            this.ViewCB = new DalbeTra.BoardElements.ReactiveComboBox();
            this.ControlsTylt.SuspendLayout();
            this.flowLayoutPanel3.SuspendLayout();
            this.SuspendLayout();
            // 
            // ControlsTylt
            // 
            this.ControlsTylt.AutoSize = true;
            this.ControlsTylt.ColumnCount = 2;
            this.ControlsTylt.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.ControlsTylt.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.ControlsTylt.Controls.Add(this.flowLayoutPanel3, 1, 1);
            this.ControlsTylt.Controls.Add(this.XRefPathTB, 1, 0);
            this.ControlsTylt.Controls.Add(this.XRefPathLbl, 0, 0);
            this.ControlsTylt.Controls.Add(this.ColumnCB, 1, 4);
            this.ControlsTylt.Controls.Add(this.ViewCB, 1, 2);
            this.ControlsTylt.Controls.Add(this.label1, 0, 2);
            this.ControlsTylt.Controls.Add(this.label2, 0, 4);
            this.ControlsTylt.Dock = System.Windows.Forms.DockStyle.Top;
            this.ControlsTylt.Location = new System.Drawing.Point(0, 0);
            this.ControlsTylt.Margin = new System.Windows.Forms.Padding(0);
            this.ControlsTylt.Name = "ControlsTylt";
            this.ControlsTylt.RowCount = 5;
            this.ControlsTylt.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.ControlsTylt.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.ControlsTylt.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.ControlsTylt.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5F));
            this.ControlsTylt.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.ControlsTylt.Size = new System.Drawing.Size(214, 102);
            this.ControlsTylt.TabIndex = 3;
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
            this.label2.Location = new System.Drawing.Point(0, 81);
            this.label2.Margin = new System.Windows.Forms.Padding(0, 0, 3, 0);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(42, 21);
            this.label2.TabIndex = 3;
            this.label2.Text = "Column";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // XRefPathLbl
            // 
            this.XRefPathLbl.AutoSize = true;
            this.XRefPathLbl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.XRefPathLbl.Location = new System.Drawing.Point(0, 0);
            this.XRefPathLbl.Margin = new System.Windows.Forms.Padding(0);
            this.XRefPathLbl.Name = "XRefPathLbl";
            this.XRefPathLbl.Size = new System.Drawing.Size(45, 20);
            this.XRefPathLbl.TabIndex = 6;
            this.XRefPathLbl.Text = "Path";
            this.XRefPathLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // XRefPathTB
            // 
            this.XRefPathTB.Dock = System.Windows.Forms.DockStyle.Fill;
            this.XRefPathTB.Location = new System.Drawing.Point(45, 0);
            this.XRefPathTB.Margin = new System.Windows.Forms.Padding(0);
            this.XRefPathTB.Name = "XRefPathTB";
            this.XRefPathTB.Size = new System.Drawing.Size(169, 20);
            this.XRefPathTB.TabIndex = 8;
            this.XRefPathTB.TextChanged += new System.EventHandler(this.XRefPathTB_TextChanged);
            this.XRefPathTB.Leave += new System.EventHandler(this.XRefPathTB_Leave);
            // 
            // flowLayoutPanel3
            // 
            this.flowLayoutPanel3.AutoSize = true;
            this.flowLayoutPanel3.Controls.Add(this.XRefPathBtn);
            this.flowLayoutPanel3.Controls.Add(this.UseLocalProjectBtn);
            this.flowLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.flowLayoutPanel3.Location = new System.Drawing.Point(45, 21);
            this.flowLayoutPanel3.Margin = new System.Windows.Forms.Padding(0, 1, 0, 8);
            this.flowLayoutPanel3.Name = "flowLayoutPanel3";
            this.flowLayoutPanel3.Size = new System.Drawing.Size(169, 26);
            this.flowLayoutPanel3.TabIndex = 23;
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
            // ColumnCB
            // 
            this.ColumnCB.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ColumnCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.ColumnCB.FormattingEnabled = true;
            this.ColumnCB.Location = new System.Drawing.Point(45, 81);
            this.ColumnCB.Margin = new System.Windows.Forms.Padding(0);
            this.ColumnCB.Name = "ColumnCB";
            this.ColumnCB.Size = new System.Drawing.Size(169, 21);
            this.ColumnCB.TabIndex = 1;
            this.ColumnCB.KeyUp += new System.Windows.Forms.KeyEventHandler(this.CB_KeyUp);
            // 
            // ViewCB
            // 
            this.ViewCB.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ViewCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.ViewCB.FormattingEnabled = true;
            this.ViewCB.Location = new System.Drawing.Point(45, 55);
            this.ViewCB.Margin = new System.Windows.Forms.Padding(0);
            this.ViewCB.Name = "ViewCB";
            this.ViewCB.Size = new System.Drawing.Size(169, 21);
            this.ViewCB.TabIndex = 0;
            this.ViewCB.KeyUp += new System.Windows.Forms.KeyEventHandler(this.CB_KeyUp);
            // 
            // ColumnElementEditor
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.ControlsTylt);
            this.Name = "ColumnElementEditor";
            this.Size = new System.Drawing.Size(214, 115);
            this.ControlsTylt.ResumeLayout(false);
            this.ControlsTylt.PerformLayout();
            this.flowLayoutPanel3.ResumeLayout(false);
            this.flowLayoutPanel3.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.TableLayoutPanel ControlsTylt;
        private ReactiveComboBox ViewCB;
        private System.Windows.Forms.Label label1;
        private ReactiveComboBox ColumnCB;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Label XRefPathLbl;
        private System.Windows.Forms.TextBox XRefPathTB;
        private System.Windows.Forms.FlowLayoutPanel flowLayoutPanel3;
        private System.Windows.Forms.LinkLabel XRefPathBtn;
        private System.Windows.Forms.LinkLabel UseLocalProjectBtn;
    }
}
