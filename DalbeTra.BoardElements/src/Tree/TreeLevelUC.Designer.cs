using DalbeTra.Api.Gui;

namespace DalbeTra.BoardElements.Tree
{
    partial class TreeLevelUC
    {
        private System.Windows.Forms.TableLayoutPanel ControlsTylt;
        private ReactiveComboBox ParentColumnCB;
        private ReactiveComboBox ColumnCB;
        private System.Windows.Forms.Label ParentLbl;
        private System.Windows.Forms.Label label2;
        private ReactiveComboBox LabelModeCB;
        private System.Windows.Forms.Label label1;
        private ReactiveComboBox TypeCB;
        private System.Windows.Forms.Label SplitLbl;
        private System.Windows.Forms.TextBox SplitTB;
        private System.Windows.Forms.TableLayoutPanel HeaderPnl;
        private System.Windows.Forms.Button MoveUpBtn;
        private System.Windows.Forms.Button MoveDownBtn;
        private System.Windows.Forms.Button DeleteBtn;
        private System.Windows.Forms.Label IndexLbl;
        private System.Windows.Forms.Panel SeparatorPnl1;
        private ReactiveComboBox DisplayNameCB;
        private System.Windows.Forms.Label LabelLbl;
        private System.Windows.Forms.TableLayoutPanel SeparatorPnl;
        private System.Windows.Forms.Panel SeparatorPnl2;
        private HoverButton AddBeforeBtn;
        private System.Windows.Forms.TableLayoutPanel AddAfterBottomPnl;
        private HoverButton AddAfterBtn;
        private System.Windows.Forms.Panel TopSeparatorContainer;
        private System.Windows.Forms.CheckBox ConcatenateCbx;

        private System.ComponentModel.IContainer components = null;

        #region Component Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.ControlsTylt = new System.Windows.Forms.TableLayoutPanel();
            this.HeaderPnl = new System.Windows.Forms.TableLayoutPanel();
            this.IndexLbl = new System.Windows.Forms.Label();
            this.MoveUpBtn = new System.Windows.Forms.Button();
            this.MoveDownBtn = new System.Windows.Forms.Button();
            this.DeleteBtn = new System.Windows.Forms.Button();
            this.LabelLbl = new System.Windows.Forms.Label();
            this.ParentLbl = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.SplitLbl = new System.Windows.Forms.Label();
            this.SplitTB = new System.Windows.Forms.TextBox();
            this.label1 = new System.Windows.Forms.Label();
            this.ConcatenateCbx = new System.Windows.Forms.CheckBox();
            this.SeparatorPnl1 = new System.Windows.Forms.Panel();
            this.SeparatorPnl = new System.Windows.Forms.TableLayoutPanel();
            this.SeparatorPnl2 = new System.Windows.Forms.Panel();
            this.AddAfterBottomPnl = new System.Windows.Forms.TableLayoutPanel();
            this.TopSeparatorContainer = new System.Windows.Forms.Panel();
            this.AddAfterBtn = new HoverButton();
            this.TypeCB = new ReactiveComboBox();
            this.DisplayNameCB = new ReactiveComboBox();
            this.ParentColumnCB = new ReactiveComboBox();
            this.ColumnCB = new ReactiveComboBox();
            this.LabelModeCB = new ReactiveComboBox();
            this.AddBeforeBtn = new DalbeTra.Api.Gui.HoverButton();
            this.ControlsTylt.SuspendLayout();
            this.HeaderPnl.SuspendLayout();
            this.SeparatorPnl.SuspendLayout();
            this.AddAfterBottomPnl.SuspendLayout();
            this.TopSeparatorContainer.SuspendLayout();
            this.SuspendLayout();
            // 
            // ControlsTylt
            // 
            this.ControlsTylt.AutoSize = true;
            this.ControlsTylt.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ControlsTylt.ColumnCount = 2;
            this.ControlsTylt.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.ControlsTylt.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.ControlsTylt.Controls.Add(this.HeaderPnl, 0, 0);
            this.ControlsTylt.Controls.Add(this.DisplayNameCB, 1, 8);
            this.ControlsTylt.Controls.Add(this.ParentColumnCB, 1, 3);
            this.ControlsTylt.Controls.Add(this.ColumnCB, 1, 2);
            this.ControlsTylt.Controls.Add(this.LabelLbl, 0, 8);
            this.ControlsTylt.Controls.Add(this.ParentLbl, 0, 3);
            this.ControlsTylt.Controls.Add(this.label2, 0, 2);
            this.ControlsTylt.Controls.Add(this.SplitLbl, 0, 4);
            this.ControlsTylt.Controls.Add(this.SplitTB, 1, 4);
            this.ControlsTylt.Controls.Add(this.label1, 0, 7);
            this.ControlsTylt.Controls.Add(this.LabelModeCB, 1, 7);
            this.ControlsTylt.Controls.Add(this.ConcatenateCbx, 1, 5);
            this.ControlsTylt.Dock = System.Windows.Forms.DockStyle.Top;
            this.ControlsTylt.Location = new System.Drawing.Point(0, 26);
            this.ControlsTylt.Margin = new System.Windows.Forms.Padding(0);
            this.ControlsTylt.Name = "ControlsTylt";
            this.ControlsTylt.Padding = new System.Windows.Forms.Padding(5);
            this.ControlsTylt.RowCount = 9;
            this.ControlsTylt.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.ControlsTylt.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5F));
            this.ControlsTylt.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.ControlsTylt.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.ControlsTylt.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.ControlsTylt.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.ControlsTylt.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5F));
            this.ControlsTylt.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.ControlsTylt.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.ControlsTylt.Size = new System.Drawing.Size(289, 170);
            this.ControlsTylt.TabIndex = 4;
            // 
            // HeaderPnl
            // 
            this.HeaderPnl.AutoSize = true;
            this.HeaderPnl.ColumnCount = 6;
            this.ControlsTylt.SetColumnSpan(this.HeaderPnl, 2);
            this.HeaderPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.HeaderPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.HeaderPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.HeaderPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.HeaderPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.HeaderPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.HeaderPnl.Controls.Add(this.IndexLbl, 0, 0);
            this.HeaderPnl.Controls.Add(this.TypeCB, 1, 0);
            this.HeaderPnl.Controls.Add(this.MoveUpBtn, 3, 0);
            this.HeaderPnl.Controls.Add(this.MoveDownBtn, 4, 0);
            this.HeaderPnl.Controls.Add(this.DeleteBtn, 5, 0);
            this.HeaderPnl.Dock = System.Windows.Forms.DockStyle.Top;
            this.HeaderPnl.Location = new System.Drawing.Point(5, 5);
            this.HeaderPnl.Margin = new System.Windows.Forms.Padding(0);
            this.HeaderPnl.Name = "HeaderPnl";
            this.HeaderPnl.RowCount = 1;
            this.HeaderPnl.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.HeaderPnl.Size = new System.Drawing.Size(279, 23);
            this.HeaderPnl.TabIndex = 3;
            // 
            // IndexLbl
            // 
            this.IndexLbl.AutoSize = true;
            this.IndexLbl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.IndexLbl.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, 0);
            this.IndexLbl.Location = new System.Drawing.Point(0, 0);
            this.IndexLbl.Margin = new System.Windows.Forms.Padding(0, 0, 3, 0);
            this.IndexLbl.Name = "IndexLbl";
            this.IndexLbl.Size = new System.Drawing.Size(15, 23);
            this.IndexLbl.TabIndex = 8;
            this.IndexLbl.Text = "#";
            this.IndexLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // MoveUpBtn
            // 
            this.MoveUpBtn.FlatAppearance.BorderSize = 0;
            this.MoveUpBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.MoveUpBtn.Image = global::DalbeTra.BoardElements.Properties.Resources.Up;
            this.MoveUpBtn.Location = new System.Drawing.Point(210, 0);
            this.MoveUpBtn.Margin = new System.Windows.Forms.Padding(0);
            this.MoveUpBtn.Name = "MoveUpBtn";
            this.MoveUpBtn.Size = new System.Drawing.Size(23, 23);
            this.MoveUpBtn.TabIndex = 3;
            this.MoveUpBtn.UseVisualStyleBackColor = true;
            this.MoveUpBtn.Click += new System.EventHandler(this.MoveUpBtn_Click);
            // 
            // MoveDownBtn
            // 
            this.MoveDownBtn.FlatAppearance.BorderSize = 0;
            this.MoveDownBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.MoveDownBtn.Image = global::DalbeTra.BoardElements.Properties.Resources.Down;
            this.MoveDownBtn.Location = new System.Drawing.Point(233, 0);
            this.MoveDownBtn.Margin = new System.Windows.Forms.Padding(0);
            this.MoveDownBtn.Name = "MoveDownBtn";
            this.MoveDownBtn.Size = new System.Drawing.Size(23, 23);
            this.MoveDownBtn.TabIndex = 4;
            this.MoveDownBtn.UseVisualStyleBackColor = true;
            this.MoveDownBtn.Click += new System.EventHandler(this.MoveDownBtn_Click);
            // 
            // DeleteBtn
            // 
            this.DeleteBtn.FlatAppearance.BorderSize = 0;
            this.DeleteBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.DeleteBtn.Image = global::DalbeTra.BoardElements.Properties.Resources.Delete;
            this.DeleteBtn.Location = new System.Drawing.Point(256, 0);
            this.DeleteBtn.Margin = new System.Windows.Forms.Padding(0);
            this.DeleteBtn.Name = "DeleteBtn";
            this.DeleteBtn.Size = new System.Drawing.Size(23, 23);
            this.DeleteBtn.TabIndex = 5;
            this.DeleteBtn.UseVisualStyleBackColor = true;
            this.DeleteBtn.Click += new System.EventHandler(this.DeleteBtn_Click);
            // 
            // LabelLbl
            // 
            this.LabelLbl.AutoSize = true;
            this.LabelLbl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.LabelLbl.Location = new System.Drawing.Point(5, 144);
            this.LabelLbl.Margin = new System.Windows.Forms.Padding(0, 0, 3, 0);
            this.LabelLbl.Name = "LabelLbl";
            this.LabelLbl.Size = new System.Drawing.Size(62, 21);
            this.LabelLbl.TabIndex = 3;
            this.LabelLbl.Text = "Label Field";
            this.LabelLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // ParentLbl
            // 
            this.ParentLbl.AutoSize = true;
            this.ParentLbl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ParentLbl.Location = new System.Drawing.Point(5, 54);
            this.ParentLbl.Margin = new System.Windows.Forms.Padding(0, 0, 3, 0);
            this.ParentLbl.Name = "ParentLbl";
            this.ParentLbl.Size = new System.Drawing.Size(62, 21);
            this.ParentLbl.TabIndex = 3;
            this.ParentLbl.Text = "Parent Key";
            this.ParentLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.ParentLbl.Visible = false;
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Dock = System.Windows.Forms.DockStyle.Left;
            this.label2.Location = new System.Drawing.Point(5, 33);
            this.label2.Margin = new System.Windows.Forms.Padding(0, 0, 3, 0);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(25, 21);
            this.label2.TabIndex = 3;
            this.label2.Text = "Key";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // SplitLbl
            // 
            this.SplitLbl.AutoSize = true;
            this.SplitLbl.Location = new System.Drawing.Point(5, 75);
            this.SplitLbl.Margin = new System.Windows.Forms.Padding(0, 0, 3, 0);
            this.SplitLbl.Name = "SplitLbl";
            this.SplitLbl.Size = new System.Drawing.Size(42, 13);
            this.SplitLbl.TabIndex = 3;
            this.SplitLbl.Text = "Split By";
            this.SplitLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.SplitLbl.Visible = false;
            // 
            // SplitTB
            // 
            this.SplitTB.Dock = System.Windows.Forms.DockStyle.Fill;
            this.SplitTB.Location = new System.Drawing.Point(70, 75);
            this.SplitTB.Margin = new System.Windows.Forms.Padding(0);
            this.SplitTB.MaximumSize = new System.Drawing.Size(90, 1000);
            this.SplitTB.Name = "SplitTB";
            this.SplitTB.Size = new System.Drawing.Size(90, 20);
            this.SplitTB.TabIndex = 4;
            this.SplitTB.Visible = false;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.label1.Location = new System.Drawing.Point(5, 123);
            this.label1.Margin = new System.Windows.Forms.Padding(0, 0, 3, 0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(62, 21);
            this.label1.TabIndex = 3;
            this.label1.Text = "Node Label";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // ConcatenateCbx
            // 
            this.ConcatenateCbx.AutoSize = true;
            this.ConcatenateCbx.Location = new System.Drawing.Point(70, 98);
            this.ConcatenateCbx.Margin = new System.Windows.Forms.Padding(0, 3, 3, 3);
            this.ConcatenateCbx.Name = "ConcatenateCbx";
            this.ConcatenateCbx.Size = new System.Drawing.Size(121, 17);
            this.ConcatenateCbx.TabIndex = 5;
            this.ConcatenateCbx.Text = "Concatenate Labels";
            this.ConcatenateCbx.UseVisualStyleBackColor = true;
            this.ConcatenateCbx.Visible = false;
            // 
            // SeparatorPnl1
            // 
            this.SeparatorPnl1.AutoSize = true;
            this.SeparatorPnl1.BackColor = System.Drawing.Color.LightGray;
            this.SeparatorPnl1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.SeparatorPnl1.Location = new System.Drawing.Point(0, 7);
            this.SeparatorPnl1.Margin = new System.Windows.Forms.Padding(0);
            this.SeparatorPnl1.MinimumSize = new System.Drawing.Size(0, 2);
            this.SeparatorPnl1.Name = "SeparatorPnl1";
            this.SeparatorPnl1.Size = new System.Drawing.Size(101, 2);
            this.SeparatorPnl1.TabIndex = 10;
            this.SeparatorPnl1.Visible = false;
            // 
            // SeparatorPnl
            // 
            this.SeparatorPnl.AutoSize = true;
            this.SeparatorPnl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.SeparatorPnl.ColumnCount = 3;
            this.SeparatorPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.SeparatorPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.SeparatorPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.SeparatorPnl.Controls.Add(this.SeparatorPnl1, 0, 1);
            this.SeparatorPnl.Controls.Add(this.SeparatorPnl2, 2, 1);
            this.SeparatorPnl.Controls.Add(this.AddBeforeBtn, 1, 0);
            this.SeparatorPnl.Dock = System.Windows.Forms.DockStyle.Top;
            this.SeparatorPnl.Location = new System.Drawing.Point(35, 5);
            this.SeparatorPnl.Name = "SeparatorPnl";
            this.SeparatorPnl.RowCount = 3;
            this.SeparatorPnl.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 7F));
            this.SeparatorPnl.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 2F));
            this.SeparatorPnl.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 7F));
            this.SeparatorPnl.Size = new System.Drawing.Size(219, 16);
            this.SeparatorPnl.TabIndex = 11;
            // 
            // SeparatorPnl2
            // 
            this.SeparatorPnl2.AutoSize = true;
            this.SeparatorPnl2.BackColor = System.Drawing.Color.LightGray;
            this.SeparatorPnl2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.SeparatorPnl2.Location = new System.Drawing.Point(117, 7);
            this.SeparatorPnl2.Margin = new System.Windows.Forms.Padding(0);
            this.SeparatorPnl2.MinimumSize = new System.Drawing.Size(0, 2);
            this.SeparatorPnl2.Name = "SeparatorPnl2";
            this.SeparatorPnl2.Size = new System.Drawing.Size(102, 2);
            this.SeparatorPnl2.TabIndex = 10;
            this.SeparatorPnl2.Visible = false;
            // 
            // AddAfterBottomPnl
            // 
            this.AddAfterBottomPnl.AutoSize = true;
            this.AddAfterBottomPnl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.AddAfterBottomPnl.ColumnCount = 3;
            this.AddAfterBottomPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.AddAfterBottomPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.AddAfterBottomPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.AddAfterBottomPnl.Controls.Add(this.AddAfterBtn, 1, 0);
            this.AddAfterBottomPnl.Dock = System.Windows.Forms.DockStyle.Top;
            this.AddAfterBottomPnl.Location = new System.Drawing.Point(0, 196);
            this.AddAfterBottomPnl.Margin = new System.Windows.Forms.Padding(0);
            this.AddAfterBottomPnl.MinimumSize = new System.Drawing.Size(0, 16);
            this.AddAfterBottomPnl.Name = "AddAfterBottomPnl";
            this.AddAfterBottomPnl.RowCount = 1;
            this.AddAfterBottomPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.AddAfterBottomPnl.Size = new System.Drawing.Size(289, 16);
            this.AddAfterBottomPnl.TabIndex = 5;
            this.AddAfterBottomPnl.Visible = false;
            // 
            // TopSeparatorContainer
            // 
            this.TopSeparatorContainer.AutoSize = true;
            this.TopSeparatorContainer.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.TopSeparatorContainer.Controls.Add(this.SeparatorPnl);
            this.TopSeparatorContainer.Dock = System.Windows.Forms.DockStyle.Top;
            this.TopSeparatorContainer.Location = new System.Drawing.Point(0, 0);
            this.TopSeparatorContainer.Margin = new System.Windows.Forms.Padding(0);
            this.TopSeparatorContainer.Name = "TopSeparatorContainer";
            this.TopSeparatorContainer.Padding = new System.Windows.Forms.Padding(35, 5, 35, 5);
            this.TopSeparatorContainer.Size = new System.Drawing.Size(289, 26);
            this.TopSeparatorContainer.TabIndex = 12;
            // 
            // AddAfterBtn
            // 
            this.AddAfterBtn.BackgroundImage = global::DalbeTra.BoardElements.Properties.Resources.Circle_Add_Gray;
            this.AddAfterBtn.Cursor = System.Windows.Forms.Cursors.Hand;
            this.AddAfterBtn.DisabledImage = null;
            this.AddAfterBtn.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control;
            this.AddAfterBtn.FlatAppearance.BorderSize = 0;
            this.AddAfterBtn.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control;
            this.AddAfterBtn.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control;
            this.AddAfterBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.AddAfterBtn.HoverImage = global::DalbeTra.BoardElements.Properties.Resources.Circle_Add_Teal;
            this.AddAfterBtn.Location = new System.Drawing.Point(136, 0);
            this.AddAfterBtn.Margin = new System.Windows.Forms.Padding(0);
            this.AddAfterBtn.Name = "AddAfterBtn";
            this.AddAfterBtn.Size = new System.Drawing.Size(16, 16);
            this.AddAfterBtn.StandardImage = global::DalbeTra.BoardElements.Properties.Resources.Circle_Add_Gray;
            this.AddAfterBtn.SyncFlatAppearanceBackColors = true;
            this.AddAfterBtn.TabIndex = 11;
            this.AddAfterBtn.UseVisualStyleBackColor = true;
            this.AddAfterBtn.Visible = false;
            this.AddAfterBtn.Click += new System.EventHandler(this.AddAfterBtn_Click);
            // 
            // TypeCB
            // 
            this.TypeCB.Dock = System.Windows.Forms.DockStyle.Fill;
            this.TypeCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.TypeCB.FormattingEnabled = true;
            this.TypeCB.Location = new System.Drawing.Point(18, 0);
            this.TypeCB.Margin = new System.Windows.Forms.Padding(0);
            this.TypeCB.MaximumSize = new System.Drawing.Size(100, 0);
            this.TypeCB.Name = "TypeCB";
            this.TypeCB.Size = new System.Drawing.Size(100, 21);
            this.TypeCB.TabIndex = 6;
            this.TypeCB.SelectedIndexChanged += new System.EventHandler(this.TypeCB_SelectedIndexChanged);
            // 
            // DisplayNameCB
            // 
            this.DisplayNameCB.Dock = System.Windows.Forms.DockStyle.Fill;
            this.DisplayNameCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.DisplayNameCB.FormattingEnabled = true;
            this.DisplayNameCB.Location = new System.Drawing.Point(70, 144);
            this.DisplayNameCB.Margin = new System.Windows.Forms.Padding(0);
            this.DisplayNameCB.Name = "DisplayNameCB";
            this.DisplayNameCB.Size = new System.Drawing.Size(214, 21);
            this.DisplayNameCB.TabIndex = 1;
            this.DisplayNameCB.KeyUp += new System.Windows.Forms.KeyEventHandler(this.CB_KeyUp);
            // 
            // ParentColumnCB
            // 
            this.ParentColumnCB.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ParentColumnCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.ParentColumnCB.FormattingEnabled = true;
            this.ParentColumnCB.Location = new System.Drawing.Point(70, 54);
            this.ParentColumnCB.Margin = new System.Windows.Forms.Padding(0);
            this.ParentColumnCB.Name = "ParentColumnCB";
            this.ParentColumnCB.Size = new System.Drawing.Size(214, 21);
            this.ParentColumnCB.TabIndex = 1;
            this.ParentColumnCB.Visible = false;
            this.ParentColumnCB.KeyUp += new System.Windows.Forms.KeyEventHandler(this.CB_KeyUp);
            // 
            // ColumnCB
            // 
            this.ColumnCB.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ColumnCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.ColumnCB.FormattingEnabled = true;
            this.ColumnCB.Location = new System.Drawing.Point(70, 33);
            this.ColumnCB.Margin = new System.Windows.Forms.Padding(0);
            this.ColumnCB.Name = "ColumnCB";
            this.ColumnCB.Size = new System.Drawing.Size(214, 21);
            this.ColumnCB.TabIndex = 1;
            this.ColumnCB.KeyUp += new System.Windows.Forms.KeyEventHandler(this.CB_KeyUp);
            // 
            // LabelModeCB
            // 
            this.LabelModeCB.Dock = System.Windows.Forms.DockStyle.Fill;
            this.LabelModeCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.LabelModeCB.FormattingEnabled = true;
            this.LabelModeCB.Location = new System.Drawing.Point(70, 123);
            this.LabelModeCB.Margin = new System.Windows.Forms.Padding(0);
            this.LabelModeCB.MaximumSize = new System.Drawing.Size(90, 0);
            this.LabelModeCB.Name = "LabelModeCB";
            this.LabelModeCB.Size = new System.Drawing.Size(90, 21);
            this.LabelModeCB.TabIndex = 1;
            this.LabelModeCB.SelectedIndexChanged += new System.EventHandler(this.LabelModeCB_SelectedIndexChanged);
            this.LabelModeCB.KeyUp += new System.Windows.Forms.KeyEventHandler(this.CB_KeyUp);
            // 
            // AddBeforeBtn
            // 
            this.AddBeforeBtn.BackgroundImage = global::DalbeTra.BoardElements.Properties.Resources.Circle_Add_Gray;
            this.AddBeforeBtn.Cursor = System.Windows.Forms.Cursors.Hand;
            this.AddBeforeBtn.DisabledImage = null;
            this.AddBeforeBtn.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control;
            this.AddBeforeBtn.FlatAppearance.BorderSize = 0;
            this.AddBeforeBtn.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control;
            this.AddBeforeBtn.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control;
            this.AddBeforeBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.AddBeforeBtn.HoverImage = global::DalbeTra.BoardElements.Properties.Resources.Circle_Add_Teal;
            this.AddBeforeBtn.Location = new System.Drawing.Point(101, 0);
            this.AddBeforeBtn.Margin = new System.Windows.Forms.Padding(0);
            this.AddBeforeBtn.Name = "AddBeforeBtn";
            this.SeparatorPnl.SetRowSpan(this.AddBeforeBtn, 3);
            this.AddBeforeBtn.Size = new System.Drawing.Size(16, 16);
            this.AddBeforeBtn.StandardImage = global::DalbeTra.BoardElements.Properties.Resources.Circle_Add_Gray;
            this.AddBeforeBtn.SyncFlatAppearanceBackColors = true;
            this.AddBeforeBtn.TabIndex = 11;
            this.AddBeforeBtn.UseVisualStyleBackColor = true;
            this.AddBeforeBtn.Visible = false;
            this.AddBeforeBtn.Click += new System.EventHandler(this.AddBeforeBtn_Click);
            // 
            // TreeLevelUC
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.AutoSize = true;
            this.Controls.Add(this.AddAfterBottomPnl);
            this.Controls.Add(this.ControlsTylt);
            this.Controls.Add(this.TopSeparatorContainer);
            this.Name = "TreeLevelUC";
            this.Size = new System.Drawing.Size(289, 222);
            this.ControlsTylt.ResumeLayout(false);
            this.ControlsTylt.PerformLayout();
            this.HeaderPnl.ResumeLayout(false);
            this.HeaderPnl.PerformLayout();
            this.SeparatorPnl.ResumeLayout(false);
            this.SeparatorPnl.PerformLayout();
            this.AddAfterBottomPnl.ResumeLayout(false);
            this.TopSeparatorContainer.ResumeLayout(false);
            this.TopSeparatorContainer.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion
    }
}
