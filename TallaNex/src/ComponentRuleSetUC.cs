/*
 * Shows one group of component rules in a collapsible, read-only grid and runs their selection on
 * demand. The constructor binds a copy of the rules to the designer's columns through their data
 * property names. The select button and Search both pass that list to SelectItems. The collapse
 * button toggles the grid and resizes the control to fit.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using Autodesk.Navisworks.Api.DocumentParts;
using Autodesk.Navisworks.Api;
using Application = Autodesk.Navisworks.Api.Application;
using DataTable = System.Data.DataTable;
using ListViewItem = System.Windows.Forms.ListViewItem;
using ComboBox = System.Windows.Forms.ComboBox;
using GroupBox = System.Windows.Forms.GroupBox;
using RadioButton = System.Windows.Forms.RadioButton;

namespace TallaNex
{
    public partial class ComponentRuleSetUC : UserControl
    {
        /// <summary>
        /// Copy of the rules that the grid shows and that Search reads.
        /// </summary>
        BindingList<ComponentRule> _Conditions;
        #region Constructor

        public ComponentRuleSetUC(IEnumerable<ComponentRule> Conditions)
        {
            InitializeComponent();
            BindConditions(Conditions);
        }

        void BindConditions(IEnumerable<ComponentRule> Conditions)
        {
            // AutoGenerateColumns is turned off before the list is bound, so only the designer's
            // columns appear.
            _Conditions = new BindingList<ComponentRule>(Conditions.ToList());
            ConditionsDGV.AutoGenerateColumns = false;
            ConditionsDGV.DataSource = _Conditions;
            // An empty list keeps the designer's "Group" title.
            if (_Conditions.Count > 0) GroupNameLbl.Text = _Conditions[0].GroupName;
            SelectBtn.Enabled = Conditions.Count() > 0;
        }
        #endregion

        #region Eventhandling
        void TestBtn_Click(object sender, EventArgs e)
        {
            try
            {
                Search(true,true);
            }
            catch (Exception exception)
            {
                // A failure is shown in a dialog owned by the Navisworks main window instead of
                // leaving the click handler.
                MessageBox.Show(Application.Gui.MainWindow, $"Search failed: {exception.Message}",
                    "TallaNex - Search Exception", MessageBoxButtons.OK,
                    MessageBoxIcon.Error);
            }
        }

        public int Search(bool warnOnEmpty, bool makeSearchCurrent)
        {
            return _Conditions.SelectItems(warnOnEmpty,makeSearchCurrent);
        }



        void CollapseBtn_Click(object sender, EventArgs e)
        {
            if (ConditionsDGV.Visible) Collapse(); else Expand();
        }

        void Collapse()
        {
            ConditionsDGV.Visible = false;
            // Header-only height: with the designer's 5+10 control padding, no table padding, 2+2
            // host padding and a 29-pixel label, this is 15 + 0 + 29 + 4 = 48.
            Height = Padding.Vertical + ContainerTylt.Padding.Vertical + GroupNameLbl.Height + HostPnl.Padding.Vertical;
        }

        void Expand()
        {
            ConditionsDGV.Visible = true;
            // Adds the column header and one template height per row, so three rows give 48 + 30 +
            // 3 × 30 = 168.
            Height = Padding.Vertical + ContainerTylt.Padding.Vertical + GroupNameLbl.Height + HostPnl.Padding.Vertical + ConditionsDGV.ColumnHeadersHeight + ConditionsDGV.RowTemplate.Height * ConditionsDGV.Rows.Count;
        }
        #endregion
    }
}
