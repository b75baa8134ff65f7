namespace Pango.UI
{
    partial class LabelCheckToggle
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
            if (disposing && (this.components != null))
            {
                this.components.Dispose();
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
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(LabelCheckToggle));
			this.Control = new System.Windows.Forms.TableLayoutPanel();
			this.NameLbl = new System.Windows.Forms.Label();
			this.CheckboxCBX = new System.Windows.Forms.CheckBox();
			this.ImagePT = new Pango.UI.PictureBoxToggle();
			this.Frame = new System.Windows.Forms.TableLayoutPanel();
			this.Control.SuspendLayout();
			this.Frame.SuspendLayout();
			this.SuspendLayout();
			// 
			// Control
			// 
			this.Control.AutoSize = true;
			this.Control.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.Control.ColumnCount = 3;
			this.Control.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
			this.Control.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
			this.Control.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
			this.Control.Controls.Add(this.NameLbl, 2, 0);
			this.Control.Controls.Add(this.CheckboxCBX, 0, 0);
			this.Control.Controls.Add(this.ImagePT, 1, 0);
			this.Control.Dock = System.Windows.Forms.DockStyle.Fill;
			this.Control.Location = new System.Drawing.Point(0, 0);
			this.Control.Margin = new System.Windows.Forms.Padding(0);
			this.Control.Name = "Control";
			this.Control.RowCount = 1;
			this.Control.RowStyles.Add(new System.Windows.Forms.RowStyle());
			this.Control.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F));
			this.Control.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F));
			this.Control.Size = new System.Drawing.Size(70, 20);
			this.Control.TabIndex = 0;
			// 
			// NameLbl
			// 
			this.NameLbl.AutoSize = true;
			this.NameLbl.Dock = System.Windows.Forms.DockStyle.Top;
			this.NameLbl.Location = new System.Drawing.Point(31, 3);
			this.NameLbl.Margin = new System.Windows.Forms.Padding(0, 3, 0, 0);
			this.NameLbl.Name = "NameLbl";
			this.NameLbl.Size = new System.Drawing.Size(39, 13);
			this.NameLbl.TabIndex = 0;
			this.NameLbl.Text = "Label1";
			this.NameLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// CheckboxCBX
			// 
			this.CheckboxCBX.AutoSize = true;
			this.CheckboxCBX.Dock = System.Windows.Forms.DockStyle.Top;
			this.CheckboxCBX.Location = new System.Drawing.Point(0, 3);
			this.CheckboxCBX.Margin = new System.Windows.Forms.Padding(0, 3, 0, 3);
			this.CheckboxCBX.Name = "CheckboxCBX";
			this.CheckboxCBX.Size = new System.Drawing.Size(15, 14);
			this.CheckboxCBX.TabIndex = 1;
			this.CheckboxCBX.UseVisualStyleBackColor = true;
			this.CheckboxCBX.CheckedChanged += new System.EventHandler(this.CheckboxCBX_CheckedChanged);
			// 
			// ImagePT
			// 
			this.ImagePT.Checked = false;
			this.ImagePT.Cursor = System.Windows.Forms.Cursors.Hand;
			this.ImagePT.ImageChecked = ((System.Drawing.Image)(resources.GetObject("ImagePT.ImageChecked")));
			this.ImagePT.ImageUnchecked = ((System.Drawing.Image)(resources.GetObject("ImagePT.ImageUnchecked")));
			this.ImagePT.Location = new System.Drawing.Point(15, 2);
			this.ImagePT.Margin = new System.Windows.Forms.Padding(0, 2, 0, 2);
			this.ImagePT.Name = "ImagePT";
			this.ImagePT.Size = new System.Drawing.Size(16, 16);
			this.ImagePT.TabIndex = 2;
			this.ImagePT.Visible = false;
			// 
			// Frame
			// 
			this.Frame.AutoSize = true;
			this.Frame.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.Frame.ColumnCount = 3;
			this.Frame.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 0F));
			this.Frame.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
			this.Frame.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
			this.Frame.Controls.Add(this.Control, 1, 1);
			this.Frame.Dock = System.Windows.Forms.DockStyle.Fill;
			this.Frame.Location = new System.Drawing.Point(0, 0);
			this.Frame.Margin = new System.Windows.Forms.Padding(0, 3, 3, 3);
			this.Frame.Name = "Frame";
			this.Frame.RowCount = 3;
			this.Frame.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 0F));
			this.Frame.RowStyles.Add(new System.Windows.Forms.RowStyle());
			this.Frame.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
			this.Frame.Size = new System.Drawing.Size(70, 20);
			this.Frame.TabIndex = 1;
			// 
			// LabelCheckToggle
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.AutoSize = true;
			this.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.Controls.Add(this.Frame);
			this.Name = "LabelToggle";
			this.Size = new System.Drawing.Size(70, 20);
			this.Control.ResumeLayout(false);
			this.Control.PerformLayout();
			this.Frame.ResumeLayout(false);
			this.Frame.PerformLayout();
			this.ResumeLayout(false);
			this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.TableLayoutPanel Control;
        private System.Windows.Forms.Label NameLbl;
        private System.Windows.Forms.CheckBox CheckboxCBX;
        private PictureBoxToggle ImagePT;
        private System.Windows.Forms.TableLayoutPanel Frame;
    }
}
