namespace DalbeTra.BoardElements.Tree
{
    partial class TreeElementControl
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Component Designer generated code

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.BorderPnl = new System.Windows.Forms.Panel();
            this.MainTvw = new DalbeTra.Api.Gui.TreeViewMultiselect();
            this.MainCM = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.EditBtn = new System.Windows.Forms.ToolStripMenuItem();
            this.EditBranchBtn = new System.Windows.Forms.ToolStripMenuItem();
            this.EditSeparator = new System.Windows.Forms.ToolStripSeparator();
            this.ExpandAllBtn = new System.Windows.Forms.ToolStripMenuItem();
            this.CollapseAllBtn = new System.Windows.Forms.ToolStripMenuItem();
            this.FocusSeparator = new System.Windows.Forms.ToolStripSeparator();
            this.FocusBtn = new System.Windows.Forms.ToolStripMenuItem();
            this.TreeIL = new System.Windows.Forms.ImageList(this.components);
            this.LevelsPnl = new System.Windows.Forms.Panel();
            this.MainTS = new DalbeTra.Api.Gui.ToolStripQuickAccess();
            this.RefreshDataBtn = new DalbeTra.Api.Gui.ToolStripButtonBindable();
            this.RefreshSeparator = new System.Windows.Forms.ToolStripSeparator();
            this.QuickSearchTB = new DalbeTra.Api.Gui.ToolStripTextBoxCue();
            this.QuickSearchBtn = new DalbeTra.Api.Gui.ToolStripButtonBindable();
            this.LevelsBtn = new DalbeTra.Api.Gui.ToolStripButtonBindable();
            this.BorderPnl.SuspendLayout();
            this.MainCM.SuspendLayout();
            this.MainTS.SuspendLayout();
            this.SuspendLayout();
            // 
            // BorderPnl
            // 
            this.BorderPnl.Controls.Add(this.MainTvw);
            this.BorderPnl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.BorderPnl.Location = new System.Drawing.Point(0, 35);
            this.BorderPnl.Name = "BorderPnl";
            this.BorderPnl.Size = new System.Drawing.Size(246, 350);
            this.BorderPnl.TabIndex = 0;
            // 
            // MainTvw
            // 
            this.MainTvw.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.MainTvw.ContextMenuStrip = this.MainCM;
            this.MainTvw.Dock = System.Windows.Forms.DockStyle.Fill;
            this.MainTvw.DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawAll;
            this.MainTvw.FullRowSelect = true;
            this.MainTvw.HighlightColor = System.Drawing.Color.FromArgb(47, 155, 247);
            this.MainTvw.HighlightSelection = false;
            this.MainTvw.HotBackColor = System.Drawing.Color.FromArgb(229, 243, 255);
            this.MainTvw.HotForeColor = System.Drawing.SystemColors.WindowText;
            this.MainTvw.HotTracking = true;
            this.MainTvw.ImageIndex = 0;
            this.MainTvw.ImageList = this.TreeIL;
            this.MainTvw.Indent = 19;
            this.MainTvw.ItemHeight = 30;
            this.MainTvw.Location = new System.Drawing.Point(0, 0);
            this.MainTvw.Name = "MainTvw";
            this.MainTvw.RightClickedColor = System.Drawing.Color.AliceBlue;
            this.MainTvw.SelectedImageIndex = 0;
            this.MainTvw.SelectionBackColor = System.Drawing.Color.FromArgb(205, 232, 255);
            this.MainTvw.ShowLines = false;
            this.MainTvw.Size = new System.Drawing.Size(246, 350);
            this.MainTvw.TabIndex = 0;
            this.MainTvw.UseExplorerTheme = true;
            this.MainTvw.AfterSelect += new System.Windows.Forms.TreeViewEventHandler(this.TreeView_AfterSelect);
            // 
            // MainCM
            // 
            this.MainCM.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.EditBtn,
            this.EditBranchBtn,
            this.EditSeparator,
            this.ExpandAllBtn,
            this.CollapseAllBtn,
            this.FocusSeparator,
            this.FocusBtn});
            this.MainCM.Name = "contextMenuStrip1";
            this.MainCM.Size = new System.Drawing.Size(167, 126);
            this.MainCM.Opening += new System.ComponentModel.CancelEventHandler(this.MainCM_Opening);
            // 
            // EditBtn
            // 
            this.EditBtn.Image = DalbeTra.BoardElements.Properties.Resources.Edit;
            this.EditBtn.Name = "EditBtn";
            this.EditBtn.Size = new System.Drawing.Size(166, 22);
            this.EditBtn.Text = "Edit Node Items";
            this.EditBtn.ToolTipText = "Edit the Levels properties on items\r\nin this node only";
            this.EditBtn.Click += new System.EventHandler(this.EditBtn_Click);
            // 
            // EditBranchBtn
            // 
            this.EditBranchBtn.Image = DalbeTra.BoardElements.Properties.Resources.Tree;
            this.EditBranchBtn.Name = "EditBranchBtn";
            this.EditBranchBtn.Size = new System.Drawing.Size(166, 22);
            this.EditBranchBtn.Text = "Edit Branch Items";
            this.EditBranchBtn.ToolTipText = "Edit the Levels properties on all items\r\nin this node and all its descendants";
            this.EditBranchBtn.Click += new System.EventHandler(this.EditBranchBtn_Click);
            // 
            // EditSeparator
            // 
            this.EditSeparator.Name = "EditSeparator";
            this.EditSeparator.Size = new System.Drawing.Size(163, 6);
            // 
            // ExpandAllBtn
            // 
            this.ExpandAllBtn.Name = "ExpandAllBtn";
            this.ExpandAllBtn.Size = new System.Drawing.Size(166, 22);
            this.ExpandAllBtn.Text = "Expand All";
            this.ExpandAllBtn.Click += new System.EventHandler(this.ExpandAllBtn_Click);
            // 
            // CollapseAllBtn
            // 
            this.CollapseAllBtn.Name = "CollapseAllBtn";
            this.CollapseAllBtn.Size = new System.Drawing.Size(166, 22);
            this.CollapseAllBtn.Text = "Collapse All";
            this.CollapseAllBtn.Click += new System.EventHandler(this.CollapseAllBtn_Click);
            // 
            // FocusSeparator
            // 
            this.FocusSeparator.Name = "FocusSeparator";
            this.FocusSeparator.Size = new System.Drawing.Size(163, 6);
            // 
            // FocusBtn
            // 
            this.FocusBtn.Name = "FocusBtn";
            this.FocusBtn.Size = new System.Drawing.Size(166, 22);
            this.FocusBtn.Text = "Focus";
            this.FocusBtn.Click += new System.EventHandler(this.FocusBtn_Click);
            // 
            // TreeIL
            // 
            this.TreeIL.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit;
            this.TreeIL.ImageSize = new System.Drawing.Size(8, 16);
            this.TreeIL.TransparentColor = System.Drawing.Color.Transparent;
            // 
            // LevelsPnl
            // 
            this.LevelsPnl.AutoSize = true;
            this.LevelsPnl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.LevelsPnl.BackColor = System.Drawing.Color.FromArgb(250, 250, 250);
            this.LevelsPnl.Dock = System.Windows.Forms.DockStyle.Top;
            this.LevelsPnl.Location = new System.Drawing.Point(0, 25);
            this.LevelsPnl.Margin = new System.Windows.Forms.Padding(0);
            this.LevelsPnl.Name = "LevelsPnl";
            this.LevelsPnl.Padding = new System.Windows.Forms.Padding(5);
            this.LevelsPnl.Size = new System.Drawing.Size(246, 10);
            this.LevelsPnl.TabIndex = 1;
            this.LevelsPnl.Visible = false;
            // 
            // MainTS
            // 
            this.MainTS.AutoSize = false;
            this.MainTS.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden;
            this.MainTS.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.RefreshDataBtn,
            this.RefreshSeparator,
            this.QuickSearchTB,
            this.QuickSearchBtn,
            this.LevelsBtn});
            this.MainTS.Location = new System.Drawing.Point(0, 0);
            this.MainTS.Name = "MainTS";
            this.MainTS.Padding = new System.Windows.Forms.Padding(0);
            this.MainTS.Size = new System.Drawing.Size(246, 25);
            this.MainTS.TabIndex = 2;
            this.MainTS.TabStop = true;
            // 
            // RefreshDataBtn
            // 
            this.RefreshDataBtn.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right;
            this.RefreshDataBtn.AutoToolTip = false;
            this.RefreshDataBtn.Image = DalbeTra.BoardElements.Properties.Resources.Refresh;
            this.RefreshDataBtn.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.RefreshDataBtn.Margin = new System.Windows.Forms.Padding(0);
            this.RefreshDataBtn.Name = "RefreshDataBtn";
            this.RefreshDataBtn.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never;
            this.RefreshDataBtn.Size = new System.Drawing.Size(23, 25);
            this.RefreshDataBtn.ToolTipText = "Refresh this view";
            this.RefreshDataBtn.Click += new System.EventHandler(this.RefreshDataBtn_Click);
            // 
            // RefreshSeparator
            // 
            this.RefreshSeparator.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right;
            this.RefreshSeparator.Name = "RefreshSeparator";
            this.RefreshSeparator.Size = new System.Drawing.Size(6, 25);
            // 
            // QuickSearchTB
            // 
            this.QuickSearchTB.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right;
            this.QuickSearchTB.AutoSize = false;
            this.QuickSearchTB.FitContent = true;
            this.QuickSearchTB.MaxFitWidth = 250;
            this.QuickSearchTB.MinFitWidth = 140;
            this.QuickSearchTB.Name = "QuickSearchTB";
            this.QuickSearchTB.Size = new System.Drawing.Size(140, 23);
            this.QuickSearchTB.ToolTipText = "Type the text to search in the active View.\r\nRight click on columns headers to create advanced filtering.";
            this.QuickSearchTB.Visible = false;
            this.QuickSearchTB.Leave += new System.EventHandler(this.QuickSearchTB_Leave);
            this.QuickSearchTB.KeyDown += new System.Windows.Forms.KeyEventHandler(this.QuickSearchTB_KeyDown);
            this.QuickSearchTB.TextChanged += new System.EventHandler(this.QuickSearchTB_TextChanged);
            // 
            // QuickSearchBtn
            // 
            this.QuickSearchBtn.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right;
            this.QuickSearchBtn.AutoToolTip = false;
            this.QuickSearchBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.QuickSearchBtn.Image = DalbeTra.BoardElements.Properties.Resources.Find;
            this.QuickSearchBtn.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.QuickSearchBtn.Margin = new System.Windows.Forms.Padding(0);
            this.QuickSearchBtn.Name = "QuickSearchBtn";
            this.QuickSearchBtn.Size = new System.Drawing.Size(23, 25);
            this.QuickSearchBtn.Text = "Quick Search";
            this.QuickSearchBtn.ToolTipText = "Quick Search";
            this.QuickSearchBtn.Click += new System.EventHandler(this.QuickSearchBtn_Click);
            // 
            // LevelsBtn
            // 
            this.LevelsBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.LevelsBtn.Image = DalbeTra.BoardElements.Properties.Resources.Swap_Vertical;
            this.LevelsBtn.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.LevelsBtn.Name = "LevelsBtn";
            this.LevelsBtn.Size = new System.Drawing.Size(23, 22);
            this.LevelsBtn.Text = "Levels";
            this.LevelsBtn.Click += new System.EventHandler(this.LevelsBtn_Click);
            // 
            // TreeElementControl
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.BorderPnl);
            this.Controls.Add(this.LevelsPnl);
            this.Controls.Add(this.MainTS);
            this.Name = "TreeElementControl";
            this.Size = new System.Drawing.Size(246, 385);
            this.BorderPnl.ResumeLayout(false);
            this.MainCM.ResumeLayout(false);
            this.MainTS.ResumeLayout(false);
            this.MainTS.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.Panel BorderPnl;
        private DalbeTra.Api.Gui.TreeViewMultiselect MainTvw;
        internal DalbeTra.Api.Gui.ToolStripQuickAccess MainTS;
        internal DalbeTra.Api.Gui.ToolStripButtonBindable RefreshDataBtn;
        internal System.Windows.Forms.ToolStripSeparator RefreshSeparator;
        internal DalbeTra.Api.Gui.ToolStripTextBoxCue QuickSearchTB;
        internal DalbeTra.Api.Gui.ToolStripButtonBindable QuickSearchBtn;
        private DalbeTra.Api.Gui.ToolStripButtonBindable LevelsBtn;
        private System.Windows.Forms.Panel LevelsPnl;
        private System.Windows.Forms.ContextMenuStrip MainCM;
        private System.Windows.Forms.ToolStripMenuItem ExpandAllBtn;
        private System.Windows.Forms.ToolStripMenuItem CollapseAllBtn;
        private System.Windows.Forms.ToolStripSeparator FocusSeparator;
        private System.Windows.Forms.ToolStripMenuItem FocusBtn;
        private System.Windows.Forms.ToolStripMenuItem EditBtn;
        private System.Windows.Forms.ToolStripSeparator EditSeparator;
        private System.Windows.Forms.ToolStripMenuItem EditBranchBtn;
        private System.Windows.Forms.ImageList TreeIL;
    }
}
