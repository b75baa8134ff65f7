#pragma warning disable
namespace DalbeTra.Api.Gui
{
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class LicenseInfoUF : System.Windows.Forms.Form
    {

        //Form overrides dispose to clean up the component list.
        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components != null)
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        //Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;

        //NOTE: The following procedure is required by the Windows Form Designer
        //It can be modified using the Windows Form Designer.  
        //Do not modify it using the code editor.
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(LicenseInfoUF));
            this.TableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.Label1 = new System.Windows.Forms.Label();
            this.Label2 = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.Label4 = new System.Windows.Forms.Label();
            this.OrderLicensesLlbl = new System.Windows.Forms.LinkLabel();
            this.LicensetypeTb = new System.Windows.Forms.TextBox();
            this.LicensedToTb = new System.Windows.Forms.TextBox();
            this.IssuedateTb = new System.Windows.Forms.TextBox();
            this.ExpiryDateTb = new System.Windows.Forms.TextBox();
            this.CountLbl = new System.Windows.Forms.Label();
            this.FlowLayoutPanel2 = new System.Windows.Forms.FlowLayoutPanel();
            this.FlowLayoutPanel1 = new System.Windows.Forms.FlowLayoutPanel();
            this.CancelBtn = new System.Windows.Forms.Button();
            this.OKBtn = new System.Windows.Forms.Button();
            this.TableLayoutPanel2 = new System.Windows.Forms.TableLayoutPanel();
            this.Label7 = new System.Windows.Forms.Label();
            this.LicensefileTb = new System.Windows.Forms.TextBox();
            this.BrowseBtn = new System.Windows.Forms.Button();
            this.PepLineLbl = new VerticalFillingLabel();
            this.TableLayoutPanel1.SuspendLayout();
            this.FlowLayoutPanel2.SuspendLayout();
            this.FlowLayoutPanel1.SuspendLayout();
            this.TableLayoutPanel2.SuspendLayout();
            this.SuspendLayout();
            // 
            // TableLayoutPanel1
            // 
            this.TableLayoutPanel1.ColumnCount = 3;
            this.TableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.TableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100f));
            this.TableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.TableLayoutPanel1.Controls.Add(this.Label1, 0, 0);
            this.TableLayoutPanel1.Controls.Add(this.Label2, 0, 1);
            this.TableLayoutPanel1.Controls.Add(this.label3, 0, 2);
            this.TableLayoutPanel1.Controls.Add(this.Label4, 0, 3);
            this.TableLayoutPanel1.Controls.Add(this.OrderLicensesLlbl, 0, 4);
            this.TableLayoutPanel1.Controls.Add(this.LicensetypeTb, 1, 0);
            this.TableLayoutPanel1.Controls.Add(this.LicensedToTb, 1, 1);
            this.TableLayoutPanel1.Controls.Add(this.IssuedateTb, 1, 2);
            this.TableLayoutPanel1.Controls.Add(this.ExpiryDateTb, 1, 3);
            this.TableLayoutPanel1.Controls.Add(this.CountLbl, 2, 0);
            this.TableLayoutPanel1.Controls.Add(this.FlowLayoutPanel2, 2, 3);
            this.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.TableLayoutPanel1.Location = new System.Drawing.Point(0, 49);
            this.TableLayoutPanel1.Name = "TableLayoutPanel1";
            this.TableLayoutPanel1.Padding = new System.Windows.Forms.Padding(20, 30, 20, 10);
            this.TableLayoutPanel1.RowCount = 5;
            this.TableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.TableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.TableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.TableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.TableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100f));
            this.TableLayoutPanel1.Size = new System.Drawing.Size(543, 178);
            this.TableLayoutPanel1.TabIndex = 1;
            // 
            // Label1
            // 
            this.Label1.AutoSize = true;
            this.Label1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.Label1.Location = new System.Drawing.Point(23, 30);
            this.Label1.Name = "Label1";
            this.Label1.Size = new System.Drawing.Size(67, 26);
            this.Label1.TabIndex = 0;
            this.Label1.Text = "License type";
            this.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // Label2
            // 
            this.Label2.AutoSize = true;
            this.Label2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.Label2.Location = new System.Drawing.Point(23, 56);
            this.Label2.Name = "Label2";
            this.Label2.Size = new System.Drawing.Size(67, 26);
            this.Label2.TabIndex = 0;
            this.Label2.Text = "Licensed to";
            this.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.label3.Location = new System.Drawing.Point(23, 82);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(67, 26);
            this.label3.TabIndex = 0;
            this.label3.Text = "Issued";
            this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // Label4
            // 
            this.Label4.AutoSize = true;
            this.Label4.Dock = System.Windows.Forms.DockStyle.Fill;
            this.Label4.Location = new System.Drawing.Point(23, 108);
            this.Label4.Name = "Label4";
            this.Label4.Size = new System.Drawing.Size(67, 26);
            this.Label4.TabIndex = 0;
            this.Label4.Text = "Expires";
            this.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // OrderLicensesLlbl
            // 
            this.OrderLicensesLlbl.AutoSize = true;
            this.TableLayoutPanel1.SetColumnSpan(this.OrderLicensesLlbl, 2);
            this.OrderLicensesLlbl.Location = new System.Drawing.Point(23, 144);
            this.OrderLicensesLlbl.Margin = new System.Windows.Forms.Padding(3, 10, 3, 0);
            this.OrderLicensesLlbl.Name = "OrderLicensesLlbl";
            this.OrderLicensesLlbl.Size = new System.Drawing.Size(171, 13);
            this.OrderLicensesLlbl.TabIndex = 5;
            this.OrderLicensesLlbl.TabStop = true;
            this.OrderLicensesLlbl.Text = "Extend my license or get new ones";
            // 
            // LicensetypeTb
            // 
            this.LicensetypeTb.Dock = System.Windows.Forms.DockStyle.Fill;
            this.LicensetypeTb.Enabled = false;
            this.LicensetypeTb.Location = new System.Drawing.Point(96, 33);
            this.LicensetypeTb.Margin = new System.Windows.Forms.Padding(3, 3, 25, 3);
            this.LicensetypeTb.Name = "LicensetypeTb";
            this.LicensetypeTb.Size = new System.Drawing.Size(326, 20);
            this.LicensetypeTb.TabIndex = 1;
            // 
            // LicensedToTb
            // 
            this.LicensedToTb.Dock = System.Windows.Forms.DockStyle.Fill;
            this.LicensedToTb.Enabled = false;
            this.LicensedToTb.Location = new System.Drawing.Point(96, 59);
            this.LicensedToTb.Margin = new System.Windows.Forms.Padding(3, 3, 25, 3);
            this.LicensedToTb.Name = "LicensedToTb";
            this.LicensedToTb.Size = new System.Drawing.Size(326, 20);
            this.LicensedToTb.TabIndex = 2;
            // 
            // IssuedateTb
            // 
            this.IssuedateTb.Dock = System.Windows.Forms.DockStyle.Fill;
            this.IssuedateTb.Enabled = false;
            this.IssuedateTb.Location = new System.Drawing.Point(96, 85);
            this.IssuedateTb.Margin = new System.Windows.Forms.Padding(3, 3, 25, 3);
            this.IssuedateTb.Name = "IssuedateTb";
            this.IssuedateTb.Size = new System.Drawing.Size(326, 20);
            this.IssuedateTb.TabIndex = 3;
            // 
            // ExpiryDateTb
            // 
            this.ExpiryDateTb.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ExpiryDateTb.Enabled = false;
            this.ExpiryDateTb.Location = new System.Drawing.Point(96, 111);
            this.ExpiryDateTb.Margin = new System.Windows.Forms.Padding(3, 3, 25, 3);
            this.ExpiryDateTb.Name = "ExpiryDateTb";
            this.ExpiryDateTb.Size = new System.Drawing.Size(326, 20);
            this.ExpiryDateTb.TabIndex = 4;
            // 
            // CountLbl
            // 
            this.CountLbl.AutoSize = true;
            this.CountLbl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.CountLbl.Font = new System.Drawing.Font("Microsoft Sans Serif", 45f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.CountLbl.ForeColor = System.Drawing.Color.Red;
            this.CountLbl.Location = new System.Drawing.Point(450, 30);
            this.CountLbl.Name = "CountLbl";
            this.TableLayoutPanel1.SetRowSpan(this.CountLbl, 3);
            this.CountLbl.Size = new System.Drawing.Size(70, 78);
            this.CountLbl.TabIndex = 4;
            this.CountLbl.Text = "--";
            this.CountLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;

            // 
            // FlowLayoutPanel2
            // 
            this.FlowLayoutPanel2.AutoSize = true;
            this.FlowLayoutPanel2.Controls.Add(this.PepLineLbl);
            this.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.FlowLayoutPanel2.FlowDirection = System.Windows.Forms.FlowDirection.TopDown;
            this.FlowLayoutPanel2.Location = new System.Drawing.Point(450, 111);
            this.FlowLayoutPanel2.Name = "FlowLayoutPanel2";
            this.TableLayoutPanel1.SetRowSpan(this.FlowLayoutPanel2, 2);
            this.FlowLayoutPanel2.Size = new System.Drawing.Size(70, 54);
            this.FlowLayoutPanel2.TabIndex = 5;
            // 
            // FlowLayoutPanel1
            // 
            this.FlowLayoutPanel1.AutoSize = true;
            this.FlowLayoutPanel1.BackColor = System.Drawing.SystemColors.Control;
            this.FlowLayoutPanel1.Controls.Add(this.CancelBtn);
            this.FlowLayoutPanel1.Controls.Add(this.OKBtn);
            this.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft;
            this.FlowLayoutPanel1.Location = new System.Drawing.Point(0, 227);
            this.FlowLayoutPanel1.Name = "FlowLayoutPanel1";
            this.FlowLayoutPanel1.Padding = new System.Windows.Forms.Padding(3);
            this.FlowLayoutPanel1.Size = new System.Drawing.Size(543, 35);
            this.FlowLayoutPanel1.TabIndex = 2;
            // 
            // CancelBtn
            // 
            this.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.CancelBtn.Location = new System.Drawing.Point(459, 6);
            this.CancelBtn.Name = "CancelBtn";
            this.CancelBtn.Size = new System.Drawing.Size(75, 23);
            this.CancelBtn.TabIndex = 0;
            this.CancelBtn.Text = "&Cancel";
            this.CancelBtn.UseVisualStyleBackColor = true;
            // 
            // OKBtn
            // 
            this.OKBtn.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.OKBtn.Location = new System.Drawing.Point(378, 6);
            this.OKBtn.Name = "OKBtn";
            this.OKBtn.Size = new System.Drawing.Size(75, 23);
            this.OKBtn.TabIndex = 1;
            this.OKBtn.Text = "&OK";
            this.OKBtn.UseVisualStyleBackColor = true;
            // 
            // TableLayoutPanel2
            // 
            this.TableLayoutPanel2.AutoSize = true;
            this.TableLayoutPanel2.BackColor = System.Drawing.SystemColors.Control;
            this.TableLayoutPanel2.ColumnCount = 3;
            this.TableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.TableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50f));
            this.TableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.TableLayoutPanel2.Controls.Add(this.Label7, 0, 0);
            this.TableLayoutPanel2.Controls.Add(this.LicensefileTb, 1, 0);
            this.TableLayoutPanel2.Controls.Add(this.BrowseBtn, 2, 0);
            this.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.TableLayoutPanel2.Location = new System.Drawing.Point(0, 0);
            this.TableLayoutPanel2.Name = "TableLayoutPanel2";
            this.TableLayoutPanel2.Padding = new System.Windows.Forms.Padding(20, 10, 3, 10);
            this.TableLayoutPanel2.RowCount = 1;
            this.TableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.TableLayoutPanel2.Size = new System.Drawing.Size(543, 49);
            this.TableLayoutPanel2.TabIndex = 0;
            // 
            // Label7
            // 
            this.Label7.AutoSize = true;
            this.Label7.Dock = System.Windows.Forms.DockStyle.Fill;
            this.Label7.Location = new System.Drawing.Point(23, 10);
            this.Label7.Name = "Label7";
            this.Label7.Size = new System.Drawing.Size(60, 29);
            this.Label7.TabIndex = 0;
            this.Label7.Text = "License file";
            this.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // LicensefileTb
            // 
            this.LicensefileTb.Dock = System.Windows.Forms.DockStyle.Fill;
            this.LicensefileTb.Location = new System.Drawing.Point(89, 15);
            this.LicensefileTb.Margin = new System.Windows.Forms.Padding(3, 5, 3, 3);
            this.LicensefileTb.Name = "LicensefileTb";
            this.LicensefileTb.ReadOnly = true;
            this.LicensefileTb.Size = new System.Drawing.Size(418, 20);
            this.LicensefileTb.TabIndex = 0;
            // 
            // BrowseBtn
            // 
            this.BrowseBtn.Location = new System.Drawing.Point(513, 13);
            this.BrowseBtn.Name = "BrowseBtn";
            this.BrowseBtn.Size = new System.Drawing.Size(24, 23);
            this.BrowseBtn.TabIndex = 1;
            this.BrowseBtn.Text = "...";
            this.BrowseBtn.UseVisualStyleBackColor = true;
            // 
            // PepLineLbl
            // 
            this.PepLineLbl.AutoSize = true;
            this.PepLineLbl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.PepLineLbl.ForeColor = System.Drawing.Color.Red;
            this.PepLineLbl.Location = new System.Drawing.Point(3, 0);
            this.PepLineLbl.Name = "PepLineLbl";
            this.PepLineLbl.Size = new System.Drawing.Size(64, 26);
            this.PepLineLbl.TabIndex = 4;
            this.PepLineLbl.Text = "No License?";
            this.PepLineLbl.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            // 
            // LicenseInfoUF
            // 
            this.AcceptButton = this.OKBtn;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6f, 13f);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.SystemColors.Window;
            this.CancelButton = this.CancelBtn;
            this.ClientSize = new System.Drawing.Size(543, 262);
            this.Controls.Add(this.TableLayoutPanel1);
            this.Controls.Add(this.FlowLayoutPanel1);
            this.Controls.Add(this.TableLayoutPanel2);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "LicenseInfoUF";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "License Info";
            this.TableLayoutPanel1.ResumeLayout(false);
            this.TableLayoutPanel1.PerformLayout();
            this.FlowLayoutPanel2.ResumeLayout(false);
            this.FlowLayoutPanel2.PerformLayout();
            this.FlowLayoutPanel1.ResumeLayout(false);
            this.TableLayoutPanel2.ResumeLayout(false);
            this.TableLayoutPanel2.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }
        private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel1;

        internal virtual System.Windows.Forms.TableLayoutPanel TableLayoutPanel1
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _TableLayoutPanel1;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _TableLayoutPanel1 = value;
            }
        }

        private System.Windows.Forms.FlowLayoutPanel _FlowLayoutPanel1;

        internal virtual System.Windows.Forms.FlowLayoutPanel FlowLayoutPanel1
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _FlowLayoutPanel1;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _FlowLayoutPanel1 = value;
            }
        }

        private System.Windows.Forms.Button _CancelBtn;

        internal virtual System.Windows.Forms.Button CancelBtn
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _CancelBtn;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _CancelBtn = value;
            }
        }

        private System.Windows.Forms.Button _OKBtn;

        internal virtual System.Windows.Forms.Button OKBtn
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _OKBtn;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _OKBtn = value;
            }
        }

        private System.Windows.Forms.Label _Label1;

        internal virtual System.Windows.Forms.Label Label1
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _Label1;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _Label1 = value;
            }
        }

        private System.Windows.Forms.Label _Label2;

        internal virtual System.Windows.Forms.Label Label2
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _Label2;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _Label2 = value;
            }
        }

        private System.Windows.Forms.Label _label3;

        internal virtual System.Windows.Forms.Label label3
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _label3;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _label3 = value;
            }
        }

        private System.Windows.Forms.Label _Label4;

        internal virtual System.Windows.Forms.Label Label4
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _Label4;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _Label4 = value;
            }
        }

        private System.Windows.Forms.LinkLabel _OrderLicensesLlbl;

        internal virtual System.Windows.Forms.LinkLabel OrderLicensesLlbl
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _OrderLicensesLlbl;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.Windows.Forms.LinkLabelLinkClickedEventHandler handler = OrderLicensesLlbl_LinkClicked;
                if (_OrderLicensesLlbl != null)
                {
                    _OrderLicensesLlbl.LinkClicked -= handler;
                }

                _OrderLicensesLlbl = value;
                if (_OrderLicensesLlbl != null)
                {
                    _OrderLicensesLlbl.LinkClicked += handler;
                }
            }
        }

        private System.Windows.Forms.TextBox _LicensetypeTb;

        internal virtual System.Windows.Forms.TextBox LicensetypeTb
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _LicensetypeTb;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _LicensetypeTb = value;
            }
        }

        private System.Windows.Forms.TextBox _LicensedToTb;

        internal virtual System.Windows.Forms.TextBox LicensedToTb
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _LicensedToTb;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _LicensedToTb = value;
            }
        }

        private System.Windows.Forms.TextBox _IssuedateTb;

        internal virtual System.Windows.Forms.TextBox IssuedateTb
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _IssuedateTb;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _IssuedateTb = value;
            }
        }

        private System.Windows.Forms.TextBox _ExpiryDateTb;

        internal virtual System.Windows.Forms.TextBox ExpiryDateTb
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _ExpiryDateTb;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ExpiryDateTb = value;
            }
        }

        private System.Windows.Forms.Label _CountLbl;

        internal virtual System.Windows.Forms.Label CountLbl
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _CountLbl;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _CountLbl = value;
            }
        }

        private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel2;

        internal virtual System.Windows.Forms.TableLayoutPanel TableLayoutPanel2
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _TableLayoutPanel2;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _TableLayoutPanel2 = value;
            }
        }

        private System.Windows.Forms.Label _Label7;

        internal virtual System.Windows.Forms.Label Label7
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _Label7;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _Label7 = value;
            }
        }

        private System.Windows.Forms.TextBox _LicensefileTb;

        internal virtual System.Windows.Forms.TextBox LicensefileTb
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _LicensefileTb;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler handler = Licensefile_Browse;
                if (_LicensefileTb != null)
                {
                    _LicensefileTb.DoubleClick -= handler;
                }

                _LicensefileTb = value;
                if (_LicensefileTb != null)
                {
                    _LicensefileTb.DoubleClick += handler;
                }
            }
        }

        private System.Windows.Forms.Button _BrowseBtn;

        internal virtual System.Windows.Forms.Button BrowseBtn
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _BrowseBtn;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler handler = Licensefile_Browse;
                if (_BrowseBtn != null)
                {
                    _BrowseBtn.Click -= handler;
                }

                _BrowseBtn = value;
                if (_BrowseBtn != null)
                {
                    _BrowseBtn.Click += handler;
                }
            }
        }

        private System.Windows.Forms.FlowLayoutPanel _FlowLayoutPanel2;

        internal virtual System.Windows.Forms.FlowLayoutPanel FlowLayoutPanel2
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _FlowLayoutPanel2;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _FlowLayoutPanel2 = value;
            }
        }

        private VerticalFillingLabel _PepLineLbl;

        internal virtual VerticalFillingLabel PepLineLbl
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _PepLineLbl;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _PepLineLbl = value;
            }
        }
    }
}
