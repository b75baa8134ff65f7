namespace DalbeTra.BoardElements
{
    partial class TreeLevelSticker
    {
        private System.ComponentModel.IContainer components = null;

        #region Component Designer generated code

        private void InitializeComponent()
        {
            this.LabelTylt = new System.Windows.Forms.TableLayoutPanel();
            this.LabelLbl = new System.Windows.Forms.Label();
            this.MoveUpBtn = new DalbeTra.Api.Gui.StillFlatButton();
            this.MoveDownBtn = new DalbeTra.Api.Gui.StillFlatButton();
            this.LabelTylt.SuspendLayout();
            this.SuspendLayout();
            // 
            // LabelTylt
            // 
            this.LabelTylt.AutoSize = true;
            this.LabelTylt.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.LabelTylt.BackColor = System.Drawing.SystemColors.Control;
            this.LabelTylt.ColumnCount = 3;
            this.LabelTylt.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.LabelTylt.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.LabelTylt.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.LabelTylt.Controls.Add(this.LabelLbl, 2, 0);
            this.LabelTylt.Controls.Add(this.MoveUpBtn, 0, 0);
            this.LabelTylt.Controls.Add(this.MoveDownBtn, 1, 0);
            this.LabelTylt.Dock = System.Windows.Forms.DockStyle.Fill;
            this.LabelTylt.Location = new System.Drawing.Point(2, 2);
            this.LabelTylt.MinimumSize = new System.Drawing.Size(50, 10);
            this.LabelTylt.Name = "tableLayoutPanel1";
            this.LabelTylt.Padding = new System.Windows.Forms.Padding(3);
            this.LabelTylt.RowCount = 1;
            this.LabelTylt.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.LabelTylt.Size = new System.Drawing.Size(91, 22);
            this.LabelTylt.TabIndex = 0;
            // 
            // LabelLbl
            // 
            this.LabelLbl.AutoSize = true;
            this.LabelLbl.Dock = System.Windows.Forms.DockStyle.Left;
            this.LabelLbl.Location = new System.Drawing.Point(40, 4);
            this.LabelLbl.Margin = new System.Windows.Forms.Padding(5, 1, 3, 2);
            this.LabelLbl.Name = "LabelLbl";
            this.LabelLbl.Size = new System.Drawing.Size(45, 13);
            this.LabelLbl.TabIndex = 0;
            this.LabelLbl.Text = "<Level>";
            this.LabelLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // MoveUpBtn
            // 
            this.MoveUpBtn.BackgroundImage = DalbeTra.BoardElements.Properties.Resources.Up;
            this.MoveUpBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.MoveUpBtn.Cursor = System.Windows.Forms.Cursors.Hand;
            this.MoveUpBtn.Dock = System.Windows.Forms.DockStyle.Top;
            this.MoveUpBtn.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control;
            this.MoveUpBtn.FlatAppearance.BorderSize = 0;
            this.MoveUpBtn.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control;
            this.MoveUpBtn.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control;
            this.MoveUpBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.MoveUpBtn.Location = new System.Drawing.Point(3, 3);
            this.MoveUpBtn.Margin = new System.Windows.Forms.Padding(0);
            this.MoveUpBtn.Name = "MoveUpBtn";
            this.MoveUpBtn.Size = new System.Drawing.Size(16, 16);
            this.MoveUpBtn.SyncFlatAppearanceBackColors = true;
            this.MoveUpBtn.TabIndex = 1;
            this.MoveUpBtn.UseVisualStyleBackColor = true;
            this.MoveUpBtn.Click += new System.EventHandler(this.MoveUpBtn_Click);
            // 
            // MoveDownBtn
            // 
            this.MoveDownBtn.BackgroundImage = DalbeTra.BoardElements.Properties.Resources.Down;
            this.MoveDownBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.MoveDownBtn.Cursor = System.Windows.Forms.Cursors.Hand;
            this.MoveDownBtn.Dock = System.Windows.Forms.DockStyle.Top;
            this.MoveDownBtn.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control;
            this.MoveDownBtn.FlatAppearance.BorderSize = 0;
            this.MoveDownBtn.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control;
            this.MoveDownBtn.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control;
            this.MoveDownBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.MoveDownBtn.Location = new System.Drawing.Point(19, 3);
            this.MoveDownBtn.Margin = new System.Windows.Forms.Padding(0);
            this.MoveDownBtn.Name = "MoveDownBtn";
            this.MoveDownBtn.Size = new System.Drawing.Size(16, 16);
            this.MoveDownBtn.SyncFlatAppearanceBackColors = true;
            this.MoveDownBtn.TabIndex = 2;
            this.MoveDownBtn.UseVisualStyleBackColor = true;
            this.MoveDownBtn.Click += new System.EventHandler(this.MoveDownBtn_Click);
            // 
            // TreeLevelSticker
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.AutoSize = true;
            this.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.Controls.Add(this.LabelTylt);
            this.Name = "TreeLevelSticker";
            this.Padding = new System.Windows.Forms.Padding(2);
            this.Size = new System.Drawing.Size(95, 26);
            this.LabelTylt.ResumeLayout(false);
            this.LabelTylt.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion

        private System.Windows.Forms.TableLayoutPanel LabelTylt;
        private System.Windows.Forms.Label LabelLbl;
        private DalbeTra.Api.Gui.StillFlatButton MoveUpBtn;
        private DalbeTra.Api.Gui.StillFlatButton MoveDownBtn;
    }
}
