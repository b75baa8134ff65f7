/*
 * Edits the toolbar settings of a BoardTableElement: a visibility drop-down plus check boxes for
 * refresh, search, actions, colour filters and transfers. The constructor fills the drop-down with
 * the visibility enum values, then copies the element's current values into the controls and binds
 * each control to its element property. ReactiveComboBox writes a new selection back to the
 * element before it raises SelectedIndexChanged. The editor's handler for that event then shows or
 * hides the option panel.
 */
using DalbeTra.Api;
using DalbeTra.Api.Gui;
using System;
using System.ComponentModel;
using System.Drawing;
using System.Reflection;
using System.Windows.Forms;
using ColumnStyle = System.Windows.Forms.ColumnStyle;

namespace DalbeTra.BoardElements
{
    /// <summary>
    /// Proxy class over ComboBox because the binding oddly updates the dropdown 
    /// list's selected item twice when a single change event occurs (the second 
    /// one being with an empty value).
    /// </summary>
    public class ReactiveComboBox : ComboBox
    {
        /// <summary>
        /// Writes the bound value back only when the source property differs from the new
        /// selection, then stops at the first binding written, so a repeated change event does not
        /// push a second value.
        /// </summary>
        protected override void OnSelectedIndexChanged(EventArgs e)
        {
            // Without bindings the override only raises the event, so an unbound combo behaves
            // like a plain ComboBox.
            if(this.DataBindings != null && this.DataBindings.Count > 0)
            {
                foreach (Binding binding in this.DataBindings)
                {
                    // Bindings on other control properties are skipped; only the binding that
                    // carries SelectedItem may be written here.
                    if (binding.PropertyName.Equals(nameof(SelectedItem)))
                    {
                        object boundObj = binding.DataSource;
                        string prop = binding.BindingMemberInfo.BindingField;
                        // The source property is read by reflection so the check compares against
                        // the element's current value. For example, if the element already holds
                        // Hidden and the combo selects Hidden again, the values are equal and
                        // nothing is written.
                        var prInfo = boundObj.GetType().GetProperty(prop);
                        if(!object.Equals(prInfo.GetValue(boundObj), SelectedItem))
                        {
                            binding.WriteValue();
                            // Stops after one write; when the values match, the loop moves on to
                            // the remaining bindings instead.
                            break;
                        }
                    }
                }
            }
            // Runs after the write so handlers of SelectedIndexChanged see the source already
            // updated.
            base.OnSelectedIndexChanged(e);
        }
        
    }
    /// <summary>
    /// Editor panel for one BoardTableElement's toolbar options, built by InitializeComponent and
    /// bound in BindControlToolbar.
    /// </summary>
    public class TableControlsElementEditor : UserControl
    {
        private TableLayoutPanel tableLayoutPanel1;
        private Label label1;
        private ReactiveComboBox VisibilityCB;
        private CheckBox RefreshCBx;
        private Panel OptionsPnl;
        private CheckBox ColorFiltersCBx;
        private CheckBox TransfersCBx;
        private CheckBox ActionsCBx;
        private CheckBox SearchCBx;
        private Label label2;
        private Panel panel3;
        private Panel panel2;
        /// <summary>
        /// Container for designer components, disposed in Dispose; stays null unless components are
        /// added to it.
        /// </summary>
        private IContainer components = null;

        /// <summary>
        /// The enum values must be the data source before binding, otherwise setting SelectedItem
        /// to the element's value finds no matching item.
        /// </summary>
        public TableControlsElementEditor(BoardTableElement Element)
        {
            InitializeComponent();

            this.VisibilityCB.DataSource = Enum.GetValues(typeof(DalbeTra.Api.Gui.DataControlToolbarVisibility));
            this.BindControlToolbar(Element);
        }

        /// <summary>
        /// Existing bindings are cleared first so editing another element does not leave this panel
        /// bound to the previous one. Each control gets the element's value before it is bound, so
        /// it opens showing the saved setting.
        /// </summary>
        private void BindControlToolbar(BoardTableElement Element)
        {
            // Runs before the null check, so passing null leaves the panel with its cleared state
            // and no new bindings.
            this.ClearControlToolbarBindings();
            if (Element == null)
                return;
            this.VisibilityCB.SelectedItem = Element.Toolbarvisibility;
            // Each binding is created after its control already shows the element's value.
            GuiUtils.Bind(VisibilityCB, nameof(VisibilityCB.SelectedItem), Element, nameof(Element.Toolbarvisibility), DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);
            this.RefreshCBx.Checked = Element.ShowRefresh;
            GuiUtils.Bind(RefreshCBx, nameof(RefreshCBx.Checked), Element, nameof(Element.ShowRefresh), DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);
            this.SearchCBx.Checked = Element.ShowSearch;
            GuiUtils.Bind(SearchCBx, nameof(SearchCBx.Checked), Element, nameof(Element.ShowSearch), DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);
            this.ColorFiltersCBx.Checked = Element.ShowColorFilters;
            GuiUtils.Bind(ColorFiltersCBx, nameof(ColorFiltersCBx.Checked), Element, nameof(Element.ShowColorFilters), DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);
            this.TransfersCBx.Checked = Element.ShowTransfers;
            GuiUtils.Bind(TransfersCBx, nameof(TransfersCBx.Checked), Element, nameof(Element.ShowTransfers), DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);
            this.ActionsCBx.Checked = Element.ShowActions;
            GuiUtils.Bind(ActionsCBx, nameof(ActionsCBx.Checked), Element, nameof(Element.ShowActions), DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);
        }
        /// <summary>
        /// Used by BindControlToolbar before it binds the controls to a new element.
        /// </summary>
        private void ClearControlToolbarBindings()
        {
            VisibilityCB.DataBindings.Clear();
            ColorFiltersCBx.DataBindings.Clear();
            TransfersCBx.DataBindings.Clear();
            ActionsCBx.DataBindings.Clear();
        }

        /// <summary>
        /// The option check boxes only matter when a toolbar is shown, so the whole option panel is
        /// hidden while visibility is Hidden.
        /// </summary>
        private void VisibilityCB_SelectedIndexChanged(object sender, EventArgs e)
        {
            // The cast holds because the drop-down's items come from Enum.GetValues of this same
            // enum.
            OptionsPnl.Visible = (DalbeTra.Api.Gui.DataControlToolbarVisibility)this.VisibilityCB.SelectedItem != DalbeTra.Api.Gui.DataControlToolbarVisibility.Hidden;
        }

        protected override void Dispose(bool disposing)
        {
            // Child controls are disposed by the base call; only the components container needs
            // disposing here.
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Controls docked Top are stacked in reverse order of adding. label2 is added last and
        /// sits highest in OptionsPnl at y=5, then Refresh at 26, Search at 46, the separator panel
        /// at 66, Actions at 73, Colour Filters at 93 and Transfers at 113. panel2 is the one-pixel
        /// ControlDark separator line, and panel3's 20-pixel side padding indents it.
        /// </summary>
        private void InitializeComponent()
        {
            this.tableLayoutPanel1 = new TableLayoutPanel();
            this.label1 = new Label();
            this.VisibilityCB = new ReactiveComboBox();
            this.RefreshCBx = new CheckBox();
            this.OptionsPnl = new Panel();
            this.TransfersCBx = new CheckBox();
            this.ColorFiltersCBx = new CheckBox();
            this.ActionsCBx = new CheckBox();
            this.panel3 = new Panel();
            this.panel2 = new Panel();
            this.SearchCBx = new CheckBox();
            this.label2 = new Label();
            this.tableLayoutPanel1.SuspendLayout();
            this.OptionsPnl.SuspendLayout();
            this.panel3.SuspendLayout();
            this.SuspendLayout();
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.AutoSize = true;
            this.tableLayoutPanel1.ColumnCount = 2;
            this.tableLayoutPanel1.ColumnStyles.Add(new ColumnStyle());
            this.tableLayoutPanel1.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100F));
            this.tableLayoutPanel1.Controls.Add(this.label1, 0, 0);
            this.tableLayoutPanel1.Controls.Add(this.VisibilityCB, 1, 0);
            this.tableLayoutPanel1.Dock = DockStyle.Top;
            this.tableLayoutPanel1.Location = new Point(0, 0);
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.RowCount = 1;
            this.tableLayoutPanel1.RowStyles.Add(new RowStyle(SizeType.Percent, 100F));
            this.tableLayoutPanel1.Size = new Size(192, 21);
            this.tableLayoutPanel1.TabIndex = 0;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new Point(3, 3);
            this.label1.Margin = new Padding(3, 3, 3, 0);
            this.label1.Name = "label1";
            this.label1.Size = new Size(43, 13);
            this.label1.TabIndex = 0;
            this.label1.Text = "Visibility";
            // 
            // VisibilityCB
            // 
            this.VisibilityCB.Dock = DockStyle.Fill;
            this.VisibilityCB.DropDownStyle = ComboBoxStyle.DropDownList;
            this.VisibilityCB.FormattingEnabled = true;
            this.VisibilityCB.Location = new Point(49, 0);
            this.VisibilityCB.Margin = new Padding(0);
            this.VisibilityCB.Name = "VisibilityCB";
            this.VisibilityCB.Size = new Size(143, 21);
            this.VisibilityCB.TabIndex = 1;
            this.VisibilityCB.SelectedIndexChanged += new EventHandler(this.VisibilityCB_SelectedIndexChanged);
            // 
            // RefreshCBx
            // 
            this.RefreshCBx.AutoSize = true;
            this.RefreshCBx.Dock = DockStyle.Top;
            this.RefreshCBx.Location = new Point(0, 26);
            this.RefreshCBx.Name = "RefreshCBx";
            this.RefreshCBx.Padding = new Padding(20, 3, 0, 0);
            this.RefreshCBx.Size = new Size(187, 20);
            this.RefreshCBx.TabIndex = 2;
            this.RefreshCBx.Text = "Local Refresh";
            this.RefreshCBx.UseVisualStyleBackColor = true;
            // 
            // OptionsPnl
            // 
            this.OptionsPnl.AutoSize = true;
            this.OptionsPnl.Controls.Add(this.TransfersCBx);
            this.OptionsPnl.Controls.Add(this.ColorFiltersCBx);
            this.OptionsPnl.Controls.Add(this.ActionsCBx);
            this.OptionsPnl.Controls.Add(this.panel3);
            this.OptionsPnl.Controls.Add(this.SearchCBx);
            this.OptionsPnl.Controls.Add(this.RefreshCBx);
            this.OptionsPnl.Controls.Add(this.label2);
            this.OptionsPnl.Dock = DockStyle.Top;
            this.OptionsPnl.Location = new Point(0, 21);
            this.OptionsPnl.Name = "OptionsPnl";
            this.OptionsPnl.Padding = new Padding(0, 5, 5, 5);
            this.OptionsPnl.Size = new Size(192, 138);
            this.OptionsPnl.TabIndex = 4;
            // 
            // TransfersCBx
            // 
            this.TransfersCBx.AutoSize = true;
            this.TransfersCBx.Checked = true;
            this.TransfersCBx.CheckState = CheckState.Checked;
            this.TransfersCBx.Dock = DockStyle.Top;
            this.TransfersCBx.Location = new Point(0, 113);
            this.TransfersCBx.Name = "TransfersCBx";
            this.TransfersCBx.Padding = new Padding(20, 3, 0, 0);
            this.TransfersCBx.Size = new Size(187, 20);
            this.TransfersCBx.TabIndex = 5;
            this.TransfersCBx.Text = "Transfers";
            this.TransfersCBx.UseVisualStyleBackColor = true;
            // 
            // ColorFiltersCBx
            // 
            this.ColorFiltersCBx.AutoSize = true;
            this.ColorFiltersCBx.Checked = true;
            this.ColorFiltersCBx.CheckState = CheckState.Checked;
            this.ColorFiltersCBx.Dock = DockStyle.Top;
            this.ColorFiltersCBx.Location = new Point(0, 93);
            this.ColorFiltersCBx.Name = "ColorFiltersCBx";
            this.ColorFiltersCBx.Padding = new Padding(20, 3, 0, 0);
            this.ColorFiltersCBx.Size = new Size(187, 20);
            this.ColorFiltersCBx.TabIndex = 6;
            this.ColorFiltersCBx.Text = "Colour Filters";
            this.ColorFiltersCBx.UseVisualStyleBackColor = true;
            // 
            // ActionsCBx
            // 
            this.ActionsCBx.AutoSize = true;
            this.ActionsCBx.Checked = true;
            this.ActionsCBx.CheckState = CheckState.Checked;
            this.ActionsCBx.Dock = DockStyle.Top;
            this.ActionsCBx.Location = new Point(0, 73);
            this.ActionsCBx.Name = "ActionsCBx";
            this.ActionsCBx.Padding = new Padding(20, 3, 0, 0);
            this.ActionsCBx.Size = new Size(187, 20);
            this.ActionsCBx.TabIndex = 4;
            this.ActionsCBx.Text = "Actions";
            this.ActionsCBx.UseVisualStyleBackColor = true;
            // 
            // panel3
            // 
            this.panel3.AutoSize = true;
            this.panel3.Controls.Add(this.panel2);
            this.panel3.Dock = DockStyle.Top;
            this.panel3.Location = new Point(0, 66);
            this.panel3.Name = "panel3";
            this.panel3.Padding = new Padding(20, 3, 20, 3);
            this.panel3.Size = new Size(187, 7);
            this.panel3.TabIndex = 9;
            // 
            // panel2
            // 
            this.panel2.AutoSize = true;
            this.panel2.BackColor = SystemColors.ControlDark;
            this.panel2.Dock = DockStyle.Top;
            this.panel2.Location = new Point(20, 3);
            this.panel2.Name = "panel2";
            this.panel2.Padding = new Padding(0, 1, 0, 0);
            this.panel2.Size = new Size(147, 1);
            this.panel2.TabIndex = 8;
            // 
            // SearchCBx
            // 
            this.SearchCBx.AutoSize = true;
            this.SearchCBx.Dock = DockStyle.Top;
            this.SearchCBx.Location = new Point(0, 46);
            this.SearchCBx.Name = "SearchCBx";
            this.SearchCBx.Padding = new Padding(20, 3, 0, 0);
            this.SearchCBx.Size = new Size(187, 20);
            this.SearchCBx.TabIndex = 3;
            this.SearchCBx.Text = "Local Search";
            this.SearchCBx.UseVisualStyleBackColor = true;
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Dock = DockStyle.Top;
            this.label2.Location = new Point(0, 5);
            this.label2.Margin = new Padding(3, 3, 3, 0);
            this.label2.Name = "label2";
            this.label2.Padding = new Padding(3, 5, 0, 3);
            this.label2.Size = new Size(45, 21);
            this.label2.TabIndex = 7;
            this.label2.Text = "Include";
            // 
            // TableControlsElementEditor
            // 
            this.AutoScaleDimensions = new SizeF(6F, 13F);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.Controls.Add(this.OptionsPnl);
            this.Controls.Add(this.tableLayoutPanel1);
            this.Name = "TableControlsElementEditor";
            this.Size = new Size(192, 167);
            this.tableLayoutPanel1.ResumeLayout(false);
            this.tableLayoutPanel1.PerformLayout();
            this.OptionsPnl.ResumeLayout(false);
            this.OptionsPnl.PerformLayout();
            this.panel3.ResumeLayout(false);
            this.panel3.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
