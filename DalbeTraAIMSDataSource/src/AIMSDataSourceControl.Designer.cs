namespace DalbeTraAIMSDataSource
{
    partial class AIMSDataSourceControl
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
            this.TableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.Label1 = new System.Windows.Forms.Label();
            this.ServerTB = new System.Windows.Forms.TextBox();
            this.ApiVersionTB = new System.Windows.Forms.TextBox();
            this.Label3 = new System.Windows.Forms.Label();
            this.AuthCtrl = new DalbeTra.Api.Gui.SourceAuthenticationControl();
            this.TableLayoutPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // TableLayoutPanel1
            // 
            this.TableLayoutPanel1.AutoSize = true;
            this.TableLayoutPanel1.ColumnCount = 2;
            this.TableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.TableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0F));
            this.TableLayoutPanel1.Controls.Add(this.Label1, 0, 0);
            this.TableLayoutPanel1.Controls.Add(this.ServerTB, 1, 0);
            this.TableLayoutPanel1.Controls.Add(this.ApiVersionTB, 1, 1);
            this.TableLayoutPanel1.Controls.Add(this.Label3, 0, 1);
            this.TableLayoutPanel1.Controls.Add(this.AuthCtrl, 0, 2);
            this.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.TableLayoutPanel1.Location = new System.Drawing.Point(0, 0);
            this.TableLayoutPanel1.Name = "TableLayoutPanel1";
            this.TableLayoutPanel1.RowCount = 3;
            this.TableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.TableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.TableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.TableLayoutPanel1.Size = new System.Drawing.Size(350, 104);
            this.TableLayoutPanel1.TabIndex = 19;
            // 
            // Label1
            // 
            this.Label1.AutoSize = true;
            this.Label1.Location = new System.Drawing.Point(5, 7);
            this.Label1.Margin = new System.Windows.Forms.Padding(5, 7, 5, 5);
            this.Label1.Name = "Label1";
            this.Label1.Size = new System.Drawing.Size(38, 13);
            this.Label1.TabIndex = 1;
            this.Label1.Text = "Server";
            // 
            // ServerTB
            // 
            this.ServerTB.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ServerTB.Location = new System.Drawing.Point(75, 3);
            this.ServerTB.Name = "ServerTB";
            this.ServerTB.Size = new System.Drawing.Size(272, 20);
            this.ServerTB.TabIndex = 0;
            // 
            // ApiVersionTB
            // 
            this.ApiVersionTB.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ApiVersionTB.Location = new System.Drawing.Point(75, 29);
            this.ApiVersionTB.MaximumSize = new System.Drawing.Size(50, 1000);
            this.ApiVersionTB.Name = "ApiVersionTB";
            this.ApiVersionTB.Size = new System.Drawing.Size(50, 20);
            this.ApiVersionTB.TabIndex = 3;
            // 
            // Label3
            // 
            this.Label3.AutoSize = true;
            this.Label3.Location = new System.Drawing.Point(5, 33);
            this.Label3.Margin = new System.Windows.Forms.Padding(5, 7, 5, 5);
            this.Label3.Name = "Label3";
            this.Label3.Size = new System.Drawing.Size(62, 13);
            this.Label3.TabIndex = 13;
            this.Label3.Text = "API Version";
            // 
            // AuthCtrl
            // 
            this.AuthCtrl.AutoSize = true;
            this.AuthCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.TableLayoutPanel1.SetColumnSpan(this.AuthCtrl, 2);
            this.AuthCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.AuthCtrl.Location = new System.Drawing.Point(50, 52);
            this.AuthCtrl.Margin = new System.Windows.Forms.Padding(50, 0, 0, 0);
            this.AuthCtrl.MaximumSize = new System.Drawing.Size(300, 0);
            this.AuthCtrl.Name = "AuthCtrl";
            this.AuthCtrl.Size = new System.Drawing.Size(300, 52);
            this.AuthCtrl.TabIndex = 14;
            // 
            // AIMSDataSourceControl
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.AutoSize = true;
            this.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.Controls.Add(this.TableLayoutPanel1);
            this.Name = "AIMSDataSourceControl";
            this.Size = new System.Drawing.Size(350, 104);
            this.TableLayoutPanel1.ResumeLayout(false);
            this.TableLayoutPanel1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel1;
        internal System.Windows.Forms.Label Label1;
        internal System.Windows.Forms.TextBox ServerTB;
        internal System.Windows.Forms.TextBox ApiVersionTB;
        internal System.Windows.Forms.Label Label3;
        private DalbeTra.Api.Gui.SourceAuthenticationControl AuthCtrl;
    }
}
