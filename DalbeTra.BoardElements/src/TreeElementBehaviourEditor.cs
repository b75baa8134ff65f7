/*
 * Builds a two-column grid of labelled controls for eight settings of a tree element, and
 * data-binds each control to one property of that element through GuiUtils.Bind. The constructor
 * lays out every row first and only then calls BindElement. BindElement can be called again later
 * to point the same controls at another element, or at none.
 */
using DalbeTra.Api;
using DalbeTra.Api.Gui;
using System.Windows.Forms;
using ColumnStyle = System.Windows.Forms.ColumnStyle;

namespace DalbeTra.BoardElements
{
    /// <summary>
    /// Edits the style and interaction settings of a tree element: branch selection, expansion of
    /// cross-filtered nodes, user levels, local search and refresh, blank spaces and the border.
    /// Every control is bound to the element, so an edit reaches the tree at once.
    /// </summary>
    public class TreeElementBehaviourEditor : UserControl
    {
        private readonly CheckBox FullBranchSelectCBx = new CheckBox() { Margin = new Padding(0), Dock = DockStyle.Fill };
        private readonly CheckBox ExpandCrossFilteredCBx = new CheckBox() { Margin = new Padding(0), Dock = DockStyle.Fill };
        private readonly CheckBox AllowUserLevelsCBx = new CheckBox() { Margin = new Padding(0), Dock = DockStyle.Fill };
        private readonly CheckBox ShowLocalSearchCBx = new CheckBox() { Margin = new Padding(0), Dock = DockStyle.Fill };
        private readonly CheckBox ShowLocalRefreshCBx = new CheckBox() { Margin = new Padding(0), Dock = DockStyle.Fill };
        private readonly CheckBox SpacesAsBlankCBx = new CheckBox() { Margin = new Padding(0), Dock = DockStyle.Fill };
        /// <summary>
        /// Maximum 20 with the default Minimum of 0 limits the border width this control can hold
        /// to the range 0 to 20.
        /// </summary>
        private readonly NumericUpDown BorderWidthNUD = new NumericUpDown() { Margin = new Padding(0), Dock = DockStyle.Fill, Maximum = 20 };
        private readonly ColorButton BorderColorBtn = new ColorButton() { Margin = new Padding(0), Dock = DockStyle.Fill };
        /// <summary>
        /// Two columns: labels go in column 0 and the edited controls in column 1.
        /// </summary>
        private readonly TableLayoutPanel ControlsTylt = new TableLayoutPanel() { AutoSize = true, Dock = DockStyle.Fill, ColumnCount = 2 };
        /// <summary>
        /// The element the controls are currently bound to. It is null until the constructor's call
        /// to BindElement, and it is compared there so the same element is not bound twice.
        /// </summary>
        private BoardTreeElement _TreeElement;

        public TreeElementBehaviourEditor(BoardTreeElement Element)
        {
            AutoSize = true;
            // The label column shrinks to the widest label, and the control column takes all the
            // remaining width.
            ControlsTylt.ColumnStyles.Add(new ColumnStyle(SizeType.AutoSize));
            ControlsTylt.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100f));
            Controls.Add(ControlsTylt);
            AddControlRow(FullBranchSelectCBx, "Full Branch Select");
            AddControlRow(ExpandCrossFilteredCBx, "Expand Cross-Filtered");
            AddControlRow(AllowUserLevelsCBx, "User Levels");
            AddControlRow(ShowLocalSearchCBx, "Search");
            AddControlRow(ShowLocalRefreshCBx, "Refresh");
            AddControlRow(SpacesAsBlankCBx, "Spaces as Blank");
            AddControlRow(BorderWidthNUD, "Border Width");
            AddControlRow(BorderColorBtn, "Border Color");
            BindElement(Element);
        }

        private void AddControlRow(Control control, string name)
        {
            ControlsTylt.RowStyles.Add(new RowStyle(SizeType.AutoSize));
            // RowCount is read here for the label and is incremented only in the next call, so the
            // label and its control land in the same row. For example, the first call puts both at
            // row 0 and leaves RowCount at 1, so rows appear in call order.
            ControlsTylt.Controls.Add(new Label() { Text = name, AutoSize = true, Dock = DockStyle.Fill, TextAlign = System.Drawing.ContentAlignment.MiddleLeft }, 0, ControlsTylt.RowCount);
            ControlsTylt.Controls.Add(control, 1, ControlsTylt.RowCount++);
        }

        public void BindElement(BoardTreeElement Element)
        {
            // The static Equals also handles null on either side. Rebinding the same element
            // returns early and leaves the existing bindings in place.
            if (Equals(_TreeElement, Element)) return;
            _TreeElement = Element;
            // Old bindings must go before new ones are added. Windows Forms refuses a second
            // binding on the same control property, so rebinding to another element would throw
            // without this step.
            foreach (Control c in new Control[] { FullBranchSelectCBx, ExpandCrossFilteredCBx, AllowUserLevelsCBx, ShowLocalSearchCBx, ShowLocalRefreshCBx, SpacesAsBlankCBx, BorderWidthNUD, BorderColorBtn })
                c.DataBindings.Clear();
            // With a null element the controls stay unbound and keep showing whatever values they
            // last had.
            if (Element == null) return;
            GuiUtils.Bind(FullBranchSelectCBx, "Checked", Element, nameof(BoardTreeElement.FullBranchSelect));
            GuiUtils.Bind(ExpandCrossFilteredCBx, "Checked", Element, nameof(BoardTreeElement.ExpandCrossFiltered));
            GuiUtils.Bind(AllowUserLevelsCBx, "Checked", Element, nameof(BoardTreeElement.AllowUserLevels));
            GuiUtils.Bind(ShowLocalSearchCBx, "Checked", Element, nameof(BoardTreeElement.ShowLocalSearch));
            GuiUtils.Bind(ShowLocalRefreshCBx, "Checked", Element, nameof(BoardTreeElement.ShowLocalRefresh));
            GuiUtils.Bind(SpacesAsBlankCBx, "Checked", Element, nameof(BoardTreeElement.SpacesAsBlank));
            GuiUtils.Bind(BorderWidthNUD, "Value", Element, nameof(BoardTreeElement.TreeBorderWidth));
            // The colour button is bound through its RGBColor property rather than a standard
            // control property.
            GuiUtils.Bind(BorderColorBtn, nameof(ColorButton.RGBColor), Element, nameof(BoardTreeElement.TreeBorderColor));
        }
    }
}
