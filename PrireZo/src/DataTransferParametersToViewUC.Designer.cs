using System.Linq;
using DalbeTra.Api;
using DalbeTra.Api.Gui;
using ReactiveComboBox = DalbeTra.Api.Gui.ReactiveComboBox;
using TablessControl = DalbeTra.Api.Gui.TablessControl;
using TablessControlTree = DalbeTra.Api.Gui.TablessControlTree;

namespace PrireZo
{

	public partial class DataTransferParametersToViewUC : System.Windows.Forms.UserControl
	{

		// UserControl overrides dispose to clean up the component list.
		private DalbeTraMatchViewer _Viewer;
		private DataTransferParametersToView _Transfer;
		private SensDataView _View;

		[global::System.Diagnostics.DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			if (disposing && components != null)
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}


		// Required by the Windows Form Designer
		private System.ComponentModel.IContainer components = null;

		// NOTE: The following procedure is required by the Windows Form Designer
		// It can be modified using the Windows Form Designer.  
		// Do not modify it using the code editor.
		[global::System.Diagnostics.DebuggerStepThrough()]
		private void InitializeComponent()
		{
			var dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
			var dataGridViewCellStyle3 = new System.Windows.Forms.DataGridViewCellStyle();
			var dataGridViewCellStyle4 = new System.Windows.Forms.DataGridViewCellStyle();
			var dataGridViewCellStyle6 = new System.Windows.Forms.DataGridViewCellStyle();
			var dataGridViewCellStyle7 = new System.Windows.Forms.DataGridViewCellStyle();
			var dataGridViewCellStyle10 = new System.Windows.Forms.DataGridViewCellStyle();
			var dataGridViewCellStyle12 = new System.Windows.Forms.DataGridViewCellStyle();
			var dataGridViewCellStyle13 = new System.Windows.Forms.DataGridViewCellStyle();
			var dataGridViewCellStyle16 = new System.Windows.Forms.DataGridViewCellStyle();
			var dataGridViewCellStyle17 = new System.Windows.Forms.DataGridViewCellStyle();
			dataGridViewLabelColumn1 = new DataGridViewLabelColumn();
			dataGridViewLabelColumn2 = new DataGridViewLabelColumn();
			MainTL = new TablessControl();
			ScopeTP = new System.Windows.Forms.TabPage();
			SelectionOnlyCBx = new System.Windows.Forms.CheckBox();
			TableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
			Panel2 = new System.Windows.Forms.Panel();
			FlowLayoutPanel1 = new System.Windows.Forms.FlowLayoutPanel();
			IDMatchPreviewBtn = new System.Windows.Forms.LinkLabel();
			PictureBox1 = new System.Windows.Forms.PictureBox();
			CreateTP = new System.Windows.Forms.TabPage();
			ActionConfigTLyt = new System.Windows.Forms.TableLayoutPanel();
			ActionMappingsDG = new System.Windows.Forms.DataGridView();
			ModelPropertyDGC2 = new System.Windows.Forms.DataGridViewComboBoxColumn();
			ActionMissingDGC = new System.Windows.Forms.DataGridViewComboBoxColumn();
			Column2 = new DataGridViewLabelColumn();
			ActionParameterDGC = new System.Windows.Forms.DataGridViewComboBoxColumn();
			TerminateOnMissing2CBx = new System.Windows.Forms.CheckBox();
			tableLayoutPanel3 = new System.Windows.Forms.TableLayoutPanel();
			flowLayoutPanel4 = new System.Windows.Forms.FlowLayoutPanel();
			CreateNewRecordsCBx = new System.Windows.Forms.CheckBox();
			CreateActionCB = new ReactiveComboBox();
			EditActionBtn = new System.Windows.Forms.Button();
			AutoMap2Btn = new System.Windows.Forms.Button();
			UpdateTP = new System.Windows.Forms.TabPage();
			TransferMappingsDG = new System.Windows.Forms.DataGridView();
			ModelPropertyDGC = new System.Windows.Forms.DataGridViewComboBoxColumn();
			MissingDGC = new System.Windows.Forms.DataGridViewComboBoxColumn();
			Column1 = new DataGridViewLabelColumn();
			ViewColumnDGC = new System.Windows.Forms.DataGridViewComboBoxColumn();
			ReadOnlyWarningPnl = new System.Windows.Forms.TableLayoutPanel();
			Panel5 = new System.Windows.Forms.Panel();
			FlowLayoutPanel2 = new System.Windows.Forms.FlowLayoutPanel();
			Label4 = new System.Windows.Forms.Label();
			PictureBox2 = new System.Windows.Forms.PictureBox();
			TerminateOnMissingCBx = new System.Windows.Forms.CheckBox();
			flowLayoutPanel3 = new System.Windows.Forms.FlowLayoutPanel();
			AutoMapBtn = new System.Windows.Forms.Button();
			OptionsTP = new System.Windows.Forms.TabPage();
			tableLayoutPanel2 = new System.Windows.Forms.TableLayoutPanel();
			UnitConversionWarningPnl = new System.Windows.Forms.FlowLayoutPanel();
			Label7 = new System.Windows.Forms.Label();
			label1 = new System.Windows.Forms.Label();
			label2 = new System.Windows.Forms.Label();
			ConstantsFormatCB = new System.Windows.Forms.ComboBox();
			ElementsFormatCB = new System.Windows.Forms.ComboBox();
			label3 = new System.Windows.Forms.Label();
			SampleElementLbl = new System.Windows.Forms.Label();
			SampleConstantLbl = new System.Windows.Forms.Label();
			UseDisplayUnitsCBx = new System.Windows.Forms.CheckBox();
			TCController = new TablessControlTree();
			LocationTP = new System.Windows.Forms.TabPage();
			LocationML = new MenuLocationUC();
			MainTL.SuspendLayout();
			ScopeTP.SuspendLayout();
			TableLayoutPanel1.SuspendLayout();
			FlowLayoutPanel1.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)PictureBox1).BeginInit();
			CreateTP.SuspendLayout();
			ActionConfigTLyt.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)ActionMappingsDG).BeginInit();
			tableLayoutPanel3.SuspendLayout();
			flowLayoutPanel4.SuspendLayout();
			UpdateTP.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)TransferMappingsDG).BeginInit();
			ReadOnlyWarningPnl.SuspendLayout();
			FlowLayoutPanel2.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)PictureBox2).BeginInit();
			flowLayoutPanel3.SuspendLayout();
			OptionsTP.SuspendLayout();
			tableLayoutPanel2.SuspendLayout();
			UnitConversionWarningPnl.SuspendLayout();
			LocationTP.SuspendLayout();
			SuspendLayout();
			// 
			// dataGridViewLabelColumn1
			// 
			dataGridViewLabelColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
			dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
			dataGridViewCellStyle2.Padding = new System.Windows.Forms.Padding(0, 1, 0, 1);
			dataGridViewLabelColumn1.DefaultCellStyle = dataGridViewCellStyle2;
			dataGridViewLabelColumn1.FillWeight = 56.85279f;
			dataGridViewLabelColumn1.HeaderText = "";
			dataGridViewLabelColumn1.LabelValue = "->";
			dataGridViewLabelColumn1.Name = "dataGridViewLabelColumn1";
			dataGridViewLabelColumn1.Width = 28;
			// 
			// dataGridViewLabelColumn2
			// 
			dataGridViewLabelColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
			dataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
			dataGridViewCellStyle3.Padding = new System.Windows.Forms.Padding(0, 1, 0, 1);
			dataGridViewLabelColumn2.DefaultCellStyle = dataGridViewCellStyle3;
			dataGridViewLabelColumn2.FillWeight = 114.3824f;
			dataGridViewLabelColumn2.HeaderText = "";
			dataGridViewLabelColumn2.LabelValue = "->";
			dataGridViewLabelColumn2.Name = "dataGridViewLabelColumn2";
			dataGridViewLabelColumn2.Width = 28;
			// 
			// MainTL
			// 
			MainTL.Controls.Add(ScopeTP);
			MainTL.Controls.Add(CreateTP);
			MainTL.Controls.Add(UpdateTP);
			MainTL.Controls.Add(OptionsTP);
			MainTL.Controls.Add(LocationTP);
			MainTL.DesignModeHideTab = false;
			MainTL.Dock = System.Windows.Forms.DockStyle.Fill;
			MainTL.Location = new System.Drawing.Point(137, 0);
			MainTL.Name = "MainTL";
			MainTL.SelectedIndex = 0;
			MainTL.Size = new System.Drawing.Size(587, 471);
			MainTL.TabIndex = 1;
			// 
			// ScopeTP
			// 
			ScopeTP.BackColor = System.Drawing.SystemColors.Window;
			ScopeTP.Controls.Add(SelectionOnlyCBx);
			ScopeTP.Controls.Add(TableLayoutPanel1);
			ScopeTP.Location = new System.Drawing.Point(4, 22);
			ScopeTP.Name = "ScopeTP";
			ScopeTP.Padding = new System.Windows.Forms.Padding(10);
			ScopeTP.Size = new System.Drawing.Size(579, 445);
			ScopeTP.TabIndex = 4;
			ScopeTP.Text = "Scope";
			// 
			// SelectionOnlyCBx
			// 
			SelectionOnlyCBx.AutoSize = true;
			SelectionOnlyCBx.Dock = System.Windows.Forms.DockStyle.Top;
			SelectionOnlyCBx.Location = new System.Drawing.Point(10, 32);
			SelectionOnlyCBx.Name = "SelectionOnlyCBx";
			SelectionOnlyCBx.Padding = new System.Windows.Forms.Padding(0, 10, 0, 5);
			SelectionOnlyCBx.Size = new System.Drawing.Size(559, 32);
			SelectionOnlyCBx.TabIndex = 19;
			SelectionOnlyCBx.Text = "Sync Model Selection Only";
			SelectionOnlyCBx.UseVisualStyleBackColor = true;
			// 
			// TableLayoutPanel1
			// 
			TableLayoutPanel1.AutoSize = true;
			TableLayoutPanel1.BackColor = System.Drawing.Color.AliceBlue;
			TableLayoutPanel1.ColumnCount = 3;
			TableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 4f));
			TableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
			TableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100f));
			TableLayoutPanel1.Controls.Add(Panel2, 0, 0);
			TableLayoutPanel1.Controls.Add(FlowLayoutPanel1, 1, 0);
			TableLayoutPanel1.Controls.Add(PictureBox1, 1, 0);
			TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top;
			TableLayoutPanel1.Location = new System.Drawing.Point(10, 10);
			TableLayoutPanel1.Margin = new System.Windows.Forms.Padding(13, 0, 0, 0);
			TableLayoutPanel1.Name = "TableLayoutPanel1";
			TableLayoutPanel1.RowCount = 1;
			TableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
			TableLayoutPanel1.Size = new System.Drawing.Size(559, 22);
			TableLayoutPanel1.TabIndex = 24;
			// 
			// Panel2
			// 
			Panel2.AutoSize = true;
			Panel2.BackColor = System.Drawing.Color.Teal;
			Panel2.Dock = System.Windows.Forms.DockStyle.Fill;
			Panel2.Location = new System.Drawing.Point(0, 0);
			Panel2.Margin = new System.Windows.Forms.Padding(0);
			Panel2.Name = "Panel2";
			Panel2.Size = new System.Drawing.Size(4, 22);
			Panel2.TabIndex = 37;
			// 
			// FlowLayoutPanel1
			// 
			FlowLayoutPanel1.AutoSize = true;
			FlowLayoutPanel1.Controls.Add(IDMatchPreviewBtn);
			FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top;
			FlowLayoutPanel1.Location = new System.Drawing.Point(23, 0);
			FlowLayoutPanel1.Margin = new System.Windows.Forms.Padding(0);
			FlowLayoutPanel1.Name = "FlowLayoutPanel1";
			FlowLayoutPanel1.Padding = new System.Windows.Forms.Padding(0, 5, 5, 0);
			FlowLayoutPanel1.Size = new System.Drawing.Size(536, 22);
			FlowLayoutPanel1.TabIndex = 10;
			// 
			// IDMatchPreviewBtn
			// 
			IDMatchPreviewBtn.AutoSize = true;
			IDMatchPreviewBtn.ForeColor = System.Drawing.Color.Teal;
			IDMatchPreviewBtn.LinkArea = new System.Windows.Forms.LinkArea(54, 15);
			IDMatchPreviewBtn.Location = new System.Drawing.Point(3, 5);
			IDMatchPreviewBtn.Margin = new System.Windows.Forms.Padding(3, 0, 0, 0);
			IDMatchPreviewBtn.Name = "IDMatchPreviewBtn";
			IDMatchPreviewBtn.Size = new System.Drawing.Size(361, 17);
			IDMatchPreviewBtn.TabIndex = 10;
			IDMatchPreviewBtn.TabStop = true;
			IDMatchPreviewBtn.Text = "3D items are matched to target view rows based on the active ID Match";
			IDMatchPreviewBtn.UseCompatibleTextRendering = true;
			IDMatchPreviewBtn.LinkClicked += IDMatchPreviewBtn_LinkClicked;
			// 
			// PictureBox1
			// 
			PictureBox1.Image = Properties.Resources.Information;
			PictureBox1.Location = new System.Drawing.Point(7, 3);
			PictureBox1.Margin = new System.Windows.Forms.Padding(3, 3, 0, 3);
			PictureBox1.Name = "PictureBox1";
			PictureBox1.Size = new System.Drawing.Size(16, 16);
			PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
			PictureBox1.TabIndex = 31;
			PictureBox1.TabStop = false;
			// 
			// CreateTP
			// 
			CreateTP.BackColor = System.Drawing.SystemColors.Window;
			CreateTP.Controls.Add(ActionConfigTLyt);
			CreateTP.Controls.Add(tableLayoutPanel3);
			CreateTP.Location = new System.Drawing.Point(4, 22);
			CreateTP.Name = "CreateTP";
			CreateTP.Padding = new System.Windows.Forms.Padding(10);
			CreateTP.Size = new System.Drawing.Size(579, 445);
			CreateTP.TabIndex = 3;
			CreateTP.Text = "Create";
			// 
			// ActionConfigTLyt
			// 
			ActionConfigTLyt.ColumnCount = 3;
			ActionConfigTLyt.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
			ActionConfigTLyt.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100f));
			ActionConfigTLyt.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
			ActionConfigTLyt.Controls.Add(ActionMappingsDG, 0, 0);
			ActionConfigTLyt.Controls.Add(TerminateOnMissing2CBx, 0, 1);
			ActionConfigTLyt.Dock = System.Windows.Forms.DockStyle.Fill;
			ActionConfigTLyt.Location = new System.Drawing.Point(10, 40);
			ActionConfigTLyt.Name = "ActionConfigTLyt";
			ActionConfigTLyt.RowCount = 2;
			ActionConfigTLyt.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100f));
			ActionConfigTLyt.RowStyles.Add(new System.Windows.Forms.RowStyle());
			ActionConfigTLyt.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20f));
			ActionConfigTLyt.Size = new System.Drawing.Size(559, 395);
			ActionConfigTLyt.TabIndex = 32;
			// 
			// ActionMappingsDG
			// 
			ActionMappingsDG.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
			ActionMappingsDG.BackgroundColor = System.Drawing.SystemColors.Window;
			dataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
			dataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control;
			dataGridViewCellStyle4.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
			dataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText;
			dataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight;
			dataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
			dataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
			ActionMappingsDG.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle4;
			ActionMappingsDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
			ActionMappingsDG.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] { ModelPropertyDGC2, ActionMissingDGC, Column2, ActionParameterDGC });
			ActionConfigTLyt.SetColumnSpan(ActionMappingsDG, 3);
			dataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
			dataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window;
			dataGridViewCellStyle6.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
			dataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText;
			dataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight;
			dataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
			dataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
			ActionMappingsDG.DefaultCellStyle = dataGridViewCellStyle6;
			ActionMappingsDG.Dock = System.Windows.Forms.DockStyle.Fill;
			ActionMappingsDG.Location = new System.Drawing.Point(0, 0);
			ActionMappingsDG.Margin = new System.Windows.Forms.Padding(0);
			ActionMappingsDG.Name = "ActionMappingsDG";
			dataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
			dataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control;
			dataGridViewCellStyle7.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
			dataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText;
			dataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight;
			dataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
			dataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
			ActionMappingsDG.RowHeadersDefaultCellStyle = dataGridViewCellStyle7;
			ActionMappingsDG.RowHeadersWidth = 24;
			ActionMappingsDG.Size = new System.Drawing.Size(559, 363);
			ActionMappingsDG.TabIndex = 32;
			ActionMappingsDG.DataError += IDGrid_DataError;
			// 
			// ModelPropertyDGC2
			// 
			ModelPropertyDGC2.DataPropertyName = "SourceColumnName";
			ModelPropertyDGC2.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox;
			ModelPropertyDGC2.DisplayStyleForCurrentCellOnly = true;
			ModelPropertyDGC2.FillWeight = 114.3824f;
			ModelPropertyDGC2.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
			ModelPropertyDGC2.HeaderText = "Model Property";
			ModelPropertyDGC2.Name = "ModelPropertyDGC2";
			// 
			// ActionMissingDGC
			// 
			ActionMissingDGC.DataPropertyName = "MissingResolution";
			ActionMissingDGC.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox;
			ActionMissingDGC.DisplayStyleForCurrentCellOnly = true;
			ActionMissingDGC.FillWeight = 114.3824f;
			ActionMissingDGC.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
			ActionMissingDGC.HeaderText = "Action If Missing";
			ActionMissingDGC.Name = "ActionMissingDGC";
			ActionMissingDGC.Resizable = System.Windows.Forms.DataGridViewTriState.True;
			ActionMissingDGC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic;
			// 
			// Column2
			// 
			Column2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
			dataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
			dataGridViewCellStyle10.Padding = new System.Windows.Forms.Padding(0, 1, 0, 1);
			Column2.DefaultCellStyle = dataGridViewCellStyle10;
			Column2.FillWeight = 114.3824f;
			Column2.HeaderText = "";
			Column2.LabelValue = "->";
			Column2.Name = "Column2";
			Column2.Width = 28;
			// 
			// ActionParameterDGC
			// 
			ActionParameterDGC.DataPropertyName = "TargetName";
			ActionParameterDGC.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox;
			ActionParameterDGC.DisplayStyleForCurrentCellOnly = true;
			ActionParameterDGC.FillWeight = 114.3824f;
			ActionParameterDGC.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
			ActionParameterDGC.HeaderText = "Action Parameter";
			ActionParameterDGC.Name = "ActionParameterDGC";
			// 
			// TerminateOnMissing2CBx
			// 
			TerminateOnMissing2CBx.AutoSize = true;
			ActionConfigTLyt.SetColumnSpan(TerminateOnMissing2CBx, 3);
			TerminateOnMissing2CBx.Location = new System.Drawing.Point(0, 363);
			TerminateOnMissing2CBx.Margin = new System.Windows.Forms.Padding(0);
			TerminateOnMissing2CBx.Name = "TerminateOnMissing2CBx";
			TerminateOnMissing2CBx.Padding = new System.Windows.Forms.Padding(3, 10, 0, 5);
			TerminateOnMissing2CBx.Size = new System.Drawing.Size(265, 32);
			TerminateOnMissing2CBx.TabIndex = 29;
			TerminateOnMissing2CBx.Text = "Terminate the Transfer when a Mapping is missing";
			TerminateOnMissing2CBx.UseVisualStyleBackColor = true;
			TerminateOnMissing2CBx.CheckedChanged += TerminateOnMissingCBx_CheckedChanged;
			// 
			// tableLayoutPanel3
			// 
			tableLayoutPanel3.AutoSize = true;
			tableLayoutPanel3.ColumnCount = 2;
			tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50f));
			tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
			tableLayoutPanel3.Controls.Add(flowLayoutPanel4, 0, 0);
			tableLayoutPanel3.Controls.Add(AutoMap2Btn, 1, 0);
			tableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top;
			tableLayoutPanel3.Location = new System.Drawing.Point(10, 10);
			tableLayoutPanel3.Name = "tableLayoutPanel3";
			tableLayoutPanel3.RowCount = 1;
			tableLayoutPanel3.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50f));
			tableLayoutPanel3.Size = new System.Drawing.Size(559, 30);
			tableLayoutPanel3.TabIndex = 33;
			// 
			// flowLayoutPanel4
			// 
			flowLayoutPanel4.AutoSize = true;
			flowLayoutPanel4.Controls.Add(CreateNewRecordsCBx);
			flowLayoutPanel4.Controls.Add(CreateActionCB);
			flowLayoutPanel4.Controls.Add(EditActionBtn);
			flowLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Top;
			flowLayoutPanel4.Location = new System.Drawing.Point(0, 0);
			flowLayoutPanel4.Margin = new System.Windows.Forms.Padding(0);
			flowLayoutPanel4.Name = "flowLayoutPanel4";
			flowLayoutPanel4.Size = new System.Drawing.Size(430, 30);
			flowLayoutPanel4.TabIndex = 34;
			// 
			// CreateNewRecordsCBx
			// 
			CreateNewRecordsCBx.AutoSize = true;
			CreateNewRecordsCBx.Checked = true;
			CreateNewRecordsCBx.CheckState = System.Windows.Forms.CheckState.Checked;
			CreateNewRecordsCBx.Location = new System.Drawing.Point(0, 6);
			CreateNewRecordsCBx.Margin = new System.Windows.Forms.Padding(0, 6, 0, 7);
			CreateNewRecordsCBx.Name = "CreateNewRecordsCBx";
			CreateNewRecordsCBx.Size = new System.Drawing.Size(125, 17);
			CreateNewRecordsCBx.TabIndex = 28;
			CreateNewRecordsCBx.Text = "Create New Records";
			CreateNewRecordsCBx.UseVisualStyleBackColor = true;
			CreateNewRecordsCBx.CheckedChanged += CreateActionCB_SelectedIndexChanged;
			// 
			// CreateActionCB
			// 
			CreateActionCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			CreateActionCB.FormattingEnabled = true;
			CreateActionCB.Location = new System.Drawing.Point(128, 3);
			CreateActionCB.Margin = new System.Windows.Forms.Padding(3, 3, 0, 3);
			CreateActionCB.Name = "CreateActionCB";
			CreateActionCB.Size = new System.Drawing.Size(175, 21);
			CreateActionCB.TabIndex = 8;
			CreateActionCB.KeyUp += CreateActionCB_KeyUp;
			// 
			// EditActionBtn
			// 
			EditActionBtn.Image = Properties.Resources.Edit;
			EditActionBtn.Location = new System.Drawing.Point(306, 2);
			EditActionBtn.Margin = new System.Windows.Forms.Padding(3, 2, 3, 3);
			EditActionBtn.Name = "EditActionBtn";
			EditActionBtn.Size = new System.Drawing.Size(23, 23);
			EditActionBtn.TabIndex = 30;
			EditActionBtn.UseVisualStyleBackColor = true;
			EditActionBtn.Click += EditActionBtn_Click;
			// 
			// AutoMap2Btn
			// 
			AutoMap2Btn.Dock = System.Windows.Forms.DockStyle.Bottom;
			AutoMap2Btn.Location = new System.Drawing.Point(430, 2);
			AutoMap2Btn.Margin = new System.Windows.Forms.Padding(0, 2, 0, 5);
			AutoMap2Btn.Name = "AutoMap2Btn";
			AutoMap2Btn.Size = new System.Drawing.Size(129, 23);
			AutoMap2Btn.TabIndex = 7;
			AutoMap2Btn.Text = "Auto Map Fields";
			AutoMap2Btn.UseVisualStyleBackColor = true;
			AutoMap2Btn.Click += AutoMap2Btn_Click;
			// 
			// UpdateTP
			// 
			UpdateTP.BackColor = System.Drawing.SystemColors.Window;
			UpdateTP.Controls.Add(TransferMappingsDG);
			UpdateTP.Controls.Add(ReadOnlyWarningPnl);
			UpdateTP.Controls.Add(TerminateOnMissingCBx);
			UpdateTP.Controls.Add(flowLayoutPanel3);
			UpdateTP.Location = new System.Drawing.Point(4, 22);
			UpdateTP.Name = "UpdateTP";
			UpdateTP.Padding = new System.Windows.Forms.Padding(10);
			UpdateTP.Size = new System.Drawing.Size(579, 445);
			UpdateTP.TabIndex = 2;
			UpdateTP.Text = "Update";
			// 
			// TransferMappingsDG
			// 
			TransferMappingsDG.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
			TransferMappingsDG.BackgroundColor = System.Drawing.SystemColors.Window;
			dataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
			dataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control;
			dataGridViewCellStyle12.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
			dataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText;
			dataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight;
			dataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
			dataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
			TransferMappingsDG.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle12;
			TransferMappingsDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
			TransferMappingsDG.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] { ModelPropertyDGC, MissingDGC, Column1, ViewColumnDGC });
			dataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
			dataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Window;
			dataGridViewCellStyle13.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
			dataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.ControlText;
			dataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight;
			dataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
			dataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
			TransferMappingsDG.DefaultCellStyle = dataGridViewCellStyle13;
			TransferMappingsDG.Dock = System.Windows.Forms.DockStyle.Fill;
			TransferMappingsDG.Location = new System.Drawing.Point(10, 40);
			TransferMappingsDG.Name = "TransferMappingsDG";
			dataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
			dataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Control;
			dataGridViewCellStyle16.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
			dataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.WindowText;
			dataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight;
			dataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
			dataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
			TransferMappingsDG.RowHeadersDefaultCellStyle = dataGridViewCellStyle16;
			TransferMappingsDG.RowHeadersWidth = 24;
			TransferMappingsDG.Size = new System.Drawing.Size(559, 327);
			TransferMappingsDG.TabIndex = 28;
			TransferMappingsDG.DataError += IDGrid_DataError;
			// 
			// ModelPropertyDGC
			// 
			ModelPropertyDGC.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox;
			ModelPropertyDGC.DisplayStyleForCurrentCellOnly = true;
			ModelPropertyDGC.FillWeight = 114.3824f;
			ModelPropertyDGC.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
			ModelPropertyDGC.HeaderText = "Model Property";
			ModelPropertyDGC.Name = "ModelPropertyDGC";
			ModelPropertyDGC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic;
			// 
			// MissingDGC
			// 
			MissingDGC.DataPropertyName = "MissingResolution";
			MissingDGC.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox;
			MissingDGC.DisplayStyleForCurrentCellOnly = true;
			MissingDGC.FillWeight = 114.3824f;
			MissingDGC.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
			MissingDGC.HeaderText = "Action If Missing";
			MissingDGC.Name = "MissingDGC";
			MissingDGC.Resizable = System.Windows.Forms.DataGridViewTriState.True;
			MissingDGC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic;
			// 
			// Column1
			// 
			Column1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
			dataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
			dataGridViewCellStyle17.Padding = new System.Windows.Forms.Padding(0, 1, 0, 1);
			Column1.DefaultCellStyle = dataGridViewCellStyle17;
			Column1.FillWeight = 56.85279f;
			Column1.HeaderText = "";
			Column1.LabelValue = "->";
			Column1.Name = "Column1";
			Column1.Width = 28;
			// 
			// ViewColumnDGC
			// 
			ViewColumnDGC.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox;
			ViewColumnDGC.DisplayStyleForCurrentCellOnly = true;
			ViewColumnDGC.FillWeight = 114.3824f;
			ViewColumnDGC.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
			ViewColumnDGC.HeaderText = "View Column";
			ViewColumnDGC.Name = "ViewColumnDGC";
			// 
			// ReadOnlyWarningPnl
			// 
			ReadOnlyWarningPnl.AutoSize = true;
			ReadOnlyWarningPnl.BackColor = System.Drawing.Color.AliceBlue;
			ReadOnlyWarningPnl.ColumnCount = 3;
			ReadOnlyWarningPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 4f));
			ReadOnlyWarningPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
			ReadOnlyWarningPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100f));
			ReadOnlyWarningPnl.Controls.Add(Panel5, 0, 0);
			ReadOnlyWarningPnl.Controls.Add(FlowLayoutPanel2, 1, 0);
			ReadOnlyWarningPnl.Controls.Add(PictureBox2, 1, 0);
			ReadOnlyWarningPnl.Dock = System.Windows.Forms.DockStyle.Bottom;
			ReadOnlyWarningPnl.Location = new System.Drawing.Point(10, 367);
			ReadOnlyWarningPnl.Margin = new System.Windows.Forms.Padding(3, 5, 3, 5);
			ReadOnlyWarningPnl.Name = "ReadOnlyWarningPnl";
			ReadOnlyWarningPnl.RowCount = 1;
			ReadOnlyWarningPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
			ReadOnlyWarningPnl.Size = new System.Drawing.Size(559, 36);
			ReadOnlyWarningPnl.TabIndex = 29;
			ReadOnlyWarningPnl.Visible = false;
			// 
			// Panel5
			// 
			Panel5.AutoSize = true;
			Panel5.BackColor = System.Drawing.Color.Teal;
			Panel5.Dock = System.Windows.Forms.DockStyle.Fill;
			Panel5.Location = new System.Drawing.Point(0, 0);
			Panel5.Margin = new System.Windows.Forms.Padding(0);
			Panel5.Name = "Panel5";
			Panel5.Size = new System.Drawing.Size(4, 36);
			Panel5.TabIndex = 37;
			// 
			// FlowLayoutPanel2
			// 
			FlowLayoutPanel2.AutoSize = true;
			FlowLayoutPanel2.Controls.Add(Label4);
			FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top;
			FlowLayoutPanel2.Location = new System.Drawing.Point(23, 0);
			FlowLayoutPanel2.Margin = new System.Windows.Forms.Padding(0);
			FlowLayoutPanel2.Name = "FlowLayoutPanel2";
			FlowLayoutPanel2.Padding = new System.Windows.Forms.Padding(0, 5, 5, 5);
			FlowLayoutPanel2.Size = new System.Drawing.Size(536, 36);
			FlowLayoutPanel2.TabIndex = 10;
			// 
			// Label4
			// 
			Label4.AutoSize = true;
			Label4.Dock = System.Windows.Forms.DockStyle.Top;
			FlowLayoutPanel2.SetFlowBreak(Label4, true);
			Label4.ForeColor = System.Drawing.Color.Teal;
			Label4.Location = new System.Drawing.Point(0, 5);
			Label4.Margin = new System.Windows.Forms.Padding(0);
			Label4.Name = "Label4";
			Label4.Size = new System.Drawing.Size(531, 26);
			Label4.TabIndex = 9;
			Label4.Text = "The View is read-only or you do not have permission to edit any columns, the update will not be performed. You may still have other permissions allowing the 'Create Action' to run.";
			// 
			// PictureBox2
			// 
			PictureBox2.Image = Properties.Resources.Information;
			PictureBox2.Location = new System.Drawing.Point(7, 3);
			PictureBox2.Margin = new System.Windows.Forms.Padding(3, 3, 0, 3);
			PictureBox2.Name = "PictureBox2";
			PictureBox2.Size = new System.Drawing.Size(16, 16);
			PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
			PictureBox2.TabIndex = 31;
			PictureBox2.TabStop = false;
			// 
			// TerminateOnMissingCBx
			// 
			TerminateOnMissingCBx.AutoSize = true;
			TerminateOnMissingCBx.Dock = System.Windows.Forms.DockStyle.Bottom;
			TerminateOnMissingCBx.Location = new System.Drawing.Point(10, 403);
			TerminateOnMissingCBx.Name = "TerminateOnMissingCBx";
			TerminateOnMissingCBx.Padding = new System.Windows.Forms.Padding(0, 10, 0, 5);
			TerminateOnMissingCBx.Size = new System.Drawing.Size(559, 32);
			TerminateOnMissingCBx.TabIndex = 27;
			TerminateOnMissingCBx.Text = "Terminate the Transfer when a Mapping is missing";
			TerminateOnMissingCBx.UseVisualStyleBackColor = true;
			TerminateOnMissingCBx.CheckedChanged += TerminateOnMissingCBx_CheckedChanged;
			// 
			// flowLayoutPanel3
			// 
			flowLayoutPanel3.AutoSize = true;
			flowLayoutPanel3.Controls.Add(AutoMapBtn);
			flowLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top;
			flowLayoutPanel3.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft;
			flowLayoutPanel3.Location = new System.Drawing.Point(10, 10);
			flowLayoutPanel3.Margin = new System.Windows.Forms.Padding(0);
			flowLayoutPanel3.Name = "flowLayoutPanel3";
			flowLayoutPanel3.Padding = new System.Windows.Forms.Padding(0, 2, 0, 5);
			flowLayoutPanel3.Size = new System.Drawing.Size(559, 30);
			flowLayoutPanel3.TabIndex = 30;
			// 
			// AutoMapBtn
			// 
			AutoMapBtn.Location = new System.Drawing.Point(430, 2);
			AutoMapBtn.Margin = new System.Windows.Forms.Padding(0);
			AutoMapBtn.Name = "AutoMapBtn";
			AutoMapBtn.Size = new System.Drawing.Size(129, 23);
			AutoMapBtn.TabIndex = 7;
			AutoMapBtn.Text = "Auto Map Fields";
			AutoMapBtn.UseVisualStyleBackColor = true;
			AutoMapBtn.Click += AutoMapBtn_Click;
			// 
			// OptionsTP
			// 
			OptionsTP.BackColor = System.Drawing.SystemColors.Window;
			OptionsTP.Controls.Add(tableLayoutPanel2);
			OptionsTP.Controls.Add(UseDisplayUnitsCBx);
			OptionsTP.Location = new System.Drawing.Point(4, 22);
			OptionsTP.Name = "OptionsTP";
			OptionsTP.Padding = new System.Windows.Forms.Padding(10);
			OptionsTP.Size = new System.Drawing.Size(579, 445);
			OptionsTP.TabIndex = 0;
			OptionsTP.Text = "Options";
			// 
			// tableLayoutPanel2
			// 
			tableLayoutPanel2.AutoSize = true;
			tableLayoutPanel2.ColumnCount = 3;
			tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
			tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
			tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100f));
			tableLayoutPanel2.Controls.Add(UnitConversionWarningPnl, 0, 0);
			tableLayoutPanel2.Controls.Add(label1, 0, 2);
			tableLayoutPanel2.Controls.Add(label2, 0, 3);
			tableLayoutPanel2.Controls.Add(ConstantsFormatCB, 1, 3);
			tableLayoutPanel2.Controls.Add(ElementsFormatCB, 1, 2);
			tableLayoutPanel2.Controls.Add(label3, 0, 1);
			tableLayoutPanel2.Controls.Add(SampleElementLbl, 2, 2);
			tableLayoutPanel2.Controls.Add(SampleConstantLbl, 2, 3);
			tableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top;
			tableLayoutPanel2.Location = new System.Drawing.Point(10, 37);
			tableLayoutPanel2.Name = "tableLayoutPanel2";
			tableLayoutPanel2.RowCount = 4;
			tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle());
			tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle());
			tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle());
			tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle());
			tableLayoutPanel2.Size = new System.Drawing.Size(559, 117);
			tableLayoutPanel2.TabIndex = 21;
			// 
			// UnitConversionWarningPnl
			// 
			UnitConversionWarningPnl.AutoSize = true;
			UnitConversionWarningPnl.BackColor = System.Drawing.Color.PapayaWhip;
			tableLayoutPanel2.SetColumnSpan(UnitConversionWarningPnl, 3);
			UnitConversionWarningPnl.Controls.Add(Label7);
			UnitConversionWarningPnl.Dock = System.Windows.Forms.DockStyle.Top;
			UnitConversionWarningPnl.Location = new System.Drawing.Point(20, 0);
			UnitConversionWarningPnl.Margin = new System.Windows.Forms.Padding(20, 0, 0, 0);
			UnitConversionWarningPnl.Name = "UnitConversionWarningPnl";
			UnitConversionWarningPnl.Padding = new System.Windows.Forms.Padding(5);
			UnitConversionWarningPnl.Size = new System.Drawing.Size(539, 30);
			UnitConversionWarningPnl.TabIndex = 22;
			UnitConversionWarningPnl.Visible = false;
			// 
			// Label7
			// 
			Label7.AutoSize = true;
			Label7.Location = new System.Drawing.Point(5, 10);
			Label7.Margin = new System.Windows.Forms.Padding(0, 5, 0, 2);
			Label7.Name = "Label7";
			Label7.Size = new System.Drawing.Size(299, 13);
			Label7.TabIndex = 2;
			Label7.Text = "Display Units conversion is supported from Revit 2022 onward";
			// 
			// label1
			// 
			label1.AutoSize = true;
			label1.Dock = System.Windows.Forms.DockStyle.Fill;
			label1.Location = new System.Drawing.Point(15, 58);
			label1.Margin = new System.Windows.Forms.Padding(15, 0, 3, 0);
			label1.Name = "label1";
			label1.Size = new System.Drawing.Size(54, 27);
			label1.TabIndex = 0;
			label1.Text = "Elements";
			label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// label2
			// 
			label2.AutoSize = true;
			label2.Dock = System.Windows.Forms.DockStyle.Fill;
			label2.Location = new System.Drawing.Point(15, 85);
			label2.Margin = new System.Windows.Forms.Padding(15, 0, 3, 0);
			label2.Name = "label2";
			label2.Padding = new System.Windows.Forms.Padding(0, 5, 0, 0);
			label2.Size = new System.Drawing.Size(54, 32);
			label2.TabIndex = 1;
			label2.Text = "Constants";
			label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// ConstantsFormatCB
			// 
			ConstantsFormatCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			ConstantsFormatCB.FormattingEnabled = true;
			ConstantsFormatCB.Location = new System.Drawing.Point(75, 93);
			ConstantsFormatCB.Margin = new System.Windows.Forms.Padding(3, 8, 3, 3);
			ConstantsFormatCB.Name = "ConstantsFormatCB";
			ConstantsFormatCB.Size = new System.Drawing.Size(165, 21);
			ConstantsFormatCB.TabIndex = 2;
			ConstantsFormatCB.SelectedIndexChanged += ConstantsFormatCB_SelectedIndexChanged;
			// 
			// ElementsFormatCB
			// 
			ElementsFormatCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			ElementsFormatCB.FormattingEnabled = true;
			ElementsFormatCB.Location = new System.Drawing.Point(75, 61);
			ElementsFormatCB.Name = "ElementsFormatCB";
			ElementsFormatCB.Size = new System.Drawing.Size(165, 21);
			ElementsFormatCB.TabIndex = 2;
			ElementsFormatCB.SelectedIndexChanged += ElementsFormatCB_SelectedIndexChanged;
			// 
			// label3
			// 
			label3.AutoSize = true;
			tableLayoutPanel2.SetColumnSpan(label3, 2);
			label3.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25f, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, 0);
			label3.Location = new System.Drawing.Point(3, 40);
			label3.Margin = new System.Windows.Forms.Padding(3, 10, 3, 5);
			label3.Name = "label3";
			label3.Size = new System.Drawing.Size(154, 13);
			label3.TabIndex = 3;
			label3.Text = "Special Values Formatting";
			// 
			// SampleElementLbl
			// 
			SampleElementLbl.AutoSize = true;
			SampleElementLbl.Dock = System.Windows.Forms.DockStyle.Left;
			SampleElementLbl.ForeColor = System.Drawing.SystemColors.ControlDark;
			SampleElementLbl.Location = new System.Drawing.Point(253, 58);
			SampleElementLbl.Margin = new System.Windows.Forms.Padding(10, 0, 3, 0);
			SampleElementLbl.Name = "SampleElementLbl";
			SampleElementLbl.Size = new System.Drawing.Size(88, 27);
			SampleElementLbl.TabIndex = 4;
			SampleElementLbl.Text = "e.g. Wall:812355";
			SampleElementLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// SampleConstantLbl
			// 
			SampleConstantLbl.AutoSize = true;
			SampleConstantLbl.Dock = System.Windows.Forms.DockStyle.Left;
			SampleConstantLbl.ForeColor = System.Drawing.SystemColors.ControlDark;
			SampleConstantLbl.Location = new System.Drawing.Point(253, 85);
			SampleConstantLbl.Margin = new System.Windows.Forms.Padding(10, 0, 3, 0);
			SampleConstantLbl.Name = "SampleConstantLbl";
			SampleConstantLbl.Padding = new System.Windows.Forms.Padding(0, 5, 0, 0);
			SampleConstantLbl.Size = new System.Drawing.Size(55, 32);
			SampleConstantLbl.TabIndex = 5;
			SampleConstantLbl.Text = "e.g. Yes:1";
			SampleConstantLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// UseDisplayUnitsCBx
			// 
			UseDisplayUnitsCBx.AutoSize = true;
			UseDisplayUnitsCBx.Dock = System.Windows.Forms.DockStyle.Top;
			UseDisplayUnitsCBx.Location = new System.Drawing.Point(10, 10);
			UseDisplayUnitsCBx.Name = "UseDisplayUnitsCBx";
			UseDisplayUnitsCBx.Padding = new System.Windows.Forms.Padding(3, 5, 0, 5);
			UseDisplayUnitsCBx.Size = new System.Drawing.Size(559, 27);
			UseDisplayUnitsCBx.TabIndex = 20;
			UseDisplayUnitsCBx.Text = "Convert Values to Display Units";
			UseDisplayUnitsCBx.UseVisualStyleBackColor = true;
			// 
			// TCController
			// 
			TCController.BackColor = System.Drawing.SystemColors.Control;
			TCController.BorderStyle = System.Windows.Forms.BorderStyle.None;
			TCController.Dock = System.Windows.Forms.DockStyle.Left;
			TCController.DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawAll;
			TCController.HighlightColor = System.Drawing.Color.FromArgb(47, 155, 247);
			TCController.HighlightSelection = true;
			TCController.HotBackColor = System.Drawing.Color.FromArgb(229, 243, 255);
			TCController.HotForeColor = System.Drawing.Color.FromArgb(0, 128, 128);
			TCController.Indent = 19;
			TCController.ItemHeight = 30;
			TCController.LinkedTabControl = MainTL;
			TCController.Location = new System.Drawing.Point(0, 0);
			TCController.Name = "TCController";
			TCController.RightClickedColor = System.Drawing.Color.AliceBlue;
			TCController.SelectionBackColor = System.Drawing.Color.FromArgb(205, 232, 255);
			TCController.Size = new System.Drawing.Size(137, 471);
			TCController.TabIndex = 0;
			TCController.UseExplorerTheme = true;
			// 
			// LocationTP
			// 
			LocationTP.Controls.Add(LocationML);
			LocationTP.Location = new System.Drawing.Point(4, 22);
			LocationTP.Name = "LocationTP";
			LocationTP.Padding = new System.Windows.Forms.Padding(10);
			LocationTP.Size = new System.Drawing.Size(579, 445);
			LocationTP.TabIndex = 5;
			LocationTP.Text = "Menu Location";
			LocationTP.UseVisualStyleBackColor = true;
			// 
			// LocationML
			// 
			LocationML.AutoSize = true;
			LocationML.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			LocationML.Dock = System.Windows.Forms.DockStyle.Top;
			LocationML.Location = new System.Drawing.Point(10, 10);
			LocationML.Name = "LocationML";
			LocationML.Size = new System.Drawing.Size(559, 23);
			LocationML.TabIndex = 2;
			// 
			// DataTransferParametersToViewUC
			// 
			AutoScaleDimensions = new System.Drawing.SizeF(6f, 13f);
			AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			Controls.Add(MainTL);
			Controls.Add(TCController);
			Name = "DataTransferParametersToViewUC";
			Size = new System.Drawing.Size(724, 471);
			ParentChanged += DataTransferParametersToViewUC_ParentChanged;
			MainTL.ResumeLayout(false);
			ScopeTP.ResumeLayout(false);
			ScopeTP.PerformLayout();
			TableLayoutPanel1.ResumeLayout(false);
			TableLayoutPanel1.PerformLayout();
			FlowLayoutPanel1.ResumeLayout(false);
			FlowLayoutPanel1.PerformLayout();
			((System.ComponentModel.ISupportInitialize)PictureBox1).EndInit();
			CreateTP.ResumeLayout(false);
			CreateTP.PerformLayout();
			ActionConfigTLyt.ResumeLayout(false);
			ActionConfigTLyt.PerformLayout();
			((System.ComponentModel.ISupportInitialize)ActionMappingsDG).EndInit();
			tableLayoutPanel3.ResumeLayout(false);
			tableLayoutPanel3.PerformLayout();
			flowLayoutPanel4.ResumeLayout(false);
			flowLayoutPanel4.PerformLayout();
			UpdateTP.ResumeLayout(false);
			UpdateTP.PerformLayout();
			((System.ComponentModel.ISupportInitialize)TransferMappingsDG).EndInit();
			ReadOnlyWarningPnl.ResumeLayout(false);
			ReadOnlyWarningPnl.PerformLayout();
			FlowLayoutPanel2.ResumeLayout(false);
			FlowLayoutPanel2.PerformLayout();
			((System.ComponentModel.ISupportInitialize)PictureBox2).EndInit();
			flowLayoutPanel3.ResumeLayout(false);
			OptionsTP.ResumeLayout(false);
			OptionsTP.PerformLayout();
			tableLayoutPanel2.ResumeLayout(false);
			tableLayoutPanel2.PerformLayout();
			UnitConversionWarningPnl.ResumeLayout(false);
			UnitConversionWarningPnl.PerformLayout();
			LocationTP.ResumeLayout(false);
			LocationTP.PerformLayout();
			ResumeLayout(false);
		}

		private ViewerPropertiesList _ViewerPropertiesCache = new ViewerPropertiesList();
		private TablessControlTree TCController;
		private TablessControl MainTL;
		private System.Windows.Forms.TabPage OptionsTP;
		private System.Windows.Forms.TabPage UpdateTP;
		private System.Windows.Forms.TabPage CreateTP;
		internal System.Windows.Forms.CheckBox UseDisplayUnitsCBx;

		internal System.Windows.Forms.CheckBox SelectionOnlyCBx;

		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel1;

		internal System.Windows.Forms.FlowLayoutPanel FlowLayoutPanel1;

		internal System.Windows.Forms.LinkLabel IDMatchPreviewBtn;
		internal System.Windows.Forms.PictureBox PictureBox1;

		internal System.Windows.Forms.CheckBox TerminateOnMissingCBx;

		internal System.Windows.Forms.CheckBox TerminateOnMissing2CBx;

		internal System.Windows.Forms.CheckBox CreateNewRecordsCBx;

		internal System.Windows.Forms.DataGridView TransferMappingsDG;

		internal System.Windows.Forms.DataGridViewComboBoxColumn ModelPropertyDGC;

		internal System.Windows.Forms.DataGridViewComboBoxColumn MissingDGC;

		internal DataGridViewLabelColumn Column1;

		internal System.Windows.Forms.DataGridViewComboBoxColumn ViewColumnDGC;

		internal System.Windows.Forms.TableLayoutPanel ReadOnlyWarningPnl;
		internal System.Windows.Forms.Panel Panel5;
		internal System.Windows.Forms.FlowLayoutPanel FlowLayoutPanel2;
		internal System.Windows.Forms.Label Label4;
		internal System.Windows.Forms.PictureBox PictureBox2;
		private System.Windows.Forms.FlowLayoutPanel flowLayoutPanel3;
		internal System.Windows.Forms.Button AutoMapBtn;
		internal System.Windows.Forms.Button AutoMap2Btn;
		private System.Windows.Forms.TableLayoutPanel ActionConfigTLyt;
		internal System.Windows.Forms.DataGridView ActionMappingsDG;
		internal System.Windows.Forms.DataGridViewComboBoxColumn ModelPropertyDGC2;
		internal System.Windows.Forms.DataGridViewComboBoxColumn ActionMissingDGC;
		internal DataGridViewLabelColumn Column2;
		internal System.Windows.Forms.DataGridViewComboBoxColumn ActionParameterDGC;
		internal ReactiveComboBox CreateActionCB;
		internal System.Windows.Forms.Panel Panel2;
		private DataGridViewLabelColumn dataGridViewLabelColumn1;
		private DataGridViewLabelColumn dataGridViewLabelColumn2;
		private System.Windows.Forms.TabPage ScopeTP;
		private System.Windows.Forms.TableLayoutPanel tableLayoutPanel2;
		private System.Windows.Forms.Label label1;
		private System.Windows.Forms.Label label2;
		private System.Windows.Forms.ComboBox ConstantsFormatCB;
		private System.Windows.Forms.ComboBox ElementsFormatCB;
		private System.Windows.Forms.Label label3;
		private System.Windows.Forms.Label SampleElementLbl;
		private System.Windows.Forms.Label SampleConstantLbl;
		private System.Windows.Forms.TableLayoutPanel tableLayoutPanel3;
		private System.Windows.Forms.FlowLayoutPanel flowLayoutPanel4;
		internal System.Windows.Forms.Button EditActionBtn;

		internal System.Windows.Forms.FlowLayoutPanel UnitConversionWarningPnl;
		internal System.Windows.Forms.Label Label7;
		private System.Windows.Forms.TabPage LocationTP;
		internal MenuLocationUC LocationML;
	}
}
