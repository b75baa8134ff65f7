/*
 * Edits the settings of one AIMSDataView through a panel built in InitializeComponent. BindView
 * keeps the view and ties the item box, the auto-refresh checkbox and the depth box to the view's
 * Item, AutoRefreshParameter and MaxLevel properties, and fills the grid from its CallParameters.
 * The browse button opens a modal over the view's ParametersStore and writes the chosen name into
 * the item box, so it reaches the view by the same binding path as typing. Every change of the
 * item text decides whether the auto-refresh checkbox shows.
 */
using DalbeTra.Api;
using DalbeTra.Api.Gui;
using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace DalbeTraAIMSDataSource
{
  /// <summary>
  /// Settings panel for an AIMSDataView. Each field is bound both ways to the view, so edits reach
  /// the view as they are typed.
  /// </summary>
  public class AIMSDataViewControl : UserControl
  {
    private AIMSDataView _View = null;

    internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel1;
    internal System.Windows.Forms.Label Label3;
    internal System.Windows.Forms.TextBox ItemTB;
    private System.Windows.Forms.ToolTip MainTT;
    internal System.Windows.Forms.Label label2;
    private System.Windows.Forms.NumericUpDown MaxLevelNUD;
    private System.Windows.Forms.Label label4;
    private System.Windows.Forms.DataGridView ParametersDGV;
    private System.Windows.Forms.DataGridViewTextBoxColumn NameDGC;
    private System.Windows.Forms.DataGridViewTextBoxColumn ValueDGC;
    private System.Windows.Forms.Button BrowseParametersBtn;
    private System.Windows.Forms.CheckBox AutoRefreshCBx;
    private System.ComponentModel.IContainer components = null;

    #region *** CREATION & DISTRUCTION METHODS ***
    /// <summary>
    /// Create a new instance of the user control
    /// </summary>
    /// <param name="View"></param>
    public AIMSDataViewControl(AIMSDataView View)
    {
      // The controls must exist before BindView attaches bindings to them.
      InitializeComponent();

      // Bind the view to the controls
      BindView(View);
    }
    #endregion

    #region *** PUBLIC METHODS ***
    /// <summary>
    /// Attach the current view and setup all data bindings
    /// </summary>
    /// <param name="View"></param>
    private void BindView(AIMSDataView View)
    {
      // Kept for the browse handler, which opens its ParametersStore. Each control's bindings are
      // cleared before binding, as DataBindings rejects a second binding of the same property.
      _View = View;

      // Bind controls
      ItemTB.DataBindings.Clear();
      ItemTB.Bind("Text", _View, "Item", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);

      AutoRefreshCBx.DataBindings.Clear();
      AutoRefreshCBx.Bind("Checked", _View, "AutoRefreshParameter", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);

      MaxLevelNUD.DataBindings.Clear();
      // No Minimum or Maximum is set in the designer, so the box keeps the NumericUpDown default
      // range of 0 to 100.
      MaxLevelNUD.Bind("Value", _View, "MaxLevel", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);

      DalbeTra.Api.Style.ApplyDalbeTraStyle(ParametersDGV);
      // Only the designer's Name and Value columns are shown, filled through their
      // DataPropertyName.
      ParametersDGV.AutoGenerateColumns = false;
      ParametersDGV.DataSource = _View.CallParameters;
    }

    #endregion

    #region *** PRIVATE METHODS ***

    #endregion

    #region *** HANDLERS ***
    private void BrowseParametersBtn_Click(object sender, EventArgs e)
    {
      try
      {
        // Display the select parameter modal
        using (ParametersStoreConfigurationUF BrowseForm = new ParametersStoreConfigurationUF(_View.ParametersStore))
        {
          // An OK with no selection leaves the item unchanged.
          if (BrowseForm.ShowDialog() == DialogResult.OK && BrowseForm.SelectedParameter != null)
          {
            // This goes to the view's Item through the binding and raises TextChanged, which
            // updates the checkbox visibility.
            ItemTB.Text = BrowseForm.SelectedParameter.SystemName;
          }
        }
      }
      catch (Exception ex)
      {
        // Any failure is reported here, so the click never throws out of the handler.
        System.Windows.Forms.MessageBox.Show("An error occured while browsing parameters.\r\n" + ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
      }
    }

    private void ItemTB_TextChanged(object sender, EventArgs e)
    {
      // Checkbox is only visible when the item is a parameter name
      AutoRefreshCBx.Visible = SensParameter.IsParameterName(ItemTB.Text);
    }

    #endregion

    /// <summary>
    /// The container holds only the tooltip, which is not a child control; the base call disposes
    /// the child controls.
    /// </summary>
    protected override void Dispose(bool disposing)
    {
      if (disposing && components != null)
      {
        components.Dispose();
      }
      base.Dispose(disposing);
    }

    /// <summary>
    /// Lays out eight rows: label, item box with the browse button in the second column, checkbox,
    /// a 10-pixel spacer, depth label, depth box, grid label, and the grid spanning both columns
    /// and taking the remaining height.
    /// </summary>
    private void InitializeComponent()
    {
            this.components = new System.ComponentModel.Container();
            this.TableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.ItemTB = new System.Windows.Forms.TextBox();
            this.Label3 = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.MaxLevelNUD = new System.Windows.Forms.NumericUpDown();
            this.label4 = new System.Windows.Forms.Label();
            this.ParametersDGV = new System.Windows.Forms.DataGridView();
            this.NameDGC = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ValueDGC = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.BrowseParametersBtn = new System.Windows.Forms.Button();
            this.AutoRefreshCBx = new System.Windows.Forms.CheckBox();
            this.MainTT = new System.Windows.Forms.ToolTip(this.components);
            this.TableLayoutPanel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.MaxLevelNUD)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.ParametersDGV)).BeginInit();
            this.SuspendLayout();
            // 
            // TableLayoutPanel1
            // 
            this.TableLayoutPanel1.AutoSize = true;
            this.TableLayoutPanel1.ColumnCount = 2;
            this.TableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.TableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.TableLayoutPanel1.Controls.Add(this.ItemTB, 0, 1);
            this.TableLayoutPanel1.Controls.Add(this.Label3, 0, 4);
            this.TableLayoutPanel1.Controls.Add(this.label2, 0, 0);
            this.TableLayoutPanel1.Controls.Add(this.MaxLevelNUD, 0, 5);
            this.TableLayoutPanel1.Controls.Add(this.label4, 0, 6);
            this.TableLayoutPanel1.Controls.Add(this.ParametersDGV, 0, 7);
            this.TableLayoutPanel1.Controls.Add(this.BrowseParametersBtn, 1, 1);
            this.TableLayoutPanel1.Controls.Add(this.AutoRefreshCBx, 0, 2);
            this.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.TableLayoutPanel1.Location = new System.Drawing.Point(0, 0);
            this.TableLayoutPanel1.Name = "TableLayoutPanel1";
            this.TableLayoutPanel1.RowCount = 8;
            this.TableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.TableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.TableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.TableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10F));
            this.TableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.TableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.TableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.TableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.TableLayoutPanel1.Size = new System.Drawing.Size(341, 222);
            this.TableLayoutPanel1.TabIndex = 20;
            // 
            // ItemTB
            // 
            this.ItemTB.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ItemTB.Location = new System.Drawing.Point(15, 25);
            this.ItemTB.Margin = new System.Windows.Forms.Padding(15, 2, 2, 0);
            this.ItemTB.Name = "ItemTB";
            this.ItemTB.Size = new System.Drawing.Size(294, 20);
            this.ItemTB.TabIndex = 16;
            this.MainTT.SetToolTip(this.ItemTB, "The name of the item to filter, e.g. an asset id");
            this.ItemTB.TextChanged += new System.EventHandler(this.ItemTB_TextChanged);
            // 
            // Label3
            // 
            this.Label3.AutoSize = true;
            this.Label3.Location = new System.Drawing.Point(5, 86);
            this.Label3.Margin = new System.Windows.Forms.Padding(5, 7, 5, 3);
            this.Label3.Name = "Label3";
            this.Label3.Size = new System.Drawing.Size(108, 13);
            this.Label3.TabIndex = 13;
            this.Label3.Text = "Maximum Tree Depth";
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(5, 7);
            this.label2.Margin = new System.Windows.Forms.Padding(5, 7, 5, 3);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(105, 13);
            this.label2.TabIndex = 13;
            this.label2.Text = "UAID (Primary Asset)";
            // 
            // MaxLevelNUD
            // 
            this.MaxLevelNUD.Location = new System.Drawing.Point(15, 102);
            this.MaxLevelNUD.Margin = new System.Windows.Forms.Padding(15, 0, 0, 10);
            this.MaxLevelNUD.Name = "MaxLevelNUD";
            this.MaxLevelNUD.Size = new System.Drawing.Size(53, 20);
            this.MaxLevelNUD.TabIndex = 17;
            this.MainTT.SetToolTip(this.MaxLevelNUD, "The maximum depth of the tree to read,\r\nresult beyond this level will be ignored");
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(3, 132);
            this.label4.Margin = new System.Windows.Forms.Padding(3, 0, 3, 3);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(108, 13);
            this.label4.TabIndex = 18;
            this.label4.Text = "Requests Parameters";
            // 
            // ParametersDGV
            // 
            this.ParametersDGV.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
            this.ParametersDGV.BackgroundColor = System.Drawing.SystemColors.Window;
            this.ParametersDGV.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Single;
            this.ParametersDGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.ParametersDGV.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.NameDGC,
            this.ValueDGC});
            this.TableLayoutPanel1.SetColumnSpan(this.ParametersDGV, 2);
            this.ParametersDGV.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ParametersDGV.Location = new System.Drawing.Point(15, 148);
            this.ParametersDGV.Margin = new System.Windows.Forms.Padding(15, 0, 0, 0);
            this.ParametersDGV.Name = "ParametersDGV";
            this.ParametersDGV.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Single;
            this.ParametersDGV.RowHeadersWidth = 25;
            this.ParametersDGV.Size = new System.Drawing.Size(326, 74);
            this.ParametersDGV.TabIndex = 19;
            // 
            // NameDGC
            // 
            this.NameDGC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.NameDGC.DataPropertyName = "Name";
            this.NameDGC.HeaderText = "Name";
            this.NameDGC.Name = "NameDGC";
            this.NameDGC.Width = 60;
            // 
            // ValueDGC
            // 
            this.ValueDGC.DataPropertyName = "Value";
            this.ValueDGC.HeaderText = "Value";
            this.ValueDGC.Name = "ValueDGC";
            // 
            // BrowseParametersBtn
            // 
            this.BrowseParametersBtn.Location = new System.Drawing.Point(311, 23);
            this.BrowseParametersBtn.Margin = new System.Windows.Forms.Padding(0);
            this.BrowseParametersBtn.Name = "BrowseParametersBtn";
            this.BrowseParametersBtn.Size = new System.Drawing.Size(30, 23);
            this.BrowseParametersBtn.TabIndex = 20;
            this.BrowseParametersBtn.Text = "{X}";
            this.BrowseParametersBtn.UseVisualStyleBackColor = true;
            this.BrowseParametersBtn.Click += new System.EventHandler(this.BrowseParametersBtn_Click);
            // 
            // AutoRefreshCBx
            // 
            this.AutoRefreshCBx.AutoSize = true;
            this.AutoRefreshCBx.Location = new System.Drawing.Point(3, 49);
            this.AutoRefreshCBx.Name = "AutoRefreshCBx";
            this.AutoRefreshCBx.Padding = new System.Windows.Forms.Padding(12, 0, 0, 0);
            this.AutoRefreshCBx.Size = new System.Drawing.Size(259, 17);
            this.AutoRefreshCBx.TabIndex = 21;
            this.AutoRefreshCBx.Text = "Refresh Data When Parameter Value Changes";
            this.AutoRefreshCBx.UseVisualStyleBackColor = true;
            // 
            // AIMSDataViewControl
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.TableLayoutPanel1);
            this.Name = "AIMSDataViewControl";
            this.Size = new System.Drawing.Size(341, 222);
            this.TableLayoutPanel1.ResumeLayout(false);
            this.TableLayoutPanel1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.MaxLevelNUD)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.ParametersDGV)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

    }
  }
}
