 using DalbeTra.Api.Gui;
namespace DalbeTra.BoardElements
{
    partial class FilterElementControl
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
            this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.DropDwonBtn = new System.Windows.Forms.Button();
            this.MainLbl = new StyledLabel();
            this.ErrorMessagePnl = new System.Windows.Forms.TableLayoutPanel();
            this.ErrorMessageCloseBtn = new HoverButton();
            this.ErrorTT = new System.Windows.Forms.ToolTip(this.components);
            this.tableLayoutPanel1.SuspendLayout();
            this.ErrorMessagePnl.SuspendLayout();
            this.SuspendLayout();
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.ColumnCount = 2;
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tableLayoutPanel1.Controls.Add(this.DropDwonBtn, 1, 0);
            this.tableLayoutPanel1.Controls.Add(this.MainLbl, 0, 0);
            this.tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel1.Location = new System.Drawing.Point(24, 0);
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.RowCount = 1;
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.tableLayoutPanel1.Size = new System.Drawing.Size(254, 44);
            this.tableLayoutPanel1.TabIndex = 1;
            // 
            // DropDwonBtn
            // 
            this.DropDwonBtn.Cursor = System.Windows.Forms.Cursors.Hand;
            this.DropDwonBtn.Dock = System.Windows.Forms.DockStyle.Fill;
            this.DropDwonBtn.FlatAppearance.BorderSize = 0;
            this.DropDwonBtn.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control;
            this.DropDwonBtn.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control;
            this.DropDwonBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.DropDwonBtn.Image = global::DalbeTra.BoardElements.Properties.Resources.Down;
            this.DropDwonBtn.Location = new System.Drawing.Point(226, 0);
            this.DropDwonBtn.Margin = new System.Windows.Forms.Padding(0);
            this.DropDwonBtn.Name = "DropDwonBtn";
            this.DropDwonBtn.Size = new System.Drawing.Size(28, 44);
            this.DropDwonBtn.TabIndex = 1;
            this.DropDwonBtn.UseVisualStyleBackColor = true;
            this.DropDwonBtn.Click += new System.EventHandler(this.DropDownBtn_Click);
            // 
            // MainLbl
            // 
            this.MainLbl.AutoSize = true;
            this.MainLbl.Cursor = System.Windows.Forms.Cursors.Hand;
            this.MainLbl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.MainLbl.Location = new System.Drawing.Point(0, 0);
            this.MainLbl.Margin = new System.Windows.Forms.Padding(0);
            this.MainLbl.Name = "MainLbl";
            this.MainLbl.Size = new System.Drawing.Size(226, 44);
            this.MainLbl.TabIndex = 2;
            this.MainLbl.Text = "All";
            this.MainLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.MainLbl.BackColorChanged += new System.EventHandler(this.OnLabel_BackColorChanged);
            this.MainLbl.Click += new System.EventHandler(this.DropDownBtn_Click);
            // 
            // ErrorMessagePnl
            // 
            this.ErrorMessagePnl.AutoSize = true;
            this.ErrorMessagePnl.BackColor = System.Drawing.Color.Bisque;
            this.ErrorMessagePnl.ColumnCount = 1;
            this.ErrorMessagePnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.ErrorMessagePnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.ErrorMessagePnl.Controls.Add(this.ErrorMessageCloseBtn, 0, 0);
            this.ErrorMessagePnl.Dock = System.Windows.Forms.DockStyle.Left;
            this.ErrorMessagePnl.ForeColor = System.Drawing.Color.Red;
            this.ErrorMessagePnl.Location = new System.Drawing.Point(0, 0);
            this.ErrorMessagePnl.Name = "ErrorMessagePnl";
            this.ErrorMessagePnl.RowCount = 1;
            this.ErrorMessagePnl.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.ErrorMessagePnl.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24F));
            this.ErrorMessagePnl.Size = new System.Drawing.Size(24, 44);
            this.ErrorMessagePnl.TabIndex = 22;
            this.ErrorMessagePnl.Visible = false;
            // 
            // ErrorMessageCloseBtn
            // 
            this.ErrorMessageCloseBtn.BackgroundImage = global::DalbeTra.BoardElements.Properties.Resources.Close_Error;
            this.ErrorMessageCloseBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.ErrorMessageCloseBtn.FlatAppearance.BorderColor = System.Drawing.Color.Bisque;
            this.ErrorMessageCloseBtn.FlatAppearance.BorderSize = 0;
            this.ErrorMessageCloseBtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Bisque;
            this.ErrorMessageCloseBtn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Bisque;
            this.ErrorMessageCloseBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.ErrorMessageCloseBtn.HoverImage = global::DalbeTra.BoardElements.Properties.Resources.Close_Error_Hover;
            this.ErrorMessageCloseBtn.Location = new System.Drawing.Point(3, 3);
            this.ErrorMessageCloseBtn.Name = "ErrorMessageCloseBtn";
            this.ErrorMessageCloseBtn.Size = new System.Drawing.Size(18, 18);
            this.ErrorMessageCloseBtn.StandardImage = global::DalbeTra.BoardElements.Properties.Resources.Close_Error;
            this.ErrorMessageCloseBtn.SyncFlatAppearanceBackColors = true;
            this.ErrorMessageCloseBtn.TabIndex = 1;
            this.ErrorMessageCloseBtn.UseVisualStyleBackColor = true;
            this.ErrorMessageCloseBtn.Click += new System.EventHandler(this.ErrorMessageCloseBtn_Click);
            // 
            // FilterElementControl
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.AutoSize = true;
            this.Controls.Add(this.tableLayoutPanel1);
            this.Controls.Add(this.ErrorMessagePnl);
            this.Name = "FilterElementControl";
            this.Size = new System.Drawing.Size(278, 44);
            this.tableLayoutPanel1.ResumeLayout(false);
            this.tableLayoutPanel1.PerformLayout();
            this.ErrorMessagePnl.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
        private System.Windows.Forms.Button DropDwonBtn;
        private StyledLabel MainLbl;
        internal System.Windows.Forms.TableLayoutPanel ErrorMessagePnl;
        internal HoverButton ErrorMessageCloseBtn;
        private System.Windows.Forms.ToolTip ErrorTT;
    }
}
